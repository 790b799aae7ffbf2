/*
 * Reads a deposition process from a template file and holds its general parameters as editable
 * ProcessParameter objects. Load trims each line, drops blank and "#" lines, splits the rest into
 * id, name and value, and skips any line with fewer than three fields. The file name without its
 * extension becomes the process name.
 */
using AdditiveTypes.Parameter;
using PathGeneration;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace ProcessControl.Process.Implementation
{
    /// <summary>
    /// A deposition process read from a process template: its name is the file's name and each
    /// line "id|Name|value" is one of its general parameters ("#" starts a comment).
    /// </summary>
    public class SimpleToolpathProcess
    {
        public SimpleToolpathProcess(string name, IEnumerable<IParameter> parameters)
        {
            Name = name;
            GeneralProcessParameters = new ProcessParameters(parameters);
        }

        public string Name { get; }

        public ProcessParameters GeneralProcessParameters { get; }

        public static SimpleToolpathProcess Load(string file)
        {
            // Splitting into at most three parts keeps later pipes in the value: "7|Layer
            // height|0.5|x" gives "7", "Layer height" and "0.5|x", and "7|Layer" is dropped; the
            // fields themselves are not trimmed.
            IEnumerable<IParameter> parameters = File.ReadAllLines(file)
                .Select(line => line.Trim())
                .Where(line => line.Length > 0 && !line.StartsWith("#"))
                .Select(line => line.Split(new[] { '|' }, 3))
                .Where(fields => fields.Length == 3)
                .Select(fields => (IParameter)new ProcessParameter(fields[0], fields[1], fields[2]));
            return new SimpleToolpathProcess(Path.GetFileNameWithoutExtension(file), parameters);
        }

        public override string ToString()
        {
            return Name;
        }
    }

    public class ProcessParameters
    {
        public ProcessParameters(IEnumerable<IParameter> parameters)
        {
            // ToList runs Load's deferred parsing once here, so every caller sees the same
            // ProcessParameter objects and edits to their Value persist.
            Parameters = parameters.ToList();
        }

        public IList<IParameter> Parameters { get; }
    }

    public class ProcessParameter : NotifyPropertyChanged, IParameter
    {
        private string _Value;

        public ProcessParameter(string id, string name, string value)
        {
            ID = id;
            Name = name;
            _Value = value;
        }

        public string Name { get; }

        public string ID { get; }

        public string Value
        {
            get => _Value;
            set => Set(ref _Value, value);
        }
    }
}
