using System.Collections.Generic;

namespace PowerMILLInterface.PowerMILLTypes
{
    /// <summary>
    /// A host toolpath as the additive plug-in sees it: its name, its user parameters, its
    /// layering and, once matched, the build style it was made with.
    /// </summary>
    public class Toolpath : ISimulatable
    {
        public Toolpath(string name)
        {
            Name = name;
        }

        public string Name { get; }

        public UserParameters UserParameters { get; set; }

        public Layering Layering { get; set; }

        public string CompatibleBuildStyle { get; set; }

        public override string ToString()
        {
            return Name;
        }
    }

    /// <summary>
    /// A toolpath's user parameters by name, values in invariant text.
    /// </summary>
    public class UserParameters
    {
        public IDictionary<string, string> ParMap { get; } = new Dictionary<string, string>();
    }

    /// <summary>
    /// A toolpath's z layering: the step and the initial step heights by index.
    /// </summary>
    public class Layering
    {
        public double Step { get; set; }

        public IDictionary<int, double> LayeringInformation { get; } = new Dictionary<int, double>();
    }

    public class NCProgram : ISimulatable
    {
        public NCProgram(string name)
        {
            Name = name;
        }

        public string Name { get; }

        public override string ToString()
        {
            return Name;
        }
    }

    public class Tool
    {
        public Tool(string name)
        {
            Name = name;
        }

        public string Name { get; }

        public override string ToString()
        {
            return Name;
        }
    }

    public class Level
    {
        public Level(string name)
        {
            Name = name;
        }

        public string Name { get; }

        public override string ToString()
        {
            return Name;
        }
    }

    public class Workplane
    {
        public Workplane(string name)
        {
            Name = name;
        }

        public string Name { get; }

        public override string ToString()
        {
            return Name;
        }
    }
}
