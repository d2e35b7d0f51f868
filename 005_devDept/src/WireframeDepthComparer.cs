using System.Drawing;
using devDept.Geometry;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;

/// <summary>
/// Compares entities by their display colors and depth.
/// </summary>
/// <remarks>
/// For internal use only.
/// </remarks>
internal sealed class WireframeDepthComparer : TransparencyDepthComparer
{

	public WireframeDepthComparer(Point3D eyeVector, LayerKeyedCollection myLayers, MaterialKeyedCollection myMaterials)
		: base(eyeVector, myLayers, myMaterials) { }

	/// <summary>
	/// Both colors are resolved from layers and materials on every call, so a sort repeats this
	/// work per pair.
	/// </summary>
	public override int Compare(Entity a, Entity b)
	{
		Color entityColorA = ViewportLayout.GetEntityColorWithMaterials(a, null, layers, materials);
		Color entityColorB = ViewportLayout.GetEntityColorWithMaterials(b, null, layers, materials);

		// Alpha of the resolved colors decides first; depth only breaks ties.
		return CompareAlphaThenDepth(a, b, entityColorA, entityColorB);
	}

}
