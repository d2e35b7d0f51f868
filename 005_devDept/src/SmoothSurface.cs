/*
 * A smooth-nature mesh entity whose geometry goes into an indexed-triangle vertex buffer.
 * CompileVbo passes the indices, vertices and normals to the render context in VBOParams, with
 * DrawVbo as the callback. DrawVbo then draws those parameters as indexed triangles.
 */
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Graphics;

internal sealed class SmoothSurface : MeshEntityBase {
	public SmoothSurface(string name, double first, double second, Vector3D direction, MeshEntityBase.SurfaceData data) : base(name, Mesh.natureType.Smooth, first, second, direction, data) {
	}

	/// <summary>
	/// The compiled draw data is rendered as points.
	/// </summary>
	protected override void RenderSurface(DrawParams data) {
		data.RenderContext.Draw(drawData, primitiveType.Points);
	}

	internal void CompileVbo(CompileParams data, int[] indices, float[] vertices, float[] normals) {
		RenderContextBase context = data.RenderContext;
		EntityGraphicsData graphicsData = drawData;
		DrawEntityCallBack callback = new DrawEntityCallBack(DrawVbo);
		VBOParams parameters = new VBOParams();
		parameters.indices = indices;
		parameters.vertices = vertices;
		parameters.normals = normals;
		parameters.primitiveMode = primitiveType.Triangles;
		context.CompileVBO(graphicsData, callback, parameters, false);
	}

	internal void DrawVbo(RenderContextBase context, object data) {
		context.DrawIndexedTriangles((VBOParams)data);
	}

	/// <summary>
	/// When sharedSource is set, base disposal is skipped and the draw data is left alone.
	/// </summary>
	public override void Dispose() {
		if (sharedSource != null) {
			return;
		}
		base.Dispose();
	}

	public bool NeedsCompile() {
		return drawData.NeedToCompile();
	}
}
