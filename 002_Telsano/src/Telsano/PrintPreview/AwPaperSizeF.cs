/*
 * Holds an editable paper width and height and keeps the constructor values as defaults. The
 * ShouldSerialize and Reset methods follow the component-model naming pattern: they compare the
 * current size with those defaults and restore them.
 */
using System;
using System.Drawing;
using System.Drawing.Text;
using System.Drawing.Printing;
using System.ComponentModel;

namespace Telsano.PrintPreview
{
	[Serializable()]
	public class AwPaperSizeF
	{
		private float _defaultWidth;
		private float _defaultHeight;
		private SizeF _sizeF = new SizeF(0, 0);

		public AwPaperSizeF(float width, float height)
		{
			_sizeF.Width = width;
			_sizeF.Height = height;
			_defaultWidth = width;
			_defaultHeight = height;
		}

		[RefreshProperties(RefreshProperties.Repaint)]
		public float Width
		{
			get
			{
				return _sizeF.Width;
			}
			set
			{
				_sizeF.Width = value;
			}
		}

		[RefreshProperties(RefreshProperties.Repaint)]
		public float Height
		{
			get
			{
				return _sizeF.Height;
			}
			set
			{
				_sizeF.Height = value;
			}
		}

		/// <summary>
		/// Returns true when either dimension differs from its default. For example, with defaults
		/// 210 by 297 and Height set to 300, Width is also marked for serialization.
		/// </summary>
		private bool ShouldSerializeWidth()
		{
			return _sizeF.Width != _defaultWidth || _sizeF.Height != _defaultHeight;
		}

		/// <summary>
		/// Restores only Width and keeps the current Height.
		/// </summary>
		private void ResetWidth()
		{
			_sizeF = new SizeF(_defaultWidth, _sizeF.Height);
		}

		private bool ShouldSerializeHeight()
		{
			return _sizeF.Width != _defaultWidth || _sizeF.Height != _defaultHeight;
		}

		private void ResetHeight()
		{
			_sizeF = new SizeF(_sizeF.Width, _defaultHeight);
		}
	}
}
