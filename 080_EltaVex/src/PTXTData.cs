/*
 * One output row of the PTXT file. set123456 fills stepNo, u, v, r, s, t and ax1 to ax6, and Cptob
 * fills sp and x to c. FileConvert never assigns caption, w, j, k or l, so the w, j, k and l it
 * writes stay 0.
 */
namespace EltaVex
{
    class PTXTData
    {
        public string caption { get; set; }
        public int stepNo { get; set; }
        public int sp { get; set; }
        public double x { get; set; }
        public double y { get; set; }
        public double z { get; set; }
        public double a { get; set; }
        public double b { get; set; }
        public double c { get; set; }
        public double r { get; set; }
        public double s { get; set; }
        public double t { get; set; }
        public double u { get; set; }
        public double v { get; set; }
        public double w { get; set; }
        public double j { get; set; }
        public double k { get; set; }
        public double l { get; set; }
        public double ax1 { get; set; }
        public double ax2 { get; set; }
        public double ax3 { get; set; }
        public double ax4 { get; set; }
        public double ax5 { get; set; }
        public double ax6 { get; set; } 
        
    }
}
