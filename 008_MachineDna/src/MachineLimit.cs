/*
 * Holds one acceleration and jerk pair, which only the constructor sets.
 */
namespace MachineDna
{
    public class MachineLimit
    {
        public MachineLimit(double acceleration, double jerk)
        {
            Acceleration = acceleration;
            Jerk = jerk;
        }
        public double Acceleration { get; private set; }
        public double Jerk { get; private set; }
    }
}
