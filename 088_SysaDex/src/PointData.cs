using OpenTK;

namespace SysaDex
{
    /// <summary>
    /// Position data of one .ptxt teaching point, in the robot's coordinates.
    /// </summary>
    public struct PTXTPointData
    {
        public Matrix4d RobotCoord;      // torch pose (rotation, translation in Row3)
        public Vector3d TravelingAxis;   // R, S, T
        public Vector2d PositionerAngle; // U, V
    }

    /// <summary>
    /// Position data of one .wptxt teaching point, in the work's coordinates.
    /// </summary>
    public struct WPTXTPointData
    {
        public Matrix4d TorchMatrix;     // torch pose (rotation, translation in Row3)
        public Vector2d PositionerAngle; // U, V
    }
}
