/*
 * Machine definition holder: six axis-limit slots, left unset, plus RST and UV definitions.
 */
namespace SysaDex
{
	public class MachineData
	{
		public AxisLimit[] AxisLimits;
		public RSTDefinition RSTDef;
		public UVDefinition UVDef;

		public MachineData()
		{
			AxisLimits = new AxisLimit[6];
			RSTDef = new RSTDefinition();
			UVDef = new UVDefinition();
		}
	}
}
