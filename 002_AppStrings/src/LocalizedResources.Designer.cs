using System.CodeDom.Compiler;
using System.Diagnostics;

namespace App.Strings
{
    [GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), DebuggerNonUserCodeAttribute()]
    internal class LocalizedResources
    {
        static System.Resources.ResourceManager resourceMan;
        static System.Globalization.CultureInfo resourceCulture;

        internal LocalizedResources()
        {
        }

        internal static System.Resources.ResourceManager GetResourceManager()
        {
            if (object.ReferenceEquals(resourceMan, null))
            {
                System.Resources.ResourceManager temp = new System.Resources.ResourceManager(StringTable.ReadSlice1694(), typeof(LocalizedResources).Assembly);
                resourceMan = temp;
            }
            return resourceMan;
        }

        internal static System.Globalization.CultureInfo GetResourceCulture()
        {
            return resourceCulture;
        }

        internal static void SetResourceCulture(System.Globalization.CultureInfo value)
        {
            resourceCulture = value;
        }
    }
}
