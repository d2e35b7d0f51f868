// Stand-in for Managed DirectX's Direct3D value types and small classes (ColorValue, Material, Light,
// PresentParameters, CustomVertex, Texture, the device exceptions).
using System;
using System.Drawing;
using System.Runtime.InteropServices;

namespace Microsoft.DirectX.Direct3D
{
    /// <summary>A colour as four floats, 0 to 1.</summary>
    [StructLayout(LayoutKind.Sequential)]
    public struct ColorValue
    {
        public float Red, Green, Blue, Alpha;

        public ColorValue(float r, float g, float b, float a) { Red = r; Green = g; Blue = b; Alpha = a; }

        public static ColorValue FromColor(Color color)
        {
            return new ColorValue(color.R / 255f, color.G / 255f, color.B / 255f, color.A / 255f);
        }

        public Color ToColor()
        {
            return Color.FromArgb(ToByte(Alpha), ToByte(Red), ToByte(Green), ToByte(Blue));
        }

        internal static int ToByte(float f) { return f <= 0 ? 0 : f >= 1 ? 255 : (int)(f * 255 + 0.5f); }
    }

    [StructLayout(LayoutKind.Sequential)]
    public struct Material
    {
        public ColorValue DiffuseColor;
        public ColorValue AmbientColor;
        public ColorValue SpecularColor;
        public ColorValue EmissiveColor;
        public float SpecularSharpness;
    }

    /// <summary>One of the device's lights; changes take effect on the next draw.</summary>
    public class Light
    {
        public LightType Type = LightType.Directional;
        public ColorValue DiffuseColor;
        public ColorValue AmbientColor;
        public ColorValue SpecularColor;
        public Vector3 Direction;
        public Vector3 Position;
        public float Range;
        public bool Enabled;
        /// <summary>Sends the changes to the device; here they already take effect on the next draw.</summary>
        public void Update() { }
    }

    public class LightsCollection
    {
        readonly Light[] lights;
        internal LightsCollection(int count)
        {
            lights = new Light[count];
            for (int i = 0; i < count; i++) lights[i] = new Light();
        }
        public Light this[int index] { get { return lights[index]; } }
        internal int Count { get { return lights.Length; } }
    }

    public class PresentParameters
    {
        public bool Windowed = true;
        public SwapEffect SwapEffect = SwapEffect.Discard;
        public int BackBufferWidth;
        public int BackBufferHeight;
        public IntPtr DeviceWindowHandle;
        public bool EnableAutoDepthStencil;
        public DepthFormat AutoDepthStencilFormat;
    }

    public sealed class CustomVertex
    {
        CustomVertex() { }

        [StructLayout(LayoutKind.Sequential)]
        public struct PositionNormal
        {
            public float X, Y, Z;
            public float Nx, Ny, Nz;
            public const VertexFormats Format = VertexFormats.Position | VertexFormats.Normal;

            public PositionNormal(Vector3 pos, Vector3 nor) { X = pos.X; Y = pos.Y; Z = pos.Z; Nx = nor.X; Ny = nor.Y; Nz = nor.Z; }
        }
    }

    /// <summary>A texture. The renderer draws flat colours, so a texture is held but not painted.</summary>
    public class BaseTexture : IDisposable
    {
        public void Dispose() { }
    }

    public class Texture : BaseTexture
    {
    }

    public class GraphicsException : Exception
    {
        public GraphicsException(string message) : base(message) { }
    }

    public class DeviceLostException : GraphicsException
    {
        public DeviceLostException() : base("The device has been lost.") { }
    }

    public class DeviceNotResetException : GraphicsException
    {
        public DeviceNotResetException() : base("The device has been lost but can be reset.") { }
    }
}
