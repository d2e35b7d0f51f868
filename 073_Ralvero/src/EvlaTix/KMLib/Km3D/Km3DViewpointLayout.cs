using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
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
            DrawnMesh = null;
            Entities.Clear();
            Invalidate();
        }

        /// <summary>
        /// Draws the model the stream holds, read as its file type says (a zip's stream is its OBJ), in place of the one
        /// drawn; then raises WorkCompleted, or WorkFailed when the file cannot be read.
        /// </summary>
        public void Draw3DFile(Stream stream, FileType fileType, Color? color = null)
        {
            try
            {
                if (stream.CanSeek) stream.Position = 0;
                var mesh = fileType == FileType.STEP ? Mesh.ReadStep(stream) : fileType == FileType.Obj || fileType == FileType.Zip ? Mesh.ReadObj(stream) : Mesh.ReadStl(stream);
                mesh.Color = color ?? Color.SteelBlue;
                DrawnMesh = mesh;
                ShowDrawnMesh();
            }
            catch (System.Exception e)
            {
                OnWorkFailed(e);
                return;
            }
            OnWorkCompleted();
        }

        /// <summary>
        /// Draws an OBJ in the colour of its material's first diffuse colour (Kd in the .mtl); the textures are not drawn
        /// by the plain view.
        /// </summary>
        public void Draw3DObjFileWithTexture(Stream obj, Stream material, Dictionary<string, Stream> textures)
        {
            Color? color = null;
            if (material != null)
            {
                if (material.CanSeek) material.Position = 0;
                var kd = new StreamReader(material).ReadToEnd().Split('\n').Select(x => x.Trim().Split(' ')).FirstOrDefault(x => x.Length >= 4 && x[0] == "Kd");
                if (kd != null)
                {
                    int c(string v) => (int)Math.Max(0, Math.Min(255, double.Parse(v, CultureInfo.InvariantCulture) * 255));
                    color = Color.FromArgb(c(kd[1]), c(kd[2]), c(kd[3]));
                }
            }
            Draw3DFile(obj, FileType.Obj, color);
        }

        /// <summary>The model last drawn, whole</summary>
        Mesh DrawnMesh { get; set; }
        bool ClipEnabled { get; set; }

        /// <summary>Cuts the model at the middle of its height: with clipping on, only the triangles below that plane are drawn</summary>
        public void ClipEnable(bool enabled)
        {
            ClipEnabled = enabled;
            ShowDrawnMesh();
        }

        void ShowDrawnMesh()
        {
            Entities.Clear();
            if (DrawnMesh == null) return;
            var mesh = DrawnMesh;
            if (ClipEnabled && mesh.Vertices.Length > 0)
            {
                var middle = (mesh.Vertices.Min(v => v.Z) + mesh.Vertices.Max(v => v.Z)) / 2;
                mesh = new Mesh { Vertices = mesh.Vertices, Triangles = mesh.Triangles.Where(t => t.Average(i => mesh.Vertices[i].Z) <= middle).ToArray(), Color = mesh.Color };
            }
            Entities.Add(mesh);
            Invalidate();
        }
    }
}
