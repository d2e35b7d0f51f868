// Stand-in for Managed DirectX's Direct3D enumerations (Microsoft.DirectX.Direct3D), the members the program
// names, with Direct3D 9's values.
using System;

namespace Microsoft.DirectX.Direct3D
{
    public enum TransformType { View = 2, Projection = 3, World = 256 }

    public enum RenderStates
    {
        ZEnable = 7, FillMode = 8, ShadeMode = 9, SourceBlend = 19, DestinationBlend = 20, CullMode = 22,
        AlphaBlendEnable = 27, SpecularEnable = 29, Clipping = 136, Lighting = 137, Ambient = 139,
        AntiAliasedLineEnable = 176
    }

    public enum FillMode { Point = 1, WireFrame = 2, Solid = 3 }
    public enum ShadeMode { Flat = 1, Gouraud = 2 }
    public enum Cull { None = 1, Clockwise = 2, CounterClockwise = 3 }
    public enum Blend { Zero = 1, One = 2, SourceAlpha = 5, InvSourceAlpha = 6 }

    [Flags]
    public enum ClearFlags { Target = 1, ZBuffer = 2, Stencil = 4 }

    public enum PrimitiveType { PointList = 1, LineList = 2, LineStrip = 3, TriangleList = 4, TriangleStrip = 5, TriangleFan = 6 }

    /// <summary>Flexible vertex format bits: the layout of one vertex.</summary>
    [Flags]
    public enum VertexFormats { None = 0, Position = 0x002, Normal = 0x010, Diffuse = 0x040, Specular = 0x080, Texture1 = 0x100 }

    [Flags]
    public enum Usage { None = 0, WriteOnly = 8, Dynamic = 0x200 }
    public enum Pool { Default = 0, Managed = 1, SystemMemory = 2 }

    [Flags]
    public enum LockFlags { None = 0, ReadOnly = 0x10, NoOverwrite = 0x1000, Discard = 0x2000 }

    public enum LightType { Point = 1, Spot = 2, Directional = 3 }
    public enum DeviceType { Hardware = 1, Reference = 2, Software = 3 }

    [Flags]
    public enum CreateFlags { SoftwareVertexProcessing = 0x20, HardwareVertexProcessing = 0x40, MixedVertexProcessing = 0x80 }

    public enum SwapEffect { Discard = 1, Flip = 2, Copy = 3 }
    public enum DepthFormat { Unknown = 0, D16 = 80, D24S8 = 75 }
}
