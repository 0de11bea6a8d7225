/*
 * Serves as the editing control the grid hosts for ImageComboBoxCell. It is a drop-down-list combo
 * box that owner-draws each item as the ImageList image at the same index, or as the item's text
 * when no such image exists. Selecting an item sets valueChanged and marks the grid's current cell
 * dirty, and the grid then reads the choice back through EditingControlFormattedValue. The
 * remaining IDataGridViewEditingControl members mostly store what the grid assigns.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace SellaVia.Windows
{
	/// <summary>
	/// ImageComboBoxControl の概要の説明です。
	/// </summary>
	public class ImageComboBoxControl : ComboBox, IDataGridViewEditingControl
	{
		private DataGridView dataGridView;
		private int rowIndex;
		private bool valueChanged = false;

		public ImageComboBoxControl()
		{
			this.DropDownStyle = ComboBoxStyle.DropDownList;
			this.DrawMode = DrawMode.OwnerDrawFixed;
		}

		private ImageList imgs = null;
		public ImageList ImageList
		{
			get{return imgs;}
			set
			{
				imgs = value;
				if (imgs != null)
				{
					// Item height is the image height plus 4; e.g. 16-pixel images give rows 20
					// high. Setting null leaves the height as it was.
					ItemHeight = imgs.ImageSize.Height + 4;
				}
			}
		}

		protected override void OnDrawItem(DrawItemEventArgs e)
		// アイテム表示時 描画
		{
			e.DrawBackground();
			e.DrawFocusRectangle();

			// Index -1 (the edit area with no selection) gets only background and focus rectangle.
			if (e.Index >= 0)
			{
				if (imgs !=null &&  e.Index < imgs.Images.Count)
				{
					Image img = imgs.Images[e.Index];
					Point pt = new Point(
						(int)(e.Bounds.Left+(e.Bounds.Width-img.Width)/2.0f),
						(int)(e.Bounds.Top+(e.Bounds.Height-img.Height)/2.0f));

					ImageList.Draw(e.Graphics, pt.X, pt.Y, e.Index);
				}
				else
				{
					e.Graphics.DrawString(Items[e.Index].ToString(), e.Font,
						new SolidBrush(e.ForeColor), e.Bounds.Left,  e.Bounds.Top);
				}
			}

			base.OnDrawItem(e);
		}

		protected override void OnDropDown(EventArgs e)
		{
			// The drop-down list is made exactly as wide as the control.
			this.DropDownWidth = this.Width;
			base.OnDropDown(e);
		}

		protected override void OnSelectedIndexChanged(System.EventArgs e)
		{
			this.valueChanged = true;
			// The grid sets EditingControlDataGridView when it starts editing; this call relies on
			// that having happened before any selection change.
			this.EditingControlDataGridView.NotifyCurrentCellDirty(true);
			base.OnSelectedIndexChanged(e);
		}

		public void ApplyCellStyleToEditingControl(DataGridViewCellStyle dataGridViewCellStyle)
		{
			this.Font = dataGridViewCellStyle.Font;
			this.ForeColor = dataGridViewCellStyle.ForeColor;
			this.BackColor = dataGridViewCellStyle.BackColor;
		}

		public DataGridView EditingControlDataGridView
		{
			get	{return dataGridView;}
			set {dataGridView = value;}
		}

		public object EditingControlFormattedValue
		{
			// Returns the item text, or an empty string while nothing is selected.
			get {return this.SelectedItem == null ? String.Empty : this.SelectedItem.ToString();}
			set {this.SelectedItem = value;}
		}

		public int EditingControlRowIndex
		{
			get {return rowIndex;}
			set {rowIndex = value;}
		}

		public bool EditingControlValueChanged
		{
			get{return valueChanged;}
			set{valueChanged = value;}
		}

		/// <summary>
		/// Navigation keys are kept by the combo box so they move its selection instead of the
		/// grid's current cell; every other key is left to the grid.
		/// </summary>
		public bool EditingControlWantsInputKey(Keys keyData, bool dataGridViewWantsInputKey)
		{
			switch (keyData & Keys.KeyCode)
			{
				case Keys.Up:
				case Keys.Down:
				case Keys.Left:
				case Keys.Right:
				case Keys.Home:
				case Keys.End:
				case Keys.PageUp:
				case Keys.PageDown:
					return true;
				default:
					return false;
			}
		}

		public Cursor EditingPanelCursor
		{
			get {return base.Cursor;}
		}

		public object GetEditingControlFormattedValue(DataGridViewDataErrorContexts context)
		{
			return EditingControlFormattedValue;
		}

		public void PrepareEditingControlForEdit(bool selectAll)
		{
			// No preparation needs to be done.
		}

		public bool RepositionEditingControlOnValueChange
		{
			// false keeps the control where it is when the value changes.
			get {return false;}
		}
	}
}
