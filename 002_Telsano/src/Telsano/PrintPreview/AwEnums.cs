/*
 * Defines paper kinds and measurement units, each numbered explicitly from zero.
 */
namespace Telsano.PrintPreview
{
	public enum AwPaperKind 
	{
		A3 = 0,
		A4 = 1,
		A5 = 2,
		A6 = 3,
		B3 = 4,
		B4 = 5,
		B5 = 6,
		B6 = 7,
		Letter = 8,
		Legal = 9,
		Postcard = 10,
		Custom = 11
	}

	public enum AwScale
	{
		Millimeter = 0,
		Inch = 1,
		Pixel = 2
	}
}
