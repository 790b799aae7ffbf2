/*
 * Holds rough, semi and finish undersize values, each starting as NaN until set, with every setter
 * throwing ArgumentException for zero or negative input.
 */
namespace Veltelio.Electrode
{
    public class Undersizes
    {
        /// <summary>
        /// NaN marks a value that has not been assigned, so reading a getter before its setter
        /// returns NaN rather than zero.
        /// </summary>
        private double m_rough = double.NaN;
        private double m_semi = double.NaN;
        private double m_finish = double.NaN;

        public double Rough
        {
            get { return m_rough; }
            set
            {
                // Zero is rejected as well as negatives, so 0.0 throws while 0.01 is stored.
                if (value <= 0)
                    throw new System.ArgumentException("Undersize must be positive");
                m_rough = value;
            }
        }
        public double Semi
        {
            get { return m_semi; }
            set
            {
                if (value <= 0)
                    throw new System.ArgumentException("Undersize must be positive");
                m_semi = value;
            }
        }
        public double Finish
        {
            get { return m_finish; }
            set
            {
                if (value <= 0)
                    throw new System.ArgumentException("Undersize must be positive");
                m_finish = value;
            }
        }
    }
}
