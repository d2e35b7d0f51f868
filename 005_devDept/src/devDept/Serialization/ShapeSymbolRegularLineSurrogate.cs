/*
 * Serializes a regular-line shape symbol as its direction and length, the only values
 * ConvertToObject passes to the constructor when it rebuilds the line.
 */
using devDept.Eyeshot;

namespace devDept.Serialization
{
    internal class ShapeSymbolRegularLineSurrogate : ShapeSymbolComponentSurrogate
    {
        public ShapeSymbolRegularLineSurrogate(ShapeSymbolRegularLine ssrl) : base(ssrl)
        {
        }

        public int Direction { get; set; }

        public int Length { get; set; }

        protected override ShapeSymbolComponent ConvertToObject()
        {
            return new ShapeSymbolRegularLine(Direction, Length);
        }

        protected override void CopyDataFromObject(ShapeSymbolComponent ssc)
        {
            var ssrl = ssc as ShapeSymbolRegularLine;
            Direction = ssrl.Direction;
            Length = ssrl.Length;

            // The subclass's own fields are read first, then the base surrogate copies the shared
            // component data.
            base.CopyDataFromObject(ssc);
        }
    }

}
