/// <summary>
/// Holds no data; instances carry only their type and identity.
/// </summary>
internal sealed class EmptyState
{
	public EmptyState()
	{
	}
}
