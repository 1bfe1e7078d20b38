using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using App.Strings;
using Xunit;

public class AppStringsTests
{
    [Fact]
    public void ImagesAndIconsLoadFromTheAssemblyAndGettersCacheThem()
    {
        Assert.NotNull(ResourceImages.LoadBitmapResource("ResourceLoad.jpg"));
        Assert.NotNull(ResourceImages.LoadIconResource("ReadText24"));
        Assert.Same(ResourceImages.GetFirstImage(), ResourceImages.GetFirstImage());
        // The third and sixth getters load the same resource into two separate bitmaps.
        Assert.NotSame(ResourceImages.GetThirdImage(), ResourceImages.GetSixthImage());
        foreach (Func<Image> getter in new Func<Image>[] { ResourceImages.GetSecondImage, ResourceImages.GetFourthImage, ResourceImages.GetFifthImage, ResourceImages.GetSeventhImage })
        {
            Assert.NotNull(getter());
        }
    }

    [Fact]
    public void MissingResourcesThrowWithTheFullNameOrGiveNoStream()
    {
        Exception bitmap = Assert.Throws<Exception>(() => ResourceImages.LoadBitmapResource("none.png"));
        Assert.Contains("ReadSlice706none.png", bitmap.Message);
        Exception icon = Assert.Throws<Exception>(() => ResourceImages.LoadIconResource("none.ico"));
        Assert.Contains("ReadSlice1626none.ico", icon.Message);
        Assert.Null(ResourceStreams.LoadResourceStream("none"));
    }

    [Fact]
    public void MachineIdFallsBackWhenTheQueryFailsAndTheFailureIsLogged()
    {
        Assert.Equal("ReadSlice1298", SystemHelper.GetMachineId());
        Assert.Same(SystemHelper.GetMachineId(), SystemHelper.GetMachineId());
        ErrorReporter.Close();
        Assert.Contains("Exception", File.ReadAllText(ErrorReporter.LogPath));
    }

    [Fact]
    public void TextWidthGrowsWithTheText()
    {
        using (Font font = new Font(FontFamily.GenericSansSerif, 10))
        {
            int shortWidth = SystemHelper.MeasureTextWidth(font, "ab");
            Assert.True(shortWidth > 0);
            Assert.True(SystemHelper.MeasureTextWidth(font, "abababab") > shortWidth);
        }
    }

    [Fact]
    public void HoverLabelShowsTheComposedPictureAndSwapsOnHover()
    {
        using (HoverImageLabel label = new HoverImageLabel())
        {
            label.Size = new Size(10, 10);
            Bitmap baseImage = Solid(Color.Red, 10);
            label.SetBaseImage(baseImage);
            label.SetOverlayImage(Solid(Color.Blue, 4));
            Bitmap shown = (Bitmap)label.BackgroundImage;
            Assert.NotSame(baseImage, shown);
            Assert.Equal(Color.Blue.ToArgb(), shown.GetPixel(1, 1).ToArgb());
            Assert.Equal(Color.Red.ToArgb(), shown.GetPixel(8, 8).ToArgb());
            Assert.Equal(Color.Red.ToArgb(), baseImage.GetPixel(1, 1).ToArgb());

            label.SetHoverImage(Solid(Color.Green, 10));
            Assert.Same(shown, label.BackgroundImage);
            Raise(label, "OnMouseEnter");
            Assert.Equal(Color.Green.ToArgb(), ((Bitmap)label.BackgroundImage).GetPixel(8, 8).ToArgb());
            Raise(label, "OnMouseLeave");
            Assert.Same(shown, label.BackgroundImage);
        }
    }

    [Fact]
    public void HoverLabelWithoutABaseShowsTheOverlayAloneAndDrawsBorders()
    {
        using (HoverImageLabel label = new HoverImageLabel())
        {
            label.Size = new Size(10, 5);
            label.SetDrawBorder(true);
            Bitmap overlay = Solid(Color.White, 10);
            label.SetOverlayImage(overlay);
            Bitmap shown = (Bitmap)label.BackgroundImage;
            Assert.Equal(Color.Black.ToArgb(), shown.GetPixel(5, 0).ToArgb());
            Assert.Equal(Color.Black.ToArgb(), shown.GetPixel(5, 4).ToArgb());
            Assert.Equal(Color.White.ToArgb(), shown.GetPixel(5, 2).ToArgb());
            Assert.Equal(Color.White.ToArgb(), overlay.GetPixel(5, 0).ToArgb());

            Bitmap hoverOverlay = Solid(Color.White, 10);
            label.SetHoverOverlayImage(hoverOverlay);
            Raise(label, "OnMouseEnter");
            Assert.Equal(Color.Black.ToArgb(), ((Bitmap)label.BackgroundImage).GetPixel(5, 4).ToArgb());
            Assert.Equal(Color.White.ToArgb(), hoverOverlay.GetPixel(5, 0).ToArgb());
            label.SetOverlayImage(null);
            Assert.Null(label.BackgroundImage);
        }
    }

    [Fact]
    public void BaseFormTakesItsNameAndFontScaling()
    {
        using (BaseForm form = new BaseForm())
        {
            Assert.Equal(AutoScaleMode.Font, form.AutoScaleMode);
            Assert.Equal("ReadSlice2184", form.Name);
            Assert.Equal("ReadSlice2184", form.Text);
            Assert.IsAssignableFrom<DevExpress.XtraEditors.XtraForm>(form);
        }
    }

    static Bitmap Solid(Color color, int size)
    {
        Bitmap bitmap = new Bitmap(size, size);
        using (Graphics g = Graphics.FromImage(bitmap)) { g.Clear(color); }
        return bitmap;
    }

    static void Raise(Control control, string method)
    {
        typeof(Control).GetMethod(method, System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
            .Invoke(control, new object[] { EventArgs.Empty });
    }
}
