/*
 * Provides a DataGridView combo cell that shows an image instead of text. Paint draws the normal
 * cell without its foreground and error icon, then draws the ImageList image whose index is the
 * value's position in Items. EditType makes the grid host an ImageComboBoxControl, and
 * InitializeEditingControl hands it the current value and the same ImageList. Clone copies the
 * ImageList reference, so cells made from a column template share it.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace SellaVia.Windows
{
	/// <summary>
	/// ImageComboBoxCell の概要の説明です。
	/// </summary>
	public class ImageComboBoxCell : DataGridViewComboBoxCell
	{
		private ImageList imgs = null;

		public ImageComboBoxCell()
		{
			// DisplayStyle Nothing hides the drop-down button on cells that are not being edited.
			DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing;
		}

		public override System.Type EditType
		{
			get{return typeof(ImageComboBoxControl);}
		}

		public ImageList ImageList
		{
			get{return imgs;}
			set{imgs = value;}
		}

		public override void InitializeEditingControl(int rowIndex, object initialFormattedValue, DataGridViewCellStyle dataGridViewCellStyle)
		{
			base.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle);

			// This relies on EditType returning ImageComboBoxControl; with another editing control
			// type, comboBox would be null.
			ImageComboBoxControl comboBox = this.DataGridView.EditingControl as ImageComboBoxControl;
			comboBox.SelectedItem = this.Value;
			comboBox.ImageList = imgs;
		}

		public override object Clone()
		{
			ImageComboBoxCell Cellclone = base.Clone() as ImageComboBoxCell;
			Cellclone.ImageList = this.ImageList;
			return Cellclone;
		}

		protected override void Paint(
		    Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex,
		    DataGridViewElementStates cellState, object value, object formattedValue,
		    string errorText, DataGridViewCellStyle cellStyle,
		    DataGridViewAdvancedBorderStyle advancedBorderStyle,
		    DataGridViewPaintParts paintParts)
		{
			base.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState,
				value, formattedValue, errorText, cellStyle, advancedBorderStyle,
				paintParts & ~(DataGridViewPaintParts.ContentForeground | DataGridViewPaintParts.ErrorIcon));

			if (imgs !=null && this.GetValue(rowIndex) != null)
			{
				// The image index is the value's position in Items; a value not in Items (index
				// -1), or one past the image count, leaves only the background.
				int index = this.Items.IndexOf(this.GetValue(rowIndex));
				if (index < 0 || index >= imgs.Images.Count)
					return;

				Image img = imgs.Images[index];
				// Centres the image; e.g. a 16-pixel image in a 100-wide cell at X=0 is drawn at
				// X=42.
				Point pt = new Point(
					(int)(cellBounds.Location.X+(cellBounds.Width-img.Width)/2.0f),
					(int)(cellBounds.Location.Y+(cellBounds.Height-img.Height)/2.0f));

				// The container limits SetClip to this drawing, and EndContainer restores the
				// grid's own clip afterwards.
				GraphicsContainer containerState = graphics.BeginContainer();
				graphics.SetClip(cellBounds);
				ImageList.Draw(graphics, pt.X, pt.Y, index);
				graphics.EndContainer(containerState);
			}
		}


		private ImageComboBoxColumn OwningImageComboBoxColumn
		{
			get { return this.OwningColumn as ImageComboBoxColumn; }
		}
	}
}
