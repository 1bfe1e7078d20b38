/*
 * Loads icons, bitmaps and raw streams embedded in this assembly's manifest. Each resource name is
 * built from a StringTable prefix or format string plus the caller's name. Load failures are
 * rethrown as a plain Exception whose message includes the resource name, with the original as the
 * inner exception. ResourceImages also keeps seven static image fields, each loaded on its first
 * getter call and returned as the same object afterwards.
 */
using System;
using System.IO;
using System.Reflection;
using System.Drawing;

namespace App.Strings
{
    public static class ResourceImages
    {
        public static Icon LoadIconResource(string name)
        {
            try
            {
                // The name is prefixed before loading, so the error message in the catch shows the
                // full manifest name that was tried. A missing resource yields a null stream, and
                // the constructor then throws into that catch.
                name = StringTable.ReadSlice1626() + name;
                return new Icon(Assembly.GetAssembly(typeof(ResourceImages)).GetManifestResourceStream(name));
            }
            catch (Exception ex)
            {
                throw new Exception(StringTable.ReadSlice1160() + name + StringTable.ReadSlice982(), ex);
            }
        }
        public static Image LoadBitmapResource(string name)
        {
            try
            {
                name = StringTable.ReadSlice706() + name;
                return new Bitmap(Assembly.GetAssembly(typeof(ResourceImages)).GetManifestResourceStream(name));
            }
            catch (Exception ex)
            {
                throw new Exception(StringTable.ReadSlice208() + name + StringTable.ReadSlice982(), ex);
            }
        }

        
        
        private static Image firstImage;
        private static Image secondImage;
        private static Image thirdImage;
        private static Image fourthImage;
        private static Image fifthImage;
        private static Image sixthImage;
        private static Image seventhImage;

        public static Image GetSixthImage()
        {
            // A failed load throws before the field is set, so the field stays null and the next
            // call tries again.
            if (sixthImage == null) { sixthImage = ResourceImages.LoadBitmapResource(StringTable.ReadSlice942()); }
            return sixthImage;
        }
        public static Image GetThirdImage()
        {
            // This reads the same resource as the sixth image but caches it in its own field, so
            // the two getters return separate Bitmap objects.
            if (thirdImage == null) { thirdImage = ResourceImages.LoadBitmapResource(StringTable.ReadSlice942()); }
            return thirdImage;
        }
        public static Image GetFifthImage()
        {
            if (fifthImage == null) { fifthImage = ResourceImages.LoadBitmapResource(StringTable.ReadSlice794()); }
            return fifthImage;
        }
        public static Image GetFourthImage()
        {
            if (fourthImage == null) { fourthImage = ResourceImages.LoadBitmapResource(StringTable.ReadSlice576()); }
            return fourthImage;
        }
        public static Image GetSeventhImage()
        {
            if (seventhImage == null) { seventhImage = ResourceImages.LoadBitmapResource(StringTable.ReadSlice392()); }
            return seventhImage;
        }






        public static Image GetFirstImage()
        {
            if (firstImage == null) { firstImage = LoadBitmapResource(StringTable.ReadSlice2310()); }
            return firstImage;
        }
        public static Image GetSecondImage()
        {
            if (secondImage == null) { secondImage = LoadBitmapResource(StringTable.ReadSlice1916()); }
            return secondImage;
        }
        

    }
    public class ResourceStreams
    {
        /// <summary>
        /// No constructor reads this stream, so a missing resource returns null to the caller
        /// instead of throwing.
        /// </summary>
        public static Stream LoadResourceStream(string name)
        {
            try
            {
                name = string.Format(StringTable.ReadSlice52(), name);
                return Assembly.GetAssembly(typeof(ResourceStreams)).GetManifestResourceStream(name);
            }
            catch (Exception ex)
            {
                // If the Format call itself failed, name still holds the caller's unformatted
                // value here.
                throw new Exception(string.Format(StringTable.ReadSlice1838(), name), ex);
            }
        }
    }
}
