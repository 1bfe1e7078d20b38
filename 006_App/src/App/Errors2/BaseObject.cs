namespace App.Errors2
{
	/// <summary>
	/// Base of the key classes; TripleKey overrides its Equals and GetHashCode.
	/// </summary>
	public abstract class BaseObject
	{
	}
}
