/*
 * Pairs one simulated channel's config with the waveform generator built from it and with the
 * channel's current value. RefreshGenerator turns Config into a generator of the type the mode
 * selects and copies the shared settings into it. The generator holds its own copies of these
 * values, so Config changes take effect only after RefreshGenerator is called again.
 */
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    internal class AioDebugInItem
    {
        public AioDebugInConfig Config { get; } = new AioDebugInConfig();
        public Ralvero.Common.Data.WaveGenerator Generator { get; private set; }
        public float Value { get; set; }

        /// <summary>
        /// Builds a generator from Config as it stands right after construction, so Generator is
        /// never null.
        /// </summary>
        public AioDebugInItem()
        {
            RefreshGenerator();
        }

        public void RefreshGenerator()
        {
            Ralvero.Common.Data.WaveGenerator gen;
            switch (Config.Mode)
            {
                case AioDebugInMode.Dc:
                    gen = new Ralvero.Common.Data.DcWaveGenerator();
                    break;

                case AioDebugInMode.Square:
                    Ralvero.Common.Data.SquareWaveGenerator gen1 = new Ralvero.Common.Data.SquareWaveGenerator();
                    gen = gen1;
                    gen1.AmpValue = Config.AmpValue;
                    gen1.Ratio = Config.Ratio;
                    break;

                case AioDebugInMode.Sine:
                    Ralvero.Common.Data.SineWaveGenerator gen2 = new Ralvero.Common.Data.SineWaveGenerator();
                    gen = gen2;
                    gen2.AmpValue = Config.AmpValue;
                    break;

                case AioDebugInMode.Triangle:
                    Ralvero.Common.Data.TriangleWaveGenerator gen3 = new Ralvero.Common.Data.TriangleWaveGenerator();
                    gen = gen3;
                    gen3.AmpValue = Config.AmpValue;
                    break;

                // The CSV generator takes its file and column in its constructor rather than
                // through properties.
                case AioDebugInMode.Csv:
                    gen = new Ralvero.Common.Data.CsvWaveGenerator(Config.FilePath, Config.ColIndex);
                    break;

                // A mode value outside the enum falls back to DC.
                default:
                    gen = new Ralvero.Common.Data.DcWaveGenerator();
                    break;
            }

            gen.OffValue = Config.OffValue;
            gen.BaseValue = Config.BaseValue;
            gen.NoiseValue = Config.NoiseValue;
            gen.MinValue = Config.MinValue;
            gen.MaxValue = Config.MaxValue;
            gen.CycleCount = Config.CycleCount;
            gen.CycleMsec = Config.CycleMsec;
            gen.CycleEndValueMode = Config.CycleEndValueMode;
            // If the previous generator was running, the replacement is started before it takes
            // over, so refreshing the settings keeps the output on. On the first call Generator is
            // null, so nothing is started.
            if (Generator != null && Generator.IsOn)
            {
                gen.Start();
            }

            Generator = gen;
        }
    }
}
