/*
 * Holds one tool's type code, name, holder and shank paths, number, teeth count and lengths as
 * values fixed at construction. The constructor copies its twelve arguments into private fields,
 * and the read-only properties return them unchanged. Both the constructor and the properties are
 * internal, so other assemblies cannot create or read a tool by default.
 */
using System;

namespace PowerMILLNCSimulInterfacePlugin.Tools
{
    /// <summary>
    /// The geometry shared by every tool type; the type code tells the tool types apart
    /// ("9" for a 2D tool).
    /// </summary>
    public class Tool
    {
        /// <summary>
        /// Type code that tells the tool types apart; it is not checked, so any string, null
        /// included, is stored.
        /// </summary>
        private String sType;
        private String sName;
        private String sToolHolderPath;
        private int iToolNumber;
        private double dOverHang;
        private double dGauge;
        private double dDiameter;
        private double dLength;
        private double dOverLength;
        private double dCuttingLength;
        private String sToolShankPath;
        private int iTeethNumber;

        internal String Type { get { return this.sType; } }
        internal String Name { get { return this.sName; } }
        internal String ToolHolderPath { get { return this.sToolHolderPath; } }
        internal int ToolNumber { get { return this.iToolNumber; } }
        internal double OverHang { get { return this.dOverHang; } }
        internal double Gauge { get { return this.dGauge; } }
        internal double Diameter { get { return this.dDiameter; } }
        internal double Length { get { return this.dLength; } }
        internal double OverLength { get { return this.dOverLength; } }
        internal double CuttingLength { get { return this.dCuttingLength; } }
        internal String ToolShankPath { get { return this.sToolShankPath; } }
        internal int TeethNumber { get { return this.iTeethNumber; } }

        /// <summary>
        /// The values are stored as given, with no checks. Distances keep whatever units and signs
        /// the caller uses. Length, OverLength and CuttingLength are adjacent double parameters, so
        /// positional calls must keep them in this order.
        /// </summary>
        internal Tool
            (
            String Type,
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
            int TeethNumber
            )
        {
            this.sType = Type;
            this.sName = Name;
            this.sToolHolderPath = ToolHolderPath;
            this.iToolNumber = ToolNumber;
            this.dOverHang = OverHang;
            this.dGauge = Gauge;
            this.dDiameter = Diameter;
            this.dLength = Length;
            this.dOverLength = OverLength;
            this.dCuttingLength = CuttingLength;
            this.sToolShankPath = ToolShankPath;
            this.iTeethNumber = TeethNumber;
        }
    }
}
