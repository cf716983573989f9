/*
 * Declares the handler signature for current-page changes, which passes the drawing surface and
 * the page number.
 */
namespace Telsano.PrintPreview
{
	public delegate void AwCurrentPageChangedEventHandler(object sender, AwGraphicsEventArgs e);
}
