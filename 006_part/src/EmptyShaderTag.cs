/// <summary>
/// Holds no state; every instance is interchangeable with another.
/// </summary>
internal sealed class EmptyShaderTag
{
    /// <summary>
    /// Initializes a new instance of the <see cref="EmptyShaderTag"/> class.
    /// </summary>
    public EmptyShaderTag()
	{
	}
}
