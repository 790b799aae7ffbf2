/*
 * Copies a directory's files into a destination directory, creating it if absent and overwriting
 * same-named files. When recursion is requested, it calls itself on each subdirectory with a
 * destination path of the same name under the target.
 */
using System;
using System.IO;

namespace MachineDna
{
	public static class DirectoryInfoExtensions
	{
		public static void CopyTo(this DirectoryInfo source, string destDirectory, bool recursive)
		{
			if (source == null)
			{
				throw new ArgumentNullException("source");
			}

			if (destDirectory == null)
			{
				throw new ArgumentNullException("destDirectory");
			}

			if (!source.Exists)
			{
				throw new DirectoryNotFoundException(
					"Source directory not found: " + source.FullName);
			}

			DirectoryInfo destDir = new DirectoryInfo(destDirectory);

			if (!destDir.Exists)
			{
				destDir.Create();
			}

			// Copy all files.
			FileInfo[] files = source.GetFiles();
			foreach (FileInfo file in files)
			{
				// Passing true overwrites any existing file of the same name in the destination.
				file.CopyTo(Path.Combine(destDir.FullName,
					file.Name), true);
			}

			// Without recursion only the top-level files are copied and subdirectories are left
			// out.
			if (!recursive)
				return;

			// Process subdirectories.
			DirectoryInfo[] dirs = source.GetDirectories();
			foreach (DirectoryInfo dir in dirs)
			{
				// Get destination directory.
				string destinationDir = Path.Combine(destDir.FullName, dir.Name);

				// Call CopyTo() recursively.
				CopyTo(dir, destinationDir, recursive);
			}
		}
	}
}
