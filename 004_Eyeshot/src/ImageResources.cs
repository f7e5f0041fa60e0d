/*
 * Keeps one Icon and seventeen Image objects in static fields of a class whose only constructor is
 * private, so code outside the class cannot create instances and these fields belong to the type
 * itself.
 */
using System.Drawing;

internal sealed partial class ImageResources
{
	// Fields
	private static Icon icon;
	/// <summary>
	/// Like every static reference field without an initializer, each of these starts as null.
	/// </summary>
	private static Image image16;
	private static Image image17;
	private static Image image1;
	private static Image image2;
	private static Image image3;
	private static Image image4;
	private static Image image5;
	private static Image image6;
	private static Image image7;
	private static Image image8;
	private static Image image9;
	private static Image image10;
	private static Image image11;
	private static Image image12;
	private static Image image13;
	private static Image image14;
	private static Image image15;

	// Methods
	private ImageResources()
	{
	}
}
