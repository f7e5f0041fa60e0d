/*
 * Adds a stored Size to the base render parameters, with explicit getter and setter.
 */
using System.Drawing;
using devDept.Eyeshot;

internal sealed class ViewportRenderParams : RenderParams
{
    Size size;
    public ViewportRenderParams(ViewportLayout vpl, Viewport vp) : base(vpl, vp)
    {
    }

	public Size GetSize()
	{
		// Returns a zero width and height until SetSize is called.
		return size;
	}

	public void SetSize(Size value) {
		size = value;
	}
}
