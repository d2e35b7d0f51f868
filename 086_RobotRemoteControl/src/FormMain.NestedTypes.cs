/*
 * Small data holders nested in FormMain: a start-and-length span, a span paired with a brush, and
 * a record of a string, a float and a byte flag.
 */
using System.Drawing;
using System.Windows.Forms;

namespace RobotRemoteControl
{
    public partial class FormMain : Form
    {
        class Position
        {
            public int First;       // 選択開始文字位置
            public int Length;      // 選択文字列長さ
            public Position(int first, int length) { First = first; Length = length; }

        }
        class FunctionInfo
        {
            public Position Position;
            public SolidBrush Brush;
            /// <summary>
            /// The constructor builds a new Position from the two ints, so each FunctionInfo gets
            /// its own span object.
            /// </summary>
            public FunctionInfo(int first, int length, SolidBrush brush) { Position = new Position(first, length); Brush = brush; }
        }
        class FinalLineInfo
        {
            public float Num;
            /// <summary>
            /// The constructor shown always overwrites this single-space default.
            /// </summary>
            public string Str = " ";
            public byte LEDOn;
            public FinalLineInfo(string str, float num, byte ledOn) { Str = str; Num = num; LEDOn = ledOn; }
        }
    }
}
