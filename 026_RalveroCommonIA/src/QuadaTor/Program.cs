namespace QuadaTor
{
    /// <summary>The IA root namespace's Program under the name some tasks call it by: the same string table</summary>
    static class Program
    {
        public static Ralvero.Common.ResString ResStr => Ralvero.Common.IA.Program.ResStr;
    }
}
