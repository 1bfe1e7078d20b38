namespace App.Keys
{
	/// <summary>
	/// Options a TripleKey may carry; they take no part in its equality.
	/// </summary>
	public class KeyOptions
	{
	}
}
