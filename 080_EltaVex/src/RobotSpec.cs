/*
 * Robot description built by setRobotSpec and setKinematics: name, tool offsets, kinematic type
 * code and axis letters, where the list order sets each axis's position in the point data.
 */
using System.Collections.Generic;

namespace EltaVex
{
    public class RobotSpec
    {
        public RobotSpec()
        {
            axis=new List<string>();
        }
        public int type { get; set; }
        public string name { get; set; }
        public double toolx { get; set; }
        public double tooly { get; set; }
        public double toolz { get; set; }
        public double toola { get; set; }
        public double toolb { get; set; }
        public double toolc { get; set; }

        public List<string> axis { get; set; }
    }
}
