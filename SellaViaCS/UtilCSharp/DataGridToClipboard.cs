/*
 * Copies a Windows Forms DataGrid's contents to the clipboard as tab-separated text with CRLF line
 * ends. Both CopyDGtoClipboard overloads resolve the DataSource to one or more DataTables and pass
 * each one to TableToString, which writes a header line and one line per row. When the grid has a
 * table style named after the table, only columns in that style are written and headers use its
 * header text; otherwise each column is written under its column name. Guid and byte-array columns
 * are skipped in both cases.
 */
using System;
using System.Data;
using System.Windows;
using System.Windows.Forms;

namespace UtilCSharp
{
	/// <summary>
	/// DataGridToClipboard の概要の説明です。
	/// </summary>
	public class DataGridToClipboard
	{
		public DataGridToClipboard()
		{
		}

		/// <summary>
		/// 指定したDataGridの内容をクリップボードへコピーする
		/// </summary>
		/// <param name="dg">クリップボードへコピーするDataGrid</param>
		/// <param name="tableName">コピーするDataSetのテーブル名</param>
		public void CopyDGtoClipboard(System.Windows.Forms.DataGrid dg, string tableName)
		{
			// A null DataSource, or one that is neither DataSet nor DataTable, copies nothing and
			// leaves the clipboard as it was.
			if (dg.DataSource != null)
			{
				DataTable dt=null;

				// データソースがデータセットの場合
				if(dg.DataSource is DataSet)
				{
					DataSet ds = (DataSet)dg.DataSource;
					if(ds.Tables.Contains(tableName))
					{
						dt = ds.Tables[tableName];
					}
				}
				//データソースがデータテーブルの場合
				else if(dg.DataSource is System.Data.DataTable)
				{
					dt=(DataTable)dg.DataSource;
					// A bound DataTable is copied only when its name equals tableName.
					if(dt.TableName != tableName)
					{
						dt=null;
					}
				}

				// Passing true keeps the data on the clipboard after the application exits.
				if(dt != null) Clipboard.SetDataObject(TableToString(dt,dg), true);
			}
		}

		/// <summary>
		/// 指定したDataGridの内容をクリップボードへコピーする
		/// </summary>
		/// <param name="dg">クリップボードへコピーするDataGrid</param>
		public void CopyDGtoClipboard(System.Windows.Forms.DataGrid dg)
		{
			if (dg.DataSource != null)
			{
				// データソースがDataSetの場合
				if(dg.DataSource is DataSet)
				{
					DataSet ds = (DataSet)dg.DataSource;
					if(ds.Tables.Count > 0)
					{
						string str=string.Empty;
						// Each table's text is followed by two line breaks; e.g. two tables give
						// table1, CRLF CRLF, table2, CRLF CRLF.
						foreach (DataTable table in ds.Tables)
						{	
							str += TableToString(table, dg);
							str +=  "\r\n" + "\r\n";
						}
						if(str != string.Empty) Clipboard.SetDataObject(str, true);
					}
				}
				else if(dg.DataSource is DataTable)
				{
					//データソースがデータテーブルの場合
					DataTable table = (DataTable)dg.DataSource;
					if(table != null)
					{
						Clipboard.SetDataObject(TableToString(table,dg), true);
					}
				}
			}
		}

		private string TableToString(DataTable dt, System.Windows.Forms.DataGrid dg)
		{
			string result = string.Empty;
			string separator = string.Empty;

			// A table with no rows gives a line break and a notice instead of a header and data.
			if(dt.Rows.Count > 0)
			{
				//Column ヘッダ
				foreach (DataColumn col in dt.Columns)
				{
					if(col.DataType != typeof(Guid) && col.DataType != typeof(Byte[]))
					{
						// The style is looked up by table name for each column; with no match, ts
						// is null and the unstyled branch writes every column.
						DataGridTableStyle ts= dg.TableStyles[dt.TableName];
						if(ts != null)
						{
							if(ts.GridColumnStyles[col.ColumnName]!= null)
							{
								result += separator + ts.GridColumnStyles[col.ColumnName].HeaderText;
								// separator becomes a tab after the first written column, so no
								// line starts with a tab; e.g. columns A and B give A, tab, B.
								separator = "\t";
							}
						}
						else
						{
							result += separator  + col.ColumnName;
							separator = "\t";
						}
					}
				}
				result += "\r\n";

				//　データ
				foreach (DataRow row in dt.Rows)
				{
					separator = string.Empty;
					foreach (DataColumn col in dt.Columns)
					{

						if(col.DataType != typeof(Guid) && col.DataType != typeof(Byte[]))
						{
							DataGridTableStyle ts= dg.TableStyles[dt.TableName];

							if(ts != null)
							{
								if(ts.GridColumnStyles[col.ColumnName] != null)
								{
									// DBNull writes an empty field but still emits the separator,
									// which keeps the columns aligned with the header.
									if(Convert.IsDBNull(row[col.ColumnName]))
									{
										result += separator;
									}
									else
									{
										result += separator + row[col.ColumnName].ToString();
									}

									separator = "\t";
								}
							}
							else
							{
								if(Convert.IsDBNull(row[col.ColumnName]))
								{
									result += separator;
								}
								else
								{
									result += separator + row[col.ColumnName].ToString();
								}
								separator = "\t";
							}                        
						}
					}
					result += "\r\n";
				}
			}
			else
			{
				result += "\r\n" + "---> Table was empty!";
			}

			return result;
		}

	}
}
