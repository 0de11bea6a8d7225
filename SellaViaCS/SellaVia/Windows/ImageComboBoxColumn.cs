/*
 * Defines a DataGridView column whose cell template is an ImageComboBoxCell. ImageList, Items,
 * DisplayStyle, DisplayStyleForCurrentCellOnly and FlatStyle read and write that template, so
 * their settings reach the cells the grid creates from it.
 */
using System.ComponentModel;
using System.Windows.Forms;

namespace SellaVia.Windows
{
	/// <summary>
	/// ImageComboBoxColumn の概要の説明です。
	/// </summary>
	public class ImageComboBoxColumn : DataGridViewColumn
	{
		public ImageComboBoxColumn()
		{
			 // Zero padding leaves the full cell bounds for the centred image.
			 CellTemplate = new ImageComboBoxCell();
			 this.DefaultCellStyle.Padding = new Padding(0,0,0,0);
		}

		public ImageList ImageList
		{
			get { return this.ImageCellTemplate.ImageList; }
			set{this.ImageCellTemplate.ImageList=value;}
		}

		public DataGridViewComboBoxCell.ObjectCollection Items
		{
			get{return ((ImageComboBoxCell)this.CellTemplate).Items;}
		}

		[Category("Appearance")]
		public DataGridViewComboBoxDisplayStyle DisplayStyle
		{
			get {return ((ImageComboBoxCell)this.CellTemplate).DisplayStyle; }
			set { ((ImageComboBoxCell)this.CellTemplate).DisplayStyle = value; }
		}

		[Category("Appearance")]
		public bool DisplayStyleForCurrentCellOnly
		{
			get { return ((ImageComboBoxCell)this.CellTemplate).DisplayStyleForCurrentCellOnly; }
			set { ((ImageComboBoxCell)this.CellTemplate).DisplayStyleForCurrentCellOnly = value; }
		}

		[Category("Appearance")]
		public FlatStyle FlatStyle
		{
			get { return ((ImageComboBoxCell)this.CellTemplate).FlatStyle; }
			set { ((ImageComboBoxCell)this.CellTemplate).FlatStyle = value; }
		}


		private ImageComboBoxCell ImageCellTemplate
		{
			get{return this.CellTemplate as ImageComboBoxCell;}
		}

		/// <summary>
		/// base.Clone copies the column with its cell template, and ImageComboBoxCell.Clone carries
		/// the ImageList reference across.
		/// </summary>
		public override object Clone()
		{
			return base.Clone() as ImageComboBoxColumn;
		}
	}
}
