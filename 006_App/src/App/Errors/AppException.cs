using System;

namespace App.Errors
{
	/// <summary>
	/// Represents an application related Exception.
	/// </summary>
	public class AppException : Exception
	{
		#region Constructors
		/// <summary>
		/// Instantiates a new instance of the AppException class.
		/// </summary>
		public AppException()
		{
		}

		/// <summary>
		/// Instantiates a new instance of the AppException class, 
		/// with a specified error message.
		/// </summary>
		/// <param name="p_message">
		/// An error message describing why this exception was thrown.
		/// </param>
		public AppException(string p_message)
			: base(p_message)
		{
		}

		/// <summary>
		/// Instantiates a new instance of the AppException class, 
		/// with a specified error message and a reference to the inner 
		/// exception that is the cause of this exception.
		/// </summary>
		/// <param name="p_message">
		/// An error message describing why this exception was thrown.
		/// </param>
		/// <param name="p_innerException">
		/// A reference to the inner exception that is the cause of 
		/// this exception.
		/// </param>
		public AppException(string p_message, Exception p_innerException)
			: base(p_message, p_innerException)
		{
		}
		#endregion
	}
}
