/*
 * An assembly-only attribute that keeps one text, one number and one flag from its constructor and
 * hands them back through read-only properties.
 */
using System;

[AttributeUsage(AttributeTargets.Assembly)]
[System.Runtime.InteropServices.ComVisible(false)]
public sealed class BrateNixUpdateable : Attribute
{
    /// <summary>
    /// These three fields are set only in the constructor, and nothing writes them afterwards.
    /// </summary>
    private string textValue;
    private bool flagValue;
    private int numberValue;
    /// <summary>
    /// Order is text, number, flag: number feeds C and flag feeds B.
    /// </summary>
    public BrateNixUpdateable(string text, int number, bool flag)
    {
        this.textValue = text;
        this.numberValue = number;
        this.flagValue = flag;
    }
    /// <summary>
    /// Returns the text argument exactly as given, null included.
    /// </summary>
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
