// Stand-in for Managed DirectX's Direct3D device (Microsoft.DirectX.Direct3D.Device). There is no Direct3D
// under Mono, so this is a plain renderer of what it is given: it keeps the transforms, render states,
// material, lights and viewport, lights each primitive flat (per-vertex light averaged, as Direct3D's fixed
// pipeline computes it), and at EndScene paints the scene's triangles and lines back to front with GDI+
// into a back buffer that Present copies onto the render window. Textures, specular light and the depth
// buffer are not reproduced (painter's order stands in for the depth test).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Microsoft.DirectX.Direct3D
{
    public class Device : IDisposable
    {
        Control target;
        Bitmap backBuffer;
        Matrix world = Matrix.Identity, view = Matrix.Identity, projection = Matrix.Identity;
        readonly Dictionary<RenderStates, int> states = new Dictionary<RenderStates, int>();
        Viewport viewport;
        bool viewportSet;
        VertexBuffer stream;
        int streamOffset, streamStride;
        readonly List<Item> pending = new List<Item>();
        readonly List<TextItem> texts = new List<TextItem>();
        bool disposed;

        public Device(int adapter, DeviceType deviceType, Control renderWindow, CreateFlags behaviorFlags, params PresentParameters[] presentationParameters)
        {
            target = renderWindow;
            Lights = new LightsCollection(8);
            RenderState = new RenderStateManager(this);
            states[RenderStates.ZEnable] = 1;
            states[RenderStates.FillMode] = (int)FillMode.Solid;
            states[RenderStates.ShadeMode] = (int)ShadeMode.Gouraud;
            states[RenderStates.CullMode] = (int)Cull.CounterClockwise;
            states[RenderStates.Lighting] = 1;
            states[RenderStates.Ambient] = 0;
            states[RenderStates.SourceBlend] = (int)Blend.One;
            states[RenderStates.DestinationBlend] = (int)Blend.Zero;
            Reset(presentationParameters);
        }

        public LightsCollection Lights { get; private set; }
        public RenderStateManager RenderState { get; private set; }
        public Material Material { get; set; }
        public VertexFormats VertexFormat { get; set; }

        public Viewport Viewport
        {
            get { return viewportSet ? viewport : FullViewport(); }
            set { viewport = value; viewportSet = true; }
        }

        Viewport FullViewport()
        {
            return new Viewport { X = 0, Y = 0, Width = backBuffer.Width, Height = backBuffer.Height, MinZ = 0, MaxZ = 1 };
        }

        public void SetTransform(TransformType state, Matrix matrix)
        {
            switch (state)
            {
                case TransformType.World: world = matrix; break;
                case TransformType.View: view = matrix; break;
                case TransformType.Projection: projection = matrix; break;
            }
        }

        public Matrix GetTransform(TransformType state)
        {
            switch (state)
            {
                case TransformType.World: return world;
                case TransformType.View: return view;
                default: return projection;
            }
        }

        public void SetRenderState(RenderStates state, int value) { states[state] = value; }
        public void SetRenderState(RenderStates state, bool value) { states[state] = value ? 1 : 0; }
        public void SetRenderState(RenderStates state, float value) { states[state] = BitConverter.ToInt32(BitConverter.GetBytes(value), 0); }

        public int GetRenderStateInt32(RenderStates state)
        {
            int v;
            return states.TryGetValue(state, out v) ? v : 0;
        }

        /// <summary>Textures are held by the callers only; the renderer paints flat colours.</summary>
        public void SetTexture(int stage, BaseTexture texture) { }

        public void SetStreamSource(int streamNumber, VertexBuffer streamData, int offsetInBytes, int stride)
        {
            stream = streamData; streamOffset = offsetInBytes; streamStride = stride;
        }

        /// <summary>Draws from the stream source set with SetStreamSource, in the current VertexFormat.</summary>
        public void DrawPrimitives(PrimitiveType primitiveType, int startVertex, int primitiveCount)
        {
            if (stream == null) return;
            var reader = new VertexReader(stream.Data, VertexFormat, streamStride, streamOffset);
            int n = Math.Min(reader.Count - startVertex, VertexCount(primitiveType, primitiveCount));
            if (n <= 0) return;
            var idx = new int[n];
            for (int i = 0; i < n; i++) idx[i] = startVertex + i;
            Draw(primitiveType, reader, idx, primitiveCount);
        }

        static int VertexCount(PrimitiveType t, int count)
        {
            switch (t)
            {
                case PrimitiveType.LineList: return count * 2;
                case PrimitiveType.LineStrip: return count + 1;
                case PrimitiveType.TriangleList: return count * 3;
                case PrimitiveType.TriangleStrip:
                case PrimitiveType.TriangleFan: return count + 2;
                default: return count;
            }
        }

        /// <summary>Draws indexed triangles (the faces of a mesh); indices holds three entries a face.</summary>
        internal void DrawIndexedTriangles(byte[] vertexData, VertexFormats format, int[] indices, int first, int count)
        {
            var reader = new VertexReader(vertexData, format, 0, 0);
            var idx = new int[count * 3];
            Array.Copy(indices, first * 3, idx, 0, count * 3);
            Draw(PrimitiveType.TriangleList, reader, idx, count);
        }

        void Draw(PrimitiveType type, VertexReader reader, int[] idx, int primitiveCount)
        {
            Matrix wvp = Matrix.Multiply(Matrix.Multiply(world, view), projection);
            Viewport vp = Viewport;
            int n = idx.Length;
            var screen = new PointF[n];
            var depth = new float[n];
            var visible = new bool[n];
            var colour = new ColorValue[n];
            for (int i = 0; i < n; i++)
            {
                Vector3 p = reader.Position(idx[i]);
                float x = p.X * wvp.M11 + p.Y * wvp.M21 + p.Z * wvp.M31 + wvp.M41;
                float y = p.X * wvp.M12 + p.Y * wvp.M22 + p.Z * wvp.M32 + wvp.M42;
                float z = p.X * wvp.M13 + p.Y * wvp.M23 + p.Z * wvp.M33 + wvp.M43;
                float w = p.X * wvp.M14 + p.Y * wvp.M24 + p.Z * wvp.M34 + wvp.M44;
                // A vertex outside the depth range (or far off the screen, which GDI+ cannot take) hides its primitive.
                visible[i] = w > 1e-6f && z >= 0 && z <= w;
                if (visible[i])
                {
                    screen[i] = new PointF(vp.X + (1 + x / w) * vp.Width / 2, vp.Y + (1 - y / w) * vp.Height / 2);
                    depth[i] = vp.MinZ + z / w * (vp.MaxZ - vp.MinZ);
                    visible[i] = Math.Abs(screen[i].X) < 1e6f && Math.Abs(screen[i].Y) < 1e6f;
                }
                colour[i] = Shade(reader, idx[i], p);
            }

            var clip = new Rectangle(vp.X, vp.Y, vp.Width, vp.Height);
            bool blend = GetRenderStateInt32(RenderStates.AlphaBlendEnable) != 0;
            var fill = (FillMode)GetRenderStateInt32(RenderStates.FillMode);
            var cull = (Cull)GetRenderStateInt32(RenderStates.CullMode);

            switch (type)
            {
                case PrimitiveType.LineList:
                case PrimitiveType.LineStrip:
                    for (int k = 0; k < primitiveCount; k++)
                    {
                        int a = type == PrimitiveType.LineList ? 2 * k : k, b = a + 1;
                        if (b >= n || !visible[a] || !visible[b]) continue;
                        pending.Add(new Item(new[] { screen[a], screen[b] }, (depth[a] + depth[b]) / 2, Average(blend, colour[a], colour[b]), false, clip));
                    }
                    break;
                case PrimitiveType.TriangleList:
                case PrimitiveType.TriangleStrip:
                case PrimitiveType.TriangleFan:
                    for (int k = 0; k < primitiveCount; k++)
                    {
                        int a, b, c;
                        if (type == PrimitiveType.TriangleList) { a = 3 * k; b = a + 1; c = a + 2; }
                        else if (type == PrimitiveType.TriangleFan) { a = 0; b = k + 1; c = k + 2; }
                        else if (k % 2 == 0) { a = k; b = k + 1; c = k + 2; }
                        else { a = k + 1; b = k; c = k + 2; }
                        if (c >= n || !visible[a] || !visible[b] || !visible[c]) continue;
                        PointF pa = screen[a], pb = screen[b], pc = screen[c];
                        // Screen y grows downwards, so a positive cross product is a clockwise triangle.
                        float cross = (pb.X - pa.X) * (pc.Y - pa.Y) - (pb.Y - pa.Y) * (pc.X - pa.X);
                        if (cull == Cull.CounterClockwise && cross < 0) continue;
                        if (cull == Cull.Clockwise && cross > 0) continue;
                        pending.Add(new Item(new[] { pa, pb, pc }, (depth[a] + depth[b] + depth[c]) / 3,
                            Average(blend, colour[a], colour[b], colour[c]), fill == FillMode.Solid, clip));
                    }
                    break;
            }
        }

        /// <summary>The fixed-pipeline colour of a vertex: emissive + ambient + diffuse of each enabled light.</summary>
        ColorValue Shade(VertexReader reader, int i, Vector3 p)
        {
            Material m = Material;
            if (GetRenderStateInt32(RenderStates.Lighting) == 0)
                return reader.HasDiffuse ? ColorValue.FromColor(Color.FromArgb(reader.Diffuse(i))) : new ColorValue(1, 1, 1, 1);

            Color g = Color.FromArgb(GetRenderStateInt32(RenderStates.Ambient));
            float r = m.EmissiveColor.Red + m.AmbientColor.Red * g.R / 255f;
            float gr = m.EmissiveColor.Green + m.AmbientColor.Green * g.G / 255f;
            float b = m.EmissiveColor.Blue + m.AmbientColor.Blue * g.B / 255f;
            Vector3 nrm = reader.HasNormal ? Vector3.Normalize(Vector3.TransformNormal(reader.Normal(i), world)) : new Vector3();
            Vector3 wp = Vector3.TransformCoordinate(p, world);
            for (int k = 0; k < Lights.Count; k++)
            {
                Light l = Lights[k];
                if (!l.Enabled) continue;
                r += m.AmbientColor.Red * l.AmbientColor.Red;
                gr += m.AmbientColor.Green * l.AmbientColor.Green;
                b += m.AmbientColor.Blue * l.AmbientColor.Blue;
                Vector3 toLight = l.Type == LightType.Directional ? -l.Direction : Vector3.Subtract(l.Position, wp);
                if (l.Type != LightType.Directional && l.Range > 0 && toLight.Length() > l.Range) continue;
                float d = Vector3.Dot(nrm, Vector3.Normalize(toLight));
                if (d <= 0) continue;
                r += m.DiffuseColor.Red * l.DiffuseColor.Red * d;
                gr += m.DiffuseColor.Green * l.DiffuseColor.Green * d;
                b += m.DiffuseColor.Blue * l.DiffuseColor.Blue * d;
            }
            return new ColorValue(r, gr, b, m.DiffuseColor.Alpha);
        }

        static Color Average(bool blend, params ColorValue[] c)
        {
            float r = 0, g = 0, b = 0, a = 0;
            foreach (ColorValue v in c) { r += v.Red; g += v.Green; b += v.Blue; a += v.Alpha; }
            int n = c.Length;
            return Color.FromArgb(blend ? ColorValue.ToByte(a / n) : 255, ColorValue.ToByte(r / n), ColorValue.ToByte(g / n), ColorValue.ToByte(b / n));
        }

        /// <summary>Text drawn by a Font: painted over the scene's geometry, in the order given.</summary>
        internal void AddText(string text, System.Drawing.Font font, PointF at, Color color)
        {
            texts.Add(new TextItem { Text = text, Font = font, At = at, Color = color, Clip = new Rectangle(Viewport.X, Viewport.Y, Viewport.Width, Viewport.Height) });
        }

        /// <summary>
        /// Fills the viewport's rectangle with the colour, opaque as on a display back buffer (the depth and
        /// stencil have nothing to clear).
        /// </summary>
        public void Clear(ClearFlags flags, Color color, float zdepth, int stencil)
        {
            Flush();
            if ((flags & ClearFlags.Target) == 0) return;
            Viewport vp = Viewport;
            using (Graphics g = Graphics.FromImage(backBuffer))
            using (var br = new SolidBrush(Color.FromArgb(255, color)))
                g.FillRectangle(br, vp.X, vp.Y, vp.Width, vp.Height);
        }

        public void BeginScene() { }
        public void EndScene() { Flush(); }

        /// <summary>Paints what was drawn, farthest first, then the text.</summary>
        void Flush()
        {
            if (pending.Count == 0 && texts.Count == 0) return;
            pending.Sort((x, y) => y.Depth.CompareTo(x.Depth));
            using (Graphics g = Graphics.FromImage(backBuffer))
            {
                g.SmoothingMode = GetRenderStateInt32(RenderStates.AntiAliasedLineEnable) != 0 ? SmoothingMode.AntiAlias : SmoothingMode.None;
                foreach (Item it in pending)
                {
                    g.SetClip(it.Clip);
                    if (it.Fill)
                        using (var br = new SolidBrush(it.Color)) g.FillPolygon(br, it.Points);
                    else if (it.Points.Length == 2)
                        using (var pen = new Pen(it.Color)) g.DrawLine(pen, it.Points[0], it.Points[1]);
                    else
                        using (var pen = new Pen(it.Color)) g.DrawPolygon(pen, it.Points);
                }
                g.SmoothingMode = SmoothingMode.None;
                foreach (TextItem t in texts)
                {
                    g.SetClip(t.Clip);
                    TextRenderer.DrawText(g, t.Text, t.Font, Point.Round(t.At), t.Color, TextFormatFlags.NoPadding);
                }
            }
            pending.Clear();
            texts.Clear();
        }

        /// <summary>Copies the back buffer onto the render window.</summary>
        public void Present()
        {
            Flush();
            if (target == null || target.IsDisposed || !target.IsHandleCreated) return;
            using (Graphics g = target.CreateGraphics())
                g.DrawImageUnscaled(backBuffer, 0, 0);
        }

        /// <summary>
        /// Sizes the back buffer to the parameters, or to the window's client area where they give 0; the
        /// window is the parameters' DeviceWindowHandle where set, else the one the device was made for.
        /// </summary>
        public void Reset(params PresentParameters[] presentationParameters)
        {
            PresentParameters pp = presentationParameters != null && presentationParameters.Length > 0 ? presentationParameters[0] : null;
            // The device window, where the parameters name one, is the window the device renders into from now on.
            Control window = pp != null && pp.DeviceWindowHandle != IntPtr.Zero ? Control.FromHandle(pp.DeviceWindowHandle) : null;
            if (window != null) target = window;
            int w = pp != null && pp.BackBufferWidth > 0 ? pp.BackBufferWidth : target != null ? target.ClientSize.Width : 0;
            int h = pp != null && pp.BackBufferHeight > 0 ? pp.BackBufferHeight : target != null ? target.ClientSize.Height : 0;
            Bitmap old = backBuffer;
            backBuffer = new Bitmap(Math.Max(1, w), Math.Max(1, h));
            if (old != null) old.Dispose();
            viewportSet = false;
            pending.Clear();
            texts.Clear();
        }

        /// <summary>The GDI+ renderer is never lost, so this always succeeds.</summary>
        public void TestCooperativeLevel() { }

        public void EvictManagedResources() { }

        public void Dispose()
        {
            if (disposed) return;
            disposed = true;
            if (backBuffer != null) backBuffer.Dispose();
        }

        struct Item
        {
            public readonly PointF[] Points;
            public readonly float Depth;
            public readonly Color Color;
            public readonly bool Fill;
            public readonly Rectangle Clip;
            public Item(PointF[] points, float depth, Color color, bool fill, Rectangle clip)
            {
                Points = points; Depth = depth; Color = color; Fill = fill; Clip = clip;
            }
        }

        struct TextItem
        {
            public string Text;
            public System.Drawing.Font Font;
            public PointF At;
            public Color Color;
            public Rectangle Clip;
        }
    }

    /// <summary>The device's render states as properties.</summary>
    public class RenderStateManager
    {
        readonly Device device;
        internal RenderStateManager(Device device) { this.device = device; }

        public bool Lighting
        {
            get { return device.GetRenderStateInt32(RenderStates.Lighting) != 0; }
            set { device.SetRenderState(RenderStates.Lighting, value); }
        }
    }

    /// <summary>Reads positions, normals and colours out of vertex bytes laid out by a vertex format.</summary>
    internal sealed class VertexReader
    {
        readonly byte[] data;
        readonly int stride, offset, normalAt, diffuseAt;
        public readonly bool HasNormal, HasDiffuse;
        public readonly int Count;

        public VertexReader(byte[] data, VertexFormats format, int stride, int offset)
        {
            this.data = data;
            this.offset = offset;
            HasNormal = (format & VertexFormats.Normal) != 0;
            HasDiffuse = (format & VertexFormats.Diffuse) != 0;
            int size = 12;
            normalAt = size; if (HasNormal) size += 12;
            diffuseAt = size; if (HasDiffuse) size += 4;
            if ((format & VertexFormats.Specular) != 0) size += 4;
            size += ((int)format >> 8 & 0xF) * 8;
            this.stride = stride > 0 ? stride : size;
            Count = (data.Length - offset) / this.stride;
        }

        public static int SizeOf(VertexFormats format) { return new VertexReader(new byte[0], format, 0, 0).stride; }

        Vector3 Read(int at)
        {
            return new Vector3(BitConverter.ToSingle(data, at), BitConverter.ToSingle(data, at + 4), BitConverter.ToSingle(data, at + 8));
        }

        public Vector3 Position(int i) { return Read(offset + i * stride); }
        public Vector3 Normal(int i) { return Read(offset + i * stride + normalAt); }
        public int Diffuse(int i) { return BitConverter.ToInt32(data, offset + i * stride + diffuseAt); }
    }
}
