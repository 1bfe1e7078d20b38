/*
 * Caches two values for the process: a machine identifier read once through WMI, and a Graphics on
 * a 1 by 1 bitmap that is reused to measure text widths.
 */
using System;
using System.Management;
using System.Drawing;

namespace App.Strings
{    
    public static class SystemHelper
    {
        private static string machineId;
        public static string GetMachineId()
        {
            if (machineId == null) { machineId = QueryMachineId(); }
            return machineId;
        }

        private static string QueryMachineId()
        {
            // The StringTable value is the fallback. It is returned if the query throws, finds no
            // instances, or has a null property value, after the error is reported.
            string m = StringTable.ReadSlice1298();
            try
            {
                ManagementClass mc = new ManagementClass(StringTable.ReadSlice1004());
                ManagementObjectCollection moc = mc.GetInstances();
                foreach (ManagementObject mo in moc)
                {
                    m = mo.Properties[StringTable.ReadSlice678()].Value.ToString();
                    // Only the first instance returned is read.
                    break;
                }
            }
            catch (Exception ex)
            {
                ErrorReporter.Report(ex);
            }
            return m;
        }

        private static Graphics measureGraphics;
        public static int MeasureTextWidth(Font font, string str)
        {
            // The Graphics is created once and kept. Casting to int truncates, so a measured width
            // of 41.7 returns 41.
            if (measureGraphics == null) { measureGraphics = Graphics.FromImage(new Bitmap(1, 1)); }
            // The width of the string in pixels, as the Graphics measures it.
            return (int)measureGraphics.MeasureString(str, font).Width;
        }

    }
}
