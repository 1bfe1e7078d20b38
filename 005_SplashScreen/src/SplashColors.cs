using System.Drawing;

namespace SplashScreen
{
    public static class SplashColors
    {
        /// <summary>The splash window's plain background, SystemColors.Control.</summary>
        public static Color LabelBackColor = SystemColors.Control;
    }
}
