/*
 * Extends Tool with four read-only values that are set once in the constructor: a CAD path, a
 * maximum feed, a cutter compensation string and a compensation number. All other tool geometry is
 * passed to the Tool base constructor.
 */
using System;

namespace PowerMILLNCSimulInterfacePlugin.Tools
{
    public class _2DTool : Tool
    {
        private double dMaxFeed;
        private String sCutterComp;
        private int dCompNumber;
        private String sCADPath;

        internal String CADPath
        {
            get { return this.sCADPath; }
        }

        internal double MaxFeed
        {
            get { return this.dMaxFeed; }
        }

        internal String CutterComp
        {
            get { return this.sCutterComp; }
        }

        internal int CompNumber
        {
            get { return this.dCompNumber; }
        }

        /// <summary>
        /// Passes the literal "9" and then the first twelve arguments unchanged to the base
        /// constructor, and stores the last four as given, without any null or range checks.
        /// </summary>
        internal _2DTool
            (
            String Name,
            String ToolHolderPath,
            int ToolNumber,
            double OverHang,
            double Gauge,
            double Diameter,
            double Length,
            double OverLength,
            double CuttingLength,
            String ToolShankPath,
            int TeethNumber,
            String CADPath, 
            Double MaxFeed, 
            String CutterComp, 
            int CompNumber
            ) : base("9", Name, ToolHolderPath, ToolNumber, OverHang, Gauge, Diameter,
                Length, OverLength, CuttingLength, ToolShankPath, TeethNumber)
        {
            this.sCADPath = CADPath;
            this.dMaxFeed = MaxFeed;
            this.sCutterComp = CutterComp;
            this.dCompNumber = CompNumber;
        }
    }
}
