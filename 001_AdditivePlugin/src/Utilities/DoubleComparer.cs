using System;

namespace Utilities
{
    public static class DoubleComparer
    {
        /// <summary>
        /// True when the two values are equal to within 1e-9, relative to the larger of them when
        /// that is above 1.
        /// </summary>
        public static bool CompareDouble(double first, double second)
        {
            return Math.Abs(first - second) <= 1e-9 * Math.Max(1.0, Math.Max(Math.Abs(first), Math.Abs(second)));
        }
    }
}
