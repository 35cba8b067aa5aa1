using cliext;


namespace cliext
{
	/// <summary>
	/// Static flag holder; value starts as false.
	/// </summary>
	struct FeatureFlags
	{
	public static bool value=false;
	}
}
