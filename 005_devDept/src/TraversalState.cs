/*
 * Carries the output builder, layer and material collections, a default material, scale and offset
 * through a traversal, alongside the current rendering attributes. ResolveMaterial and
 * ResolveColor both prefer the material named in those attributes and fall back to the default
 * material or the attribute color.
 */
using System;
using System.Text;
using devDept.Eyeshot;
using Geometry = devDept.Geometry;
using Graphics = devDept.Graphics;

internal sealed class TraversalState : TraversalParams {
    public StringBuilder Output;

    public LayerKeyedCollection Layers;

    public MaterialKeyedCollection Materials;

    internal ViewportLayout.GfxAttributesRendered GfxAttributes = new ViewportLayout.GfxAttributesRendered();

    private Graphics.Material defaultMaterial;

    public double Scale;

    public double Offset;

    public TraversalState(System.Text.StringBuilder bf, Geometry.Transformation tr,
              LayerKeyedCollection lk, MaterialKeyedCollection mk, Graphics.Material ml, double a, double b, BlockKeyedCollection bk)
        : base(tr, bk) {

        Output = bf;
        Layers = lk;
        Materials = mk;
        defaultMaterial = ml;
        Scale = a;
        Offset = b;
    }

    public Graphics.Material ResolveMaterial() {
        if (!String.IsNullOrEmpty(GfxAttributes.MaterialName))
            return Materials[GfxAttributes.MaterialName];

        return defaultMaterial;
    }

    public System.Drawing.Color ResolveColor() {
        if (!String.IsNullOrEmpty(GfxAttributes.MaterialName))
            return Materials[GfxAttributes.MaterialName].Diffuse;

        return GfxAttributes.Color;
    }
} // TraversalState
