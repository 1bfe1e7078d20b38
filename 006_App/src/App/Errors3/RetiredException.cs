/*
 * Exception type derived from ErrorBase; the Obsolete attribute makes any use raise a compiler
 * warning.
 */
using System;

namespace App.Errors3
{
	[Obsolete("Never thrown")]
	public class RetiredException : ErrorBase
	{
		public RetiredException()
		{
		}

		public RetiredException(String message):base(message)
		{
		}

		/// <summary>
		/// Passes the message and inner exception on to ErrorBase unchanged.
		/// </summary>
		public RetiredException(String message, Exception innerException):
			base(message, innerException)
		{
		}
	}
}
