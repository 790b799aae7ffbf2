/*
 * Holds the outcome of one circle test: the acceleration and jerk derived from it, its period, its
 * feedrate classification and its radius. The private setters mean that only the constructor
 * assigns these values.
 */
namespace MachineDna
{
    public class CircleTestResult
    {
        public CircleTestResult(double acceleration, double jerk, double time_per_circle, CircleTestFeedrate feedrate, double radius)
        {
            Acceleration = acceleration;
            Jerk = jerk;
            TimePerCircle = time_per_circle;
            Feedrate = feedrate;
            Radius = radius;
        }
        public double Acceleration { get; private set; }
        public double Jerk { get; private set; }
        public double TimePerCircle { get; private set; }
        public CircleTestFeedrate Feedrate { get; private set; }
        public double Radius { get; private set; }
    }
}
