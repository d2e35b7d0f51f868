using System;

namespace EvlaTix.KMLib.CutResults.CutPaths
{
    /// <summary>
    /// The angles of the rotary axes (A, B, C, whole units) a 3D view shows, or AllViewValue for every angle.
    /// Equal when both are the «all» value or both hold the same angles.
    /// </summary>
    public class AngleAxisValue : IEquatable<AngleAxisValue>
    {
        public AngleAxisValue(int a, int b, int c)
        {
            A = a;
            B = b;
            C = c;
        }

        AngleAxisValue() { }

        /// <summary>Every angle: no angle filter</summary>
        public static AngleAxisValue AllViewValue { get; } = new AngleAxisValue { IsAllView = true };

        public bool IsAllView { get; private set; }
        public int A { get; }
        public int B { get; }
        public int C { get; }

        /// <summary>Whether the angles are these (the «all» value holds none)</summary>
        public bool EqualsAbc(int a, int b, int c) => !IsAllView && A == a && B == b && C == c;

        public bool Equals(AngleAxisValue other) => other != null && IsAllView == other.IsAllView && A == other.A && B == other.B && C == other.C;
        public override bool Equals(object obj) => Equals(obj as AngleAxisValue);
        public override int GetHashCode() => IsAllView ? -1 : (A * 397 ^ B) * 397 ^ C;
        public override string ToString() => IsAllView ? "A,B,C: *" : $"A{A}, B{B}, C{C}";
    }
}
