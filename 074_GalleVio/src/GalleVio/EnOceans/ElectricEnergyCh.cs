namespace GalleVio.EnOceans
{
    /// <summary>
    /// Electric energy of one watt-meter channel (or their total), split into net work, idling
    /// while working, and stagnation.
    /// </summary>
    public class ElectricEnergyCh
    {
        public double NetWork { get; set; }
        public double StagnationInWork { get; set; }
        public double Stagnation { get; set; }

        public double Sum => NetWork + StagnationInWork + Stagnation;
    }
}
