namespace EvlaTix.KMLib
{
    /// <summary>The kinds of 3D file the 3D databases keep and preview</summary>
    public enum FileType
    {
        NONE,
        STEP,
        /// <summary>A robot model file (.ROBO), previewed as the STL it converts to</summary>
        Robo,
        Obj,
        /// <summary>A zip holding an OBJ with its material and textures</summary>
        Zip,
        STL,
    }
}
