using System;

namespace App.Errors
{
	/// <summary>
	/// Represents a specific application failure.
	/// </summary>
	public class AppFailure : AppException
	{
		#region Constructors
		/// <summary>
		/// Instantiates a new instance of the AppFailure class.
		/// </summary>
		public AppFailure()
		{
		}

		/// <summary>
		/// Instantiates a new instance of the AppFailure class, 
		/// with a specified error message.
		/// </summary>
		/// <param name="p_message">
		/// An error message describing why this exception was thrown.
		/// </param>
		public AppFailure(string p_message)
			: base(p_message)
		{
		}

		/// <summary>
		/// Instantiates a new instance of the AppFailure class, 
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
		public AppFailure(string p_message, Exception p_innerException)
			: base(p_message, p_innerException)
		{
		}
		#endregion
	}
}
