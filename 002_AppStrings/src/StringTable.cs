// Stand-in for the program's hidden string table, whose texts are not in these files:
// each member returns its own name.
namespace App.Strings
{
    internal static class StringTable
    {
        internal static string ReadSlice52() { return nameof(ReadSlice52); }
        internal static string ReadSlice208() { return nameof(ReadSlice208); }
        internal static string ReadSlice392() { return nameof(ReadSlice392); }
        internal static string ReadSlice576() { return nameof(ReadSlice576); }
        internal static string ReadSlice678() { return nameof(ReadSlice678); }
        internal static string ReadSlice706() { return nameof(ReadSlice706); }
        internal static string ReadSlice794() { return nameof(ReadSlice794); }
        internal static string ReadSlice942() { return nameof(ReadSlice942); }
        internal static string ReadSlice982() { return nameof(ReadSlice982); }
        internal static string ReadSlice1004() { return nameof(ReadSlice1004); }
        internal static string ReadSlice1160() { return nameof(ReadSlice1160); }
        internal static string ReadSlice1298() { return nameof(ReadSlice1298); }
        internal static string ReadSlice1626() { return nameof(ReadSlice1626); }
        internal static string ReadSlice1694() { return nameof(ReadSlice1694); }
        internal static string ReadSlice1838() { return nameof(ReadSlice1838); }
        internal static string ReadSlice1916() { return nameof(ReadSlice1916); }
        internal static string ReadSlice2184() { return nameof(ReadSlice2184); }
        internal static string ReadSlice2310() { return nameof(ReadSlice2310); }
    }
}
