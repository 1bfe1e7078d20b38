/*
 * Holds three required key parts plus an optional options value, and compares keys by their parts.
 * Because the constructor rejects null parts, equality and hashing call the parts without null
 * checks, while options take no part in either.
 */
using System;

namespace App.Keys
{
	public class TripleKey : App.Errors2.BaseObject
	{
		private readonly global::e.KeyPart firstPart;
		private readonly global::e.KeyPart secondPart;
		private readonly global::e.KeyPart thirdPart;
		private readonly KeyOptions options;

		public TripleKey(global::e.KeyPart firstPart, global::e.KeyPart secondPart, global::e.KeyPart thirdPart)
			: this(firstPart, secondPart, thirdPart, null)
		{
		}

		/// <summary>
		/// Parts are checked in order, so when several are null the exception concerns the first
		/// one; options may be null.
		/// </summary>
		public TripleKey(global::e.KeyPart firstPart, global::e.KeyPart secondPart, global::e.KeyPart thirdPart, KeyOptions options)
		{
			if (firstPart == null)
			{
				throw new ArgumentNullException(global::W.ErrorMessages.FirstPartArgument());
			}

			if (secondPart == null)
			{
				throw new ArgumentNullException(global::W.ErrorMessages.SecondPartArgument());
			}

			if (thirdPart == null)
			{
				throw new ArgumentNullException(global::W.ErrorMessages.ThirdPartArgument());
			}

			this.firstPart = firstPart;
			this.secondPart = secondPart;
			this.thirdPart = thirdPart;
			this.options = options;
		}

		public global::e.KeyPart GetFirstPart()
		{
			return this.firstPart;
		}

		public global::e.KeyPart GetSecondPart()
		{
			return this.secondPart;
		}

		public global::e.KeyPart GetThirdPart()
		{
			return this.thirdPart;
		}

		public KeyOptions GetOptions()
		{
			return this.options;
		}

		public override bool Equals(object obj)
		{
			if (obj == this)
			{
				return true;
			}

			TripleKey key = obj as TripleKey;
			if (key == null)
			{
				return false;
			}

			return this.IsEqualTo(key);
		}

		/// <summary>
		/// Compares parts position by position, so keys with parts (a, b, c) and (b, a, c) are
		/// unequal.
		/// </summary>
		protected bool IsEqualTo(TripleKey obj)
		{
			return this.firstPart.Equals(obj.firstPart)
				&& this.secondPart.Equals(obj.secondPart)
				&& this.thirdPart.Equals(obj.thirdPart);
		}

		/// <summary>
		/// XOR ignores order, so (a, b, c) and (b, a, c) share a hash; two equal parts cancel,
		/// leaving the third's hash.
		/// </summary>
		public override int GetHashCode()
		{
			 return this.firstPart.GetHashCode()
				 ^ this.secondPart.GetHashCode()
				 ^ this.thirdPart.GetHashCode();
		}
	}
}
