// Stand-in for the maker's file-system library (Veltelio.FileSystem), which no registry serves:
// only the member that 011 PMProjectServer calls, a folder named by its path.
namespace Veltelio.FileSystem
{
    public class Directory
    {
        public Directory(string path)
        {
            Path = path;
        }

        public string Path { get; private set; }

        public bool Exists => System.IO.Directory.Exists(Path);

        public override string ToString() => Path;
    }
}
