using System;
using GalleVio.EnOceans;

namespace EvlaTix.KMLib
{
    /// <summary>An energy's part by operation type: net work, stagnation in work, stagnation, or All (their sum)</summary>
    public static class ElectricEnergyChMixIn
    {
        public static double GetValue(this ElectricEnergyCh energy, OperationType type)
        {
            switch (type)
            {
                case OperationType.NetWork: return energy.NetWork;
                case OperationType.StagnationInWork: return energy.StagnationInWork;
                case OperationType.Stagnation: return energy.Stagnation;
                case OperationType.All: return energy.Sum;
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }
    }
}
