/*
 * Draws a combo box whose entries can carry an image, a text colour and bold marking. For an
 * ImageComboItem, OnDrawItem draws its ImageList image when ImageIndex is not -1 and then its text
 * in its own colour and weight. Any other entry, and the edit area with no index, get plain text.
 * Text is shifted right by the image width, plus 10 pixels for ImageComboItem entries.
 * ImageComboItem holds the per-entry values, and its ToString returns the text.
 */
using System;
using System.Drawing;

namespace System.Windows.Forms
{
	/// <summary>
	/// ImageCombo の概要の説明です。
	/// </summary>
	public class ImageCombo : ComboBox
	{
		/// <summary>
		/// An empty list exists by default, so the width offsets below work before any images are
		/// assigned.
		/// </summary>
		private ImageList imgs = new ImageList();

		public ImageCombo()
		{
			this.DrawMode =  System.Windows.Forms.DrawMode.OwnerDrawFixed;
		}

		public ImageList ImageList
		{
			get{return imgs;}
			set{imgs = value;}
		}

		protected override void OnDrawItem(DrawItemEventArgs e)
		// アイテム表示時 描画
		{
			e.DrawBackground();
			e.DrawFocusRectangle();

			if (e.Index < 0)
				e.Graphics.DrawString(this.Text, e.Font,
					new SolidBrush(e.ForeColor), e.Bounds.Left + this.imgs.ImageSize.Width,  e.Bounds.Top);
			else
			{
				// The exact type test sends a subclass of ImageComboItem to the plain-text branch.
				if (Items[e.Index].GetType()==typeof(ImageComboItem))
				{
					ImageComboItem item = (ImageComboItem)Items[e.Index];

					// Transparent means no colour was set, so the event's fore colour is used.
					Color col = item.ForeColor != Color.FromKnownColor(KnownColor.Transparent) ?
						item.ForeColor : e.ForeColor;

					Font fnt = item.Mark ? new Font(e.Font, FontStyle.Bold) : e.Font;

					if (item.ImageIndex != -1)
					{
						// Centres the image vertically; e.g. a 16-pixel image in a 20-pixel row
						// gets a top margin of 2.
						int MarginTop = (e.Bounds.Height - this.ImageList.Images[item.ImageIndex].Height)/2;

						this.ImageList.Draw(e.Graphics, e.Bounds.Left, e.Bounds.Top + MarginTop, item.ImageIndex);
						e.Graphics.DrawString(item.Text, fnt,
							new SolidBrush(col), e.Bounds.Left+ this.imgs.ImageSize.Width + 10,  e.Bounds.Top);
					}
					else
					{
						e.Graphics.DrawString(item.Text, fnt,
							new SolidBrush(col), e.Bounds.Left+ this.imgs.ImageSize.Width + 10,  e.Bounds.Top);
					}
				}
				else
					e.Graphics.DrawString(Items[e.Index].ToString(), e.Font,
					new SolidBrush(e.ForeColor), e.Bounds.Left + this.imgs.ImageSize.Width,  e.Bounds.Top);
			}

			base.OnDrawItem(e);
		}
	}

	public class ImageComboItem
	{
		/// <summary>
		/// Transparent by default, so the combo's own fore colour is used; imageindex -1 means no
		/// image.
		/// </summary>
		private Color forecolor = Color.FromKnownColor(KnownColor.Transparent);
		private bool mark = false;
		private int imageindex = -1;
		private object tag = null;
		private string text = null;

		public ImageComboItem()
		{}

		public ImageComboItem(string Text)
		{
			this.text = Text;
		}

		public ImageComboItem(string Text, int ImageIndex)
		{
			this.text = Text;
			this.imageindex = ImageIndex;
		}

		public ImageComboItem(string Text, int ImageIndex, object Tag)
		{
			this.text = Text;
			this.imageindex = ImageIndex;
			this.tag = Tag;
		}

		public ImageComboItem(string Text, int ImageIndex, bool Mark)
		{
			this.text = Text;
			this.imageindex = ImageIndex;
			this.mark = Mark;
		}

		public ImageComboItem(string Text, int ImageIndex, bool Mark, Color ForeColor)
		{
			this.text = Text;
			this.imageindex = ImageIndex;
			this.mark = Mark;
			this.forecolor = ForeColor;
		}

		public ImageComboItem(string Text, int ImageIndex, bool Mark, Color ForeColor, object Tag)
		{
			this.text = Text;
			this.imageindex = ImageIndex;
			this.mark = Mark;
			this.forecolor = ForeColor;
			this.tag = Tag;
		}


		public Color ForeColor
		{
			get{return forecolor;}
			set{forecolor = value;}
		}

		public int ImageIndex
		{
			get{return imageindex;}
			set{imageindex = value;}
		}

		public bool Mark
		{
			get{return mark;}
			set{mark = value;}
		}

		public object Tag
		{
			get{return tag;}
			set{tag = value;}
		}

		public string Text
		{
			get{return text;}
			set{text = value;}
		}

		/// <summary>
		/// Returns the text, which is null for an item built with the parameterless constructor.
		/// </summary>
		public override string ToString()
		{
			return text;
		}
	}
}
