using System;

/// <summary>
/// Represents a label applied to the elements of the wrapper class.
/// </summary>
[AttributeUsage(AttributeTargets.All)]
internal sealed class LabelAttribute : Attribute
{
    /// <summary>
    /// Set only in the constructor, so the label never changes after construction.
    /// </summary>
    private string label;

    /// <summary>
    /// Initializes a new instance of the <see cref="LabelAttribute"/> class.
    /// </summary>
    /// <param name="value">The label.</param>
    public LabelAttribute(string value)
    {
        this.SetLabel(value);
    }

    /// <summary>
    /// Gets the label.
    /// </summary>
    public string GetLabel()
    {
        return this.label;
    }

    private void SetLabel(string value)
    {
        this.label = value;
    }
}
