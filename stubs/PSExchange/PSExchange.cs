// Stand-in for the outside translation server "sdx.PSExchange" (a CAD exchange COM server that
// can't be had here). It is found by its ProgId through CreateObject, takes the same options and
// calls, and "translates" by copying the input file to the output file. It does no real format
// conversion.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Stubs.PSExchange
{
    [ProgId("sdx.PSExchange")]
    public class PSExchange
    {
        private readonly Dictionary<string, string> options = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        private bool attached;

        [IndexerName("Option")]
        public string this[string name]
        {
            get { string v; return options.TryGetValue(name, out v) ? v : null; }
            set { options[name] = value; }
        }

        public bool Finished { get; private set; }
        public bool Busy { get; private set; }

        public void Attach() { attached = true; }
        public void Detach() { attached = false; }

        /// <summary>The host's codes: 1 no input, 2 no output, 3 no format, 5 input unreadable, 7 not attached.</summary>
        public int CheckOk()
        {
            if (!attached) return 7;
            if (string.IsNullOrEmpty(this["INPUT_FILE"])) return 1;
            if (string.IsNullOrEmpty(this["OUTPUT_FILE"])) return 2;
            if (string.IsNullOrEmpty(this["OUTPUT_FORMAT"])) return 3;
            if (!File.Exists(this["INPUT_FILE"])) return 5;
            return 0;
        }

        public int Execute()
        {
            Busy = true;
            File.Copy(this["INPUT_FILE"], this["OUTPUT_FILE"], true);
            Busy = false;
            Finished = true;
            return 0;
        }
    }
}
