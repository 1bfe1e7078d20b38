namespace e
{
	/// <summary>
	/// One part of a TripleKey; two parts are equal when their values are.
	/// </summary>
	public class KeyPart
	{
		private readonly string value;

		public KeyPart(string value)
		{
			this.value = value;
		}

		public override bool Equals(object obj)
		{
			KeyPart part = obj as KeyPart;
			return part != null && string.Equals(this.value, part.value);
		}

		public override int GetHashCode()
		{
			return this.value == null ? 0 : this.value.GetHashCode();
		}
	}
}
