using System.Drawing;
using System.IO;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// The 3D databases' preview: one model file drawn in the view (STEP, an OBJ, or the STL a robot model converts to).
    /// On the viewport itself: Ralvero.Common's ViewportLayoutEx unlocks the library with a key its code keeps hidden.
    /// </summary>
    public class Km3DViewpointLayout : ViewportLayout
    {
        /// <summary>Removes the drawn model</summary>
        public void ClearDrawData()
        {
            Entities.Clear();
            Invalidate();
        }

        /// <summary>Draws the model the stream holds, read as its file type says, in place of the one drawn</summary>
        public void Draw3DFile(Stream stream, FileType fileType)
        {
            Entities.Clear();
            var mesh = fileType == FileType.STEP ? Mesh.ReadStep(stream) : fileType == FileType.Obj ? Mesh.ReadObj(stream) : Mesh.ReadStl(stream);
            mesh.Color = Color.SteelBlue;
            Entities.Add(mesh);
            Invalidate();
        }
    }
}
