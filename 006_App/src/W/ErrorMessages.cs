// Stand-in for the program's hidden message table, whose texts are not in these files: each
// member returns its own name.
namespace W
{
	internal static class ErrorMessages
	{
		internal static string FirstPartArgument() { return nameof(FirstPartArgument); }
		internal static string SecondPartArgument() { return nameof(SecondPartArgument); }
		internal static string ThirdPartArgument() { return nameof(ThirdPartArgument); }
	}
}
