namespace PowerMILLViMillInterfacePlugin.Forms
{
    /// <summary>
    /// A point in three-dimensional space.
    /// </summary>
    public class Point3D
    {
        /// <summary>
        /// X-Coordinate of Point
        /// </summary>
        public double X;

        /// <summary>
        /// Y-Coordinate
        /// </summary>
        public double Y;

        /// <summary>
        /// Z-Coordinate
        /// </summary>
        public double Z;

        /// <summary>
        /// Constructor which assigns values to X, Y and Z.
        /// </summary>
        /// <param name="x">X-Coordinate</param>
        /// <param name="y">Y-Coordinate</param>
        /// <param name="z">Z-Coordinate</param>
        public Point3D(double x, double y, double z)
        {
            // No range check is made, so NaN or infinite coordinates are stored as given; the
            // fields stay public and mutable afterwards, and since this is a class, every holder
            // of a reference sees changes.
            X = x;
            Y = y;
            Z = z;
        }
    }
}
