namespace EvlaTix.KMLib.McPrgChangeFuncs
{
    /// <summary>
    /// The conversion of a welder robot's job program rows for a display language other than Japanese. The robot's
    /// job command table is not in this tree: the rows are left as the robot wrote them.
    /// </summary>
    public static class JobConversion
    {
        public static void Exec(McPrgChangeData data)
        {
        }
    }
}
