/*
 * Static helpers for native strings and numbered file names: reading a null-terminated UTF-8
 * string from an unmanaged pointer, combining paths into a full path, zero-padding trailing
 * numbers in file names so they sort as text, and a comparison that orders files by the last
 * number in their names.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;

namespace PathGeneration.BRAVIRIXPathGeneration
{
	class Utils
	{
		/// <summary>
		/// Reads byte by byte until a zero byte, so the pointer must reference a terminated string;
		/// the zero byte is not included in the result.
		/// </summary>
		public static string get_utf8_string(IntPtr ptr)
		{
			List<byte> clist = new List<byte>();
			int offset = 0;
			while (true)
			{
				byte c = Marshal.ReadByte(ptr, offset++);
				if (c == 0)
				{
					break;
				}
				clist.Add(c);
			}
			return Encoding.UTF8.GetString(clist.ToArray());
		}

		public static string combine_paths(params string[] paths)
		{
			return Path.GetFullPath(Path.Combine(paths));
		}

		public static void format_number_in_filename(string folder)
		{
			string[] files = Directory.GetFiles(folder);
			int digits_count = files.Length;
			// The pad width is the digit count of the number of files, e.g. 250 files give width
			// 3, so "layer7.txt" is renamed "layer007.txt".
			digits_count = digits_count.ToString("D").Length;
			for (int i = 0; i < files.Length; i++)
			{
				string filename = Path.GetFileNameWithoutExtension(files[i]);
				string ext = Path.GetExtension(files[i]);
				// Only a digit run at the end of the name without extension is padded; files
				// without one are left as they are.
				string num = Regex.Match(filename, "\\d+$").Value;
				if (string.Empty != num)
				{
					int trim_index = filename.LastIndexOf(num);
					string new_number = filename.Remove(trim_index) + num.PadLeft(digits_count, '0');
					string new_filename = Utils.combine_paths(Path.GetDirectoryName(files[i]), new_number + ext);
					System.IO.File.Move(files[i], new_filename);
				}
			}
		}

		public static int compare_filename_by_number(FileInfo x, FileInfo y)
		{

			// Null sorts before any file and two nulls are equal.
			if (x == null)
			{
				if (y == null)
				{
					return 0;
				}
				else
				{
					return -1;
				}
			}
			else
			{
				if (y == null)
				{
					return 1;
				}
			}

			// suppose we only have one number in each filename

			string[] x_num_list = Regex.Split(x.Name, @"\D+");
			string[] y_num_list = Regex.Split(y.Name, @"\D+");

			long number_x = 0;
			long number_y = 0;

			// The last digit run of the name is used, and the name includes the extension, so
			// "part5.x3" yields 3; a name with no digits counts as 0.
			for (int i = x_num_list.Length - 1; i >= 0; i--)
			{
				if (x_num_list[i] != string.Empty)
				{
					// Int64.Parse throws for digit runs that are too long for a 64-bit number.
					number_x = Int64.Parse(x_num_list[i]);
					break;
				}
			}

			for (int i = y_num_list.Length - 1; i >= 0; i--)
			{
				if (y_num_list[i] != string.Empty)
				{
					number_y = Int64.Parse(y_num_list[i]);
					break;
				}
			}

			return number_x.CompareTo(number_y);

		}

	}
}
