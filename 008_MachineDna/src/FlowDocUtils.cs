/*
 * Extension methods that append styled blocks to a WPF FlowDocument: bold coloured titles, plain
 * paragraphs and tables. Each call appends to the end of the document's blocks, so the order of
 * calls is the order of the content. Table columns given a negative width share whatever is left
 * of a fixed page width. That width is chosen by OutputTarget, which is read each time a table is
 * built.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Documents;
using System.Windows.Media;

namespace MachineDna
{
	internal static class FlowDocUtils
	{
		/// <summary>
		/// Page width used to share out undefined column widths when OutputTarget is RtfFile.
		/// </summary>
		static double s_rtf_width = 620;

		/// <summary>
		/// Page width used for every other output target.
		/// </summary>
		static double s_win_width = 720;

		public static FlowDocOutputTarget OutputTarget { get; set; }

		public static void AddSectionTitle(this FlowDocument flow_doc, string title)
		{
			AddTitle(flow_doc, title, Color.FromRgb(96, 178, 247), 20);
		}

		public static void AddTitle(this FlowDocument flow_doc, string title)
		{
			AddTitle(flow_doc, title, Colors.SteelBlue, 15);
		}
		
		public static void AddTitle(this FlowDocument flow_doc, string title, Color colour, double size)
		{
			var para = new Paragraph();

			para.Foreground = new SolidColorBrush(colour);

			para.FontSize = size;

			para.Margin = new Thickness(0, 10, 0, 0);

			para.Inlines.Add(new Bold(new Run(title)));

			flow_doc.Blocks.Add(para);
		}

		public static void AddParagraph(this FlowDocument flow_doc, string line)
		{
			var para = new Paragraph();

			para.Margin = new Thickness(0, 5, 0, 15);

			para.Inlines.Add(new Run(line));

			flow_doc.Blocks.Add(para);
		}

		/// <summary>
		/// A column width below zero means "share the remaining width". Headers go in a bold italic
		/// first row group and the data rows go in a second group.
		/// </summary>
		public static void AddTable(this FlowDocument flow_doc, List<string> col_headers, List<double> col_widths, List<List<string>> contents, bool sort_rows)
		{
			var table = new Table();

			table.Margin = new Thickness(0, 5, 0, 15);

			flow_doc.Blocks.Add(table);

			// Headers and widths must pair up one to one, because each width creates one column.
			if (col_headers.Count != col_widths.Count)
			{
				throw new System.Exception("Coloumn header count doesn't match column width count");
			}

			double total_width = 0;
			int num_undefined = 0;
			foreach (var width in col_widths)
			{
				if (width < 0)
					++num_undefined;
				else
					total_width += width;
			}

			// Example: RTF target with widths [200, -1, -1] gives a total of 200 over two
			// undefined columns, so each gets (620 - 200) / 2 = 210.
			double leftover_width = 0;
			if (num_undefined > 0)
			{
				if (OutputTarget == FlowDocOutputTarget.RtfFile)
				{
					leftover_width = (s_rtf_width - total_width) / num_undefined;
				}
				else
				{
					leftover_width = (s_win_width - total_width) / num_undefined;
				}
			}
			// When the fixed widths already exceed the page, the shared width would be negative,
			// so each undefined column falls back to 10.
			if (leftover_width < 0)
				leftover_width = 10;

			foreach (var width in col_widths)
			{
				var column = new TableColumn();
				
				if (width > 0)
					column.Width = new GridLength(width, GridUnitType.Pixel);
				else
					column.Width = new GridLength(leftover_width, GridUnitType.Pixel);
							
				table.Columns.Add(column);
			}

			var tablegroup = new TableRowGroup();
			tablegroup.FontStyle = FontStyles.Italic;
			tablegroup.FontWeight = FontWeights.Bold;

			table.RowGroups.Add(tablegroup);
			AddRowToGroup(tablegroup, col_headers);

			tablegroup = new TableRowGroup();
			table.RowGroups.Add(tablegroup);

			if (sort_rows)
			{
				// Rows are ordered by their first cell, as plain strings.
				contents = contents.OrderBy(x => x[0]).ToList();
			}

			foreach (var row in contents)
			{
				AddRowToGroup(tablegroup, row);
			}
		}

		/// <summary>
		/// Adds one row with one paragraph cell per string, in list order.
		/// </summary>
		private static void AddRowToGroup(TableRowGroup trg, List<string> cells)
		{
			var row = new TableRow();
			trg.Rows.Add(row);

			foreach (var cell_text in cells)
			{
				var para_content = new Paragraph();
				row.Cells.Add(new TableCell(para_content));

				para_content.Inlines.Add(new Run(cell_text));
			}
		}
	}
}
