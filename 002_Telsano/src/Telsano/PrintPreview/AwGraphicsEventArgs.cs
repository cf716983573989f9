/*
 * Carries event data with the drawing surface, a printer flag and a page number. Only the
 * constructor sets these values; the properties just read them.
 */
using System;
using System.Drawing;
using System.Drawing.Printing;

namespace Telsano.PrintPreview
{
	public class AwGraphicsEventArgs : EventArgs
	{
		private Graphics _graphics;
		private bool _isPrinter;
		private int _pageNumber;

		public AwGraphicsEventArgs(Graphics graphics, bool isPrinter, int pageNumber)
		{
			_graphics = graphics;
			_isPrinter = isPrinter;
			_pageNumber = pageNumber;
		}

		public Graphics Graphics
		{
			get 
			{ 
				return _graphics; 
			}
		}

		/// <summary>
		/// Tells handlers whether the Graphics draws to a printer or to another target.
		/// </summary>
		public bool IsPrinter
		{
			get 
			{ 
				return _isPrinter; 
			}
		}

		public int PageNumber
		{
			get 
			{ 
				return _pageNumber; 
			}
		}
	}
}
