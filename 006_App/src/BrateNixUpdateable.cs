using System;

/// <summary>
/// At most once per assembly; AllowMultiple defaults to false.
/// </summary>
[AttributeUsage(AttributeTargets.Assembly)]
[System.Runtime.InteropServices.ComVisible(false)]
public sealed class BrateNixUpdateable : Attribute
{
    private string textValue;
    private bool flagValue;
    private int numberValue;
    /// <summary>
    /// Order is text, number, flag: c feeds C and b feeds B.
    /// </summary>
    public BrateNixUpdateable(string a, int c, bool b)
    {
        this.textValue = a;
        this.numberValue = c;
        this.flagValue = b;
    }
    public string A
    {
        get
        {
            return this.textValue;
        }
    }
    public bool B
    {
        get
        {
            return this.flagValue;
        }
    }
    public int C
    {
        get
        {
            return this.numberValue;
        }
    }
}
