/*
 * Serializes a shape symbol component that carries an integer parameter array, adding that array
 * to the base surrogate's data and rebuilding the component from the stored command and
 * parameters.
 */
using devDept.Eyeshot;

namespace devDept.Serialization
{
    internal class ShapeSymbolComponentWithParamsSurrogate : ShapeSymbolComponentSurrogate
    {
        public ShapeSymbolComponentWithParamsSurrogate(ShapeSymbolComponentWithParams sscwp) : base(sscwp)
        {
        }
        
        public int[] Params { get; set; }

        protected override ShapeSymbolComponent ConvertToObject()
        {
            // The stored Command is cast to SymbolCommand so it can be passed to the constructor
            // together with the saved parameters.
            return new ShapeSymbolComponentWithParams((SymbolCommand)Command, Params);
        }

        protected override void CopyDataFromObject(ShapeSymbolComponent ssc)
        {
            var ssc_with_params = ssc as ShapeSymbolComponentWithParams;
            Params = ssc_with_params.Params;

            base.CopyDataFromObject(ssc);
        }
    }
}
