/*
 * Splits a triangle mesh at a plane, tests whether the mesh is planar, and compiles and draws it
 * for each display mode, including selection highlights and texture mapping. SplitEdgeAtPlane
 * works on adjacency lists where each SharedEdge sits in the list of its lower vertex index, with
 * V2 the higher index and Mum/Dad the two adjacent triangles (Dad -1 on a border); it calls
 * SplitTriangleAlongEdge for each side. Compile fills drawData through DrawEntity, drawEdgesData
 * through CompileEdges, drawSelectedData for colored and rich natures, and one buffer per face.
 * The Draw, Render, DrawFlat and DrawHiddenLines paths replay those buffers. Most wrap the draw in
 * matching SetColorMaterialMode/ResetColorMaterialMode calls, so the render context's color
 * material state is left as it was found. ApplyTextureMapping turns the triangles into rich ones
 * and fills _texCoords.
 */
using System;
using System.Collections.Generic;
using System.Drawing;

using devDept.Geometry;
using devDept.Graphics;
using System.Linq;

namespace devDept.Eyeshot.Entities
{
    public partial class Mesh : Entity, IFace, IFaceSelectable, IFaceHost // IFaceSelectable is necessary for face selection.
    {
        #region SplitEdgeAtPlane
        /// <summary>
        /// Splits currEdge (from vertIndex to currEdge.V2) where it crosses currPlane. The returned
        /// count is 0 when there is no crossing, 2 on a border edge (one new triangle plus the
        /// point) and 3 on an interior edge (two new triangles plus the point). All lists are
        /// edited in place, and vertices, verticesLinkedEdges and triangles each grow together.
        /// </summary>
        static int SplitEdgeAtPlane(natureType natureType, Plane currPlane, int vertIndex, SharedEdge currEdge, 
            List<LinkedList<SharedEdge>> verticesLinkedEdges, List<Point3D> vertices, List<IndexTriangle> triangles, List<Vector3D> normals)
        {
            Segment3D seg = new Segment3D(vertices[vertIndex], vertices[currEdge.V2]);

            int createdPoints = 0;
            Point3D p;
            if (!seg.IntersectWith(currPlane, out p))
                return createdPoints;

            // The new vertex takes the next free index, so pos is larger than both edge ends. That
            // keeps the lower-index storage rule true for every edge that gets added below.
            int pos = vertices.Count;
            vertices.Add(p);

            // The adjacency list for the new vertex starts empty. Edges that reach it are stored
            // under their lower ends.
            verticesLinkedEdges.Add(new LinkedList<SharedEdge>());

            // For plain natures normals stay one per triangle, and SplitTriangleAlongEdge clones
            // the triangle's normal. For smooth natures one interpolated normal is added here and
            // shared by both halves of both triangles.
            int normalIndex = -1;
            if (natureType != natureType.Plain && natureType != natureType.ColorPlain && natureType != natureType.MulticolorPlain && natureType != natureType.RichPlain)
            {
                // only with smooth normals the normal is interpolated, otherwise a normal is added for each split triangle
                int thirdVertex;
                int auxNormal;
                // Gets the normal indices at vertIndex and at currEdge.V2 in the Mum triangle, so
                // the new normal is interpolated between the edge's two end normals at the
                // intersection point.
                GetEdgeNormalIndices(vertIndex, currEdge.V2, (SmoothTriangle)triangles[currEdge.Mum], out thirdVertex, out auxNormal);
                normalIndex = normals.Count;
                normals.Add(Utility.NormalInterpolation(vertices[vertIndex], normals[thirdVertex], vertices[currEdge.V2], normals[auxNormal], vertices[pos]));
            }

            // This edge runs from currEdge.V2 to the new vertex. Because pos > currEdge.V2 it is
            // stored under currEdge.V2, and its Mum/Dad are the cloned halves returned below.
            SharedEdge newEdge = new SharedEdge();
            newEdge.V2 = pos;
            newEdge.Mum = SplitTriangleAlongEdge(vertIndex, currEdge.V2, pos, currEdge.Mum, verticesLinkedEdges, triangles, normals, normalIndex);
            ++createdPoints;

            if (currEdge.Dad != -1)
            {
                newEdge.Dad = SplitTriangleAlongEdge(vertIndex, currEdge.V2, pos, currEdge.Dad, verticesLinkedEdges, triangles, normals, normalIndex);
                ++createdPoints;
            }

            // The original edge record is reused for the half from vertIndex to pos. Its Mum/Dad
            // still name the original triangles, which keep the vertIndex side after the split.
            verticesLinkedEdges[currEdge.V2].AddLast(newEdge);

            // updates currEdge
            currEdge.V2 = pos;

            ++createdPoints;

            return createdPoints;
        }


        /// <summary>
        /// Splits triangle iTriangle, which has the edge iSource–iTarget, at insertedId. The
        /// original keeps the iSource side as (iSource, insertedId, third) and the clone appended
        /// at the returned index gets (insertedId, iTarget, third). Example: triangle 5 = (2,7,4)
        /// split at new vertex 10 becomes (2,10,4), and the new triangle 12 = (10,7,4).
        /// </summary>
        static int SplitTriangleAlongEdge(int iSource, int iTarget, int insertedId, int iTriangle,
            List<LinkedList<SharedEdge>> verticesLinkedEdges, List<IndexTriangle> triangles, List<Vector3D> normals, int normalIndex)
        {
            IndexTriangle movingTriangle = triangles[iTriangle];
            // The clone is taken before the original is edited, so both start from the same vertex
            // and normal indices.
            IndexTriangle clonedTri = (IndexTriangle)movingTriangle.Clone();

            int thirdVer = movingTriangle.GetThirdVertex(iSource, iTarget);
            movingTriangle.ReplaceVertexIndex(iTarget, insertedId);

            //split triangle
            int pos = triangles.Count;
            clonedTri.ReplaceVertexIndex(iSource, insertedId);
            triangles.Add(clonedTri);
            // A normalIndex of -1 means per-triangle normals. Appending a copy of the original's
            // normal keeps normals indexed like triangles, with the clone at pos getting its
            // parent's normal.
            if (normalIndex == -1)
            {
                normals.Add((Vector3D)normals[iTriangle].Clone());
            }
            else 
            {
                // Both halves take the shared interpolated normal at the inserted vertex. Their
                // other normal indices are kept from the original.
                SetVertexNormalIndex(insertedId, normalIndex, (SmoothTriangle)movingTriangle);
                SetVertexNormalIndex(insertedId, normalIndex, (SmoothTriangle)clonedTri);
            }

            //updates verticesLinkedEdges entries
            int minV;
            int maxV;
            // The edge iTarget–third now borders the clone instead of the original. It is looked
            // up by (min, max) because edges are stored under their lower index.
            Utility.GetMinMax(iTarget, thirdVer, out minV, out maxV);

            SharedEdge edge = Utility.GetEdge(minV, maxV, verticesLinkedEdges);
            ReplaceNeighborTriangle(edge, iTriangle, pos);
      
            // This adds the internal edge between thirdVer and insertedId that now separates the two
            // halves. Its Mum is the original triangle and its Dad is the clone.
            SharedEdge newEdge = new SharedEdge();
            newEdge.V2 = insertedId;
            newEdge.Mum = iTriangle;
            newEdge.Dad = pos;
            // insertedId is the newest vertex index, so it is larger than thirdVer and the edge
            // belongs in thirdVer's list.
            verticesLinkedEdges[thirdVer].AddLast(newEdge);

            return pos;
        }

        /// <summary>
        /// Sets the normal index at the corner holding vertIndex. When vertIndex is neither V1 nor
        /// V2 the corner is taken to be V3 without checking.
        /// </summary>
        static void SetVertexNormalIndex(int vertIndex, int normalIndex, SmoothTriangle tri)
        {
            if (tri.V1 == vertIndex)
            {
                tri.N1 = normalIndex;
            }
            else if (tri.V2 == vertIndex)
            {
                tri.N2 = normalIndex;
            }
            else
            {
                tri.N3 = normalIndex;
            }
        }

        /// <summary>
        /// Returns in vertex the normal index at corner va and in auxVertex the one at corner vb.
        /// Both are taken to be corners of smoothTri, and unmatched cases fall to the remaining
        /// corner. Example: V1 == va and V3 == vb gives vertex = N1 and auxVertex = N3.
        /// </summary>
        static void GetEdgeNormalIndices(int va, int vb, SmoothTriangle smoothTri, out int vertex, out int auxVertex)
        {
            if (smoothTri.V1 == va)
            {
                vertex = smoothTri.N1;
                if (smoothTri.V2 == vb)
                {
                    auxVertex = smoothTri.N2;
                }
                else
                {
                    auxVertex = smoothTri.N3;
                }
            }
            else if (smoothTri.V2 == va)
            {
                vertex = smoothTri.N2;
                if (smoothTri.V1 == vb)
                {
                    auxVertex = smoothTri.N1;
                }
                else
                {
                    auxVertex = smoothTri.N3;
                }
            }
            else
            {
                vertex = smoothTri.N3;
                if (smoothTri.V1 == vb)
                {
                    auxVertex = smoothTri.N1;
                }
                else
                {
                    auxVertex = smoothTri.N2;
                }
            } 
        }

        /// <summary>
        /// If Mum is not oldTri, Dad is overwritten without checking that it equals oldTri.
        /// </summary>
        static void ReplaceNeighborTriangle(SharedEdge curr, int oldTri, int newTri)
        {
            if (curr.Mum == oldTri)
            {
                curr.Mum = newTri;
            }
            else
            {
                curr.Dad = newTri;
            }
        }

        #endregion

        #region TryGetPlanarPlane
        /// <summary>
        /// Returns true when every triangle normal, after normalizing, equals the first one or is
        /// opposite to it within tolerance. Opposite orientation still counts as the same plane.
        /// The plane passes through Vertices[0] and uses the first triangle's normal.
        /// </summary>
        internal bool TryGetPlanarPlane(double tolerance, out Plane resultingPlane)
        {
            Vector3D n0 = null;
            resultingPlane = null;
            for (int i = 0; i < _triangles.Length; i++)
            {
                Triangle tri = new Triangle(Vertices[_triangles[i].V1], Vertices[_triangles[i].V2], Vertices[_triangles[i].V3]);
                // Regen computes the triangle's normal, which is then normalized in place so the
                // tolerance compare works on unit vectors.
                tri.Regen(tolerance);
                tri.Normal.Normalize();

                if (n0 == null)
                    n0 = tri.Normal;
                else if (!Point3D.AreEqual(n0, tri.Normal, tolerance) && !Vector3D.AreOpposite(n0, tri.Normal, tolerance))
                    return false;
            }

            resultingPlane = new Plane(Vertices[0], n0);

            return true;
        }
        #endregion

        #region InitGraphicsData
        /// <summary>
        /// Ties the edge and selection buffers to this entity alongside the base buffers, so they
        /// can be compiled and disposed with it.
        /// </summary>
        protected override void InitGraphicsData()
        {
            base.InitGraphicsData();

            // edges
            drawEdgesData.SetParent(this);

            // selection data
            drawSelectedData.SetParent(this);
        }
        #endregion

        #region Compile

        /// <summary>
        /// Rebuilds every GPU buffer this mesh draws from and then clears the regen flag.
        /// </summary>
        public override void Compile(CompileParams data)
        {
            data.RenderContext.Compile(drawData, DrawEntity);

            // must be done after normals' update
            CompileEdges(0, data);

            // Only colored and rich natures need the separate colorless selection buffer. Plain
            // and Smooth draw their selection from drawData.
            switch (_meshNature)
            {
                case natureType.ColorPlain:
                case natureType.MulticolorPlain:
                case natureType.RichPlain:
                case natureType.ColorSmooth:
                case natureType.MulticolorSmooth:
                case natureType.RichSmooth:
                    CompileSelected(data);
                    break;
            }

            // Each face gets its own buffer so a selected face can be drawn by itself over the
            // body in DrawSelectionHighlight.
            if (Faces != null)
            {
                for (int j = 0; j < Faces.Count; j++)
                    CompileSelectedFace(data.RenderContext, Faces[j]);
            }

            RegenMode = regenType.NotNeeded;
        }

        internal void DrawSolid(DrawParams data)
        {
            data.RenderContext.Draw(drawData, primitiveType.TriangleArray);
        }

        /// <summary>
        /// Compiles drawData as rich smooth triangles tinted by one RGBA color. The four floats are
        /// passed as an array and unpacked in DrawRichSmoothWithParams in the same order.
        /// </summary>
        internal void CompileWithColorParams(CompileParams data, float red, float green, float blue, float alpha)
        {
            data.RenderContext.Compile(drawData, DrawRichSmoothWithParams, new float[] { red, green, blue, alpha });
        }

        internal void DrawRichSmoothWithParams(RenderContextBase context, object myParams)
        {
            float red = ((float[])myParams)[0];
            float green = ((float[])myParams)[1];
            float blue = ((float[])myParams)[2];
            float alpha = ((float[])myParams)[3];

            context.DrawRichSmoothTriangles(_triangles, PointArray, red, green, blue, alpha);
        }

        internal void DrawFaceNormals(DrawParams data, double normalLength)
        {
            data.RenderContext.DrawSurfaceNormals(PointArray, normalLength);
        }

        /// <summary>
        /// Picks the render-context call that matches _meshNature. The multicolor variants get an
        /// alpha of 255, and only the rich variants pass _texCoords. A nature not listed leaves the
        /// buffer without any draw call.
        /// </summary>
        protected virtual void DrawEntity(RenderContextBase context, object myParams)
        {
            switch (_meshNature)
            {
                case natureType.Plain:
                    {
                        context.DrawPlainTriangles(_triangles, PointArray, _normals);
                    }
                    break;
                case natureType.Smooth:
                    {
                        context.DrawSmoothTriangles(_triangles, PointArray, _normals);
                    }
                    break;
                case natureType.ColorPlain:
                    {
                        context.DrawColorPlainTriangles(_triangles, PointArray, _normals);
                    }
                    break;
                case natureType.ColorSmooth:
                    {
                        context.DrawColorSmoothTriangles(_triangles, PointArray, _normals);
                    }
                    break;
                case natureType.MulticolorPlain:
                    {
                        context.DrawMulticolorPlainTriangles(_triangles, PointArray, _normals, 255);
                    }
                    break;
                case natureType.MulticolorSmooth:
                    {
                        context.DrawMulticolorSmoothTriangles(_triangles, PointArray, _normals, 255);
                    }
                    break;
                case natureType.RichPlain:
                    {
                        context.DrawRichPlainTriangles(_triangles, PointArray, _normals, _texCoords);
                    }
                    break;
                case natureType.RichSmooth:
                    {
                        context.DrawRichSmoothTriangles(_triangles, PointArray, _normals, _texCoords);
                    }
                    break;
            }
        }

        /// <summary>
        /// An ampFactor of 0 compiles plain edge lines and any other value compiles edges displaced
        /// by that factor. With no edge style or no edges, _edges is cleared and the buffer is
        /// disposed, so DrawEdges then finds it invalid and skips it.
        /// </summary>
        protected internal void CompileEdges(double ampFactor, CompileParams data)
        {
            if (_edgeStyle == edgeStyleType.None || _edges == null)
            {
                _edges = null;
                drawEdgesData.Dispose();
            }
            else
            {
                if (ampFactor == 0)
                {
                    data.RenderContext.Compile(drawEdgesData, DrawEdgeLines, new CompileEdgesParams() { ampFactor = ampFactor, edges = _edges });
                }
                else
                {
                    data.RenderContext.Compile(drawEdgesData, DrawDisplacedEdges, new CompileEdgesParams() { ampFactor = ampFactor, edges = _edges });
                }
            }
        }

        void DrawDisplacedEdges(RenderContextBase context, object myParams)
        {
            CompileEdgesParams typedParams = (CompileEdgesParams)myParams;

            // An empty edge array is skipped here but still passed through in DrawEdgeLines.
            if (typedParams.edges.Length != 0)
                context.DrawIndexLinesWithDisplacement((IList<IndexLine>)typedParams.edges, PointArray, typedParams.ampFactor, false);
        }

        void DrawEdgeLines(RenderContextBase context, object myParams)
        {
            CompileEdgesParams typedParams = (CompileEdgesParams)myParams;

            context.DrawIndexLines((IList<IndexLine>)typedParams.edges, PointArray);
        }

        /// <summary>
        /// No selection buffer is built under Direct3D. DrawBodyOrSelection and DrawByDisplayState
        /// use drawData in that case instead.
        /// </summary>
        protected virtual void CompileSelected(CompileParams data)
        {
            if (data.RenderContext.IsDirect3D)
                return;

            data.RenderContext.Compile(drawSelectedData, DrawSelectionTriangles);
        }

        /// <summary>
        /// Uses the same triangle calls as the Plain and Smooth natures, with no per-vertex colors
        /// or texture coordinates. Colored plain natures go through a variant that also skips
        /// colors.
        /// </summary>
        void DrawSelectionTriangles(RenderContextBase context, object myParams)
        {
            switch (_meshNature)
            {
                case natureType.ColorPlain:
                case natureType.MulticolorPlain:
                case natureType.RichPlain:
                    {
                        context.DrawPlainTrianglesNoColors(_triangles, PointArray, _normals);
                    }
                    break;
                default:
                    {
                        context.DrawSmoothTriangles(_triangles, PointArray, _normals);
                    }
                    break;
            }
        }

        #endregion // Compile

        #region Draw
        /// <summary>
        /// While face selection is active the body is drawn by DrawSelectionHighlight. Otherwise
        /// drawData is replayed with color material enabled for colored natures.
        /// </summary>
        protected internal override void Draw(DrawParams data)
        {
            SetColorMaterialMode(data);

            if (IsFaceSelectionActive(data, SelectionMode))
            {
                DrawSelectionHighlight(data, this, Faces, GetSubItemSelections(), DrawByDisplayState);
            }
            else
            {
                data.RenderContext.Draw(drawData, primitiveType.TriangleArray);
            }

            ResetColorMaterialMode(data);
        }

        /// <summary>
        /// Turns color material off again, only for the four colored natures SetColorMaterialMode
        /// turns on. Rich and plain natures never touch it.
        /// </summary>
        void ResetColorMaterialMode(DrawParams data)
        {
            switch (_meshNature)
            {
                case natureType.MulticolorPlain:
                case natureType.ColorPlain:
                case natureType.MulticolorSmooth:
                case natureType.ColorSmooth:
                    {
                        data.RenderContext.ColorMaterialMode = colorMaterialType.None;
                    }
                    break;
            }
        }

        void SetColorMaterialMode(DrawParams data)
        {
            switch (_meshNature)
            {
                case natureType.MulticolorPlain:
                case natureType.ColorPlain:
                case natureType.MulticolorSmooth:
                case natureType.ColorSmooth:
                    {
                        data.RenderContext.ColorMaterialMode = colorMaterialType.AmbientAndDiffuse;
                    }
                    break;
            }
        }

        /// <summary>
        /// Under Direct3D drawData is always used because CompileSelected builds nothing there.
        /// Otherwise every nature except Plain and Smooth draws the colorless selection buffer.
        /// </summary>
        void DrawBodyOrSelection(DrawParams data)
        {
            if (data.direct3D)
            {
                data.RenderContext.Draw(drawData, primitiveType.TriangleArray);
                return;
            }

            if (_meshNature == natureType.Plain || _meshNature == natureType.Smooth)
                data.RenderContext.Draw(drawData, primitiveType.TriangleArray);
            else
                data.RenderContext.Draw(drawSelectedData, primitiveType.TriangleArray);
        }

        /// <summary>
        /// Changes the shader parameters only for the base.SetShader call and restores them
        /// afterwards. Colored natures that are not gray or selected get Configurable multicolor,
        /// normals on and no 2D texture. A selected entity gets texture off and the Selected flag.
        /// </summary>
        protected internal override void SetShader(DrawParams data)
        {
            if (data.RenderContext.Shaders == null)
                return;

            bool changeShader = false;

            ShaderParameters sp = data.ShaderParams;
            bool tex2DTemp = false;
            // Captured here as well, so the restore below writes back the original value even when
            // only the selection branch changed anything.
            bool withNormalsTemp = sp.withNormals;

            if (!data.ForceGray && !data.Selected)
            {
                switch (_meshNature)
                {
                    case natureType.MulticolorPlain:
                    case natureType.ColorPlain:
                    case natureType.MulticolorSmooth:
                    case natureType.ColorSmooth:
                        {
                            tex2DTemp = sp.Texture2D;
                            withNormalsTemp = sp.withNormals;

                            sp.Texture2D = false;
                            sp.MulticolorMode = multiColorType.Configurable;
                            sp.withNormals = true;
                            changeShader = true;
                        }
                        break;
                }
            }

            bool selectedTemp = sp.Selected;
            if (data.Selected)
            {
                tex2DTemp = sp.Texture2D;
                sp.Texture2D = false;

                sp.Selected = true;

                changeShader = true;
            }
            base.SetShader(data);

            if (changeShader)
            {
                // MulticolorMode is reset to Default rather than to a saved value. When only the
                // selection branch ran, withNormalsTemp still holds the original withNormals value.
                sp.MulticolorMode = multiColorType.Default;
                sp.Texture2D = tex2DTemp;
                sp.Selected = selectedTemp;
                sp.withNormals = withNormalsTemp;
                // After the parameters are restored, the block reference transform is applied
                // again from the current shader parameters.
                data.RenderContext.SetBlockRefTransform(data.ShaderParams.BlockRefTansformMatrix);
            }
        }

        /// <summary>
        /// Same flow as Draw, but unselected multicolor meshes also reset the diffuse color after
        /// drawing.
        /// </summary>
        protected internal override void Render(RenderParams data)
        {
            SetColorMaterialMode(data);

            if (IsFaceSelectionActive(data, SelectionMode))
            {
                DrawSelectionHighlight(data, this, Faces, GetSubItemSelections(), DrawByDisplayState);
            }
            else
            {
                data.RenderContext.Draw(drawData, primitiveType.TriangleArray);
            }

            if (IsMulticolorNature() && !Selected)
                data.RenderContext.ResetColorDiffuse(); // necessary for materials reset in DirectX.

            ResetColorMaterialMode(data);
        }

        /// <summary>
        /// Colored meshes use their own hidden-line path so their vertex colors can still apply.
        /// Other natures use the base material pass.
        /// </summary>
        protected internal override void DrawHiddenLinesMaterial(RenderParams data)
        {
            if (IsMulticolorNature())
                DrawHiddenLines(data);
            else
                base.DrawHiddenLinesMaterial(data);
        }

        protected internal override void DrawHiddenLines(DrawParams data)
        {
            bool isColoredMesh = IsMulticolorNature();
            // Per-vertex colors are used only for colored, unselected meshes when the hidden-line
            // color method is not SingleColor. Only then is the shader set here and the diffuse
            // color reset at the end.
            bool selectiveColor = isColoredMesh && !data.Selected && data.Viewport.laf.HiddenLines.ColorMethod != hiddenLineColorMethodType.SingleColor;
            if (selectiveColor)
                SetShader(data);

            if (IsFaceSelectionActive(data, SelectionMode))
            {
                DrawSelectionHighlight(data, this, Faces, GetSubItemSelections(), DrawByDisplayState);
            }
            else
            {
                // With DirectX, data.RenderContext.ColorMaterialMode = colorMaterialType.AmbientAndDiffuse;
                // does not work, colors must be applied to draw buffers

                if (isColoredMesh)
                {
                    // Selected meshes or a single-color hidden-line style draw without vertex
                    // colors. With swapped backface colors only the diffuse channel follows the
                    // vertex colors.
                    if (data.Selected || data.Viewport.laf.HiddenLines.ColorMethod == hiddenLineColorMethodType.SingleColor)
                        DrawBodyOrSelection(data);
                    else if (data.Viewport.laf.Backface.ColorMethod == backfaceColorMethodType.swapColors)
                    {
                        // Note: the backface color buffer of data.RenderContext.ColorMaterialMode = colorMaterialType.AmbientAndDiffuse;
                        // is not applied in DirectX. The color buffer is not correct in OOC.
                        data.RenderContext.ColorMaterialMode = colorMaterialType.Diffuse;
                        data.RenderContext.Draw(drawData, primitiveType.TriangleArray);
                        data.RenderContext.ColorMaterialMode = colorMaterialType.None;
                    }
                    else
                    {
                        SetColorMaterialMode(data);
                        data.RenderContext.Draw(drawData, primitiveType.TriangleArray);
                        ResetColorMaterialMode(data);
                    }
                }
                else
                {
                    data.RenderContext.Draw(drawData, primitiveType.TriangleArray);
                }
            }

            if (selectiveColor)
                data.RenderContext.ResetColorDiffuse();
        }

        /// <summary>
        /// Same color handling as DrawHiddenLines, but the per-vertex shader setup depends on the
        /// entity's own Selected state. With face selection active the method returns right after
        /// the highlight.
        /// </summary>
        protected internal override void DrawFlat(DrawParams data)
        {
            bool isColoredMesh = IsMulticolorNature();
            bool isColoredMeshNotSelected = isColoredMesh && !Selected;
            if (isColoredMeshNotSelected)
                SetShader(data);

            // draws faces
            if (IsFaceSelectionActive(data, SelectionMode))
            {
                DrawSelectionHighlight(data, this, Faces, GetSubItemSelections(), DrawByDisplayState);
                return;
            }
            else
            {
                // With DirectX, data.RenderContext.ColorMaterialMode = colorMaterialType.AmbientAndDiffuse;
                // does not work, colors must be applied to draw buffers

                if (isColoredMesh)
                {
                    // Note: the backface color buffer of data.RenderContext.ColorMaterialMode = colorMaterialType.AmbientAndDiffuse;
                    // is not applied in DirectX. The color buffer is not correct in OOC.
                    if (data.Viewport.laf.Backface.ColorMethod == backfaceColorMethodType.swapColors)
                    {
                        data.RenderContext.ColorMaterialMode = colorMaterialType.Diffuse;
                        data.RenderContext.Draw(drawData, primitiveType.TriangleArray);
                        data.RenderContext.ColorMaterialMode = colorMaterialType.None;
                    }
                    else
                    {
                        SetColorMaterialMode(data);
                        data.RenderContext.Draw(drawData, primitiveType.TriangleArray);
                        ResetColorMaterialMode(data);
                    }
                }
                else
                {
                    data.RenderContext.Draw(drawData, primitiveType.TriangleArray);
                }
            }

            if (isColoredMeshNotSelected)
                data.RenderContext.ResetColorDiffuse();
        }
        /// <summary>
        /// Face highlighting applies only when the mesh itself is selected (not through a selected
        /// parent), gray drawing is off, and the selection mode includes Face.
        /// </summary>
        internal static bool IsFaceSelectionActive(DrawParams data, selectionFilterType type)
        {
            return !data.ForceGray && !data.ParentSelected && data.Selected && type.IsSet(selectionFilterType.Face);
        }

        protected internal override void DrawSelected(DrawParams data)
        {
            if (IsFaceSelectionActive(data, SelectionMode))
            {
                DrawSelectionHighlight(data, this, Faces, GetSubItemSelections(), DrawByDisplayState);
            }
            else
            {
                DrawByDisplayState(data);
            }
        }

        /// <summary>
        /// Draws the body with exec and then draws the selected faces over it. A temporary
        /// (preview) selection draws the body with alpha blending, and a committed one draws it
        /// with the entity selection color under a pushed shader.
        /// </summary>
        internal static void DrawSelectionHighlight(DrawParams data, ISelectableItem mesh, EyeshotDisposableCollection<FaceElement> faceDataCollection,
             List<ViewportLayout.SelectionInfoSubItems> selectedItemsGraphicsData, DrawSelectedFacesWithColor exec)
        {
            if (data.SelectionStatus == selectionStatusType.Temporary)
            {
                data.RenderContext.PushBlendState();
                data.RenderContext.SetState(blendStateType.Alpha);

                exec(data);

                data.RenderContext.PopBlendState();
            }
            else
            {
                data.RenderContext.PushShader();

                SetEntityColorForSelection(data);

                exec(data);

                data.RenderContext.PopShader();
            }

            // Entry j of the selected sub-item's items is matched with faceDataCollection[j], so
            // the two lists are taken to share face order.
            ViewportLayout.SelectionInfoSubItems selectedSubItem = ViewportLayout.SelectionInfoItemBase.FindSelectionInfo<ViewportLayout.SelectionInfoSubItems>(data.Parents, mesh, null, selectedItemsGraphicsData);
            if (selectedSubItem != null)
            {
                // draws items in dataAssociations over the faces
                data.RenderContext.PushDepthStencilState();

                // with equal depth test, the polygonOffset does not work
                // so the program uses a different state
                if (data.RenderContext.CurrentDepthStencilState != depthStencilStateType.LessThanNoMask)
                    data.RenderContext.SetState(depthStencilStateType.LessThanNoMask_LighingOff); // must draw on top of existing entity

                // Lighting is saved here and set back after drawing, because the depth state
                // chosen above can also turn lighting off.
                bool currentLight = data.RenderContext.LightingEnabled();

                data.RenderContext.PushShader();

                SetSelectionColorForSelection(data);

                for (int j = 0; j < selectedSubItem.items.Length; j++)
                {
                    if (selectedSubItem.items[j].ShouldDraw(data.SelectionStatus))
                    {
                        data.RenderContext.Draw(faceDataCollection[j].visibleData, primitiveType.TriangleArray);
                    }
                }

                data.RenderContext.PopShader();

                // restores depth test
                data.RenderContext.SetLighting(currentLight); 
                data.RenderContext.PopDepthStencilState();
            }
        }

        /// <summary>
        /// The face's triangle index list is passed through to DrawFace as its parameter object.
        /// </summary>
        public void CompileSelectedFace(RenderContextBase renderContext, FaceElement faceData)
        {
            renderContext.Compile(faceData.visibleData, DrawFace, faceData.Triangles);
        }

        /// <summary>
        /// Expands the face's triangles into flat arrays of three points and three normals each.
        /// Example: tris [4, 9] gives six entries, with triangle 9 at positions 3 to 5. Whether
        /// normals are per corner or per triangle is decided once, from the type of the mesh's
        /// first triangle.
        /// </summary>
        public void DrawFace(RenderContextBase renderContext, object data)
        {
            List<int> tris = (List<int>)data;
            if (tris.Count == 0)
                return;

            Point3D[] vertex = new Point3D[tris.Count * 3];
            Vector3D[] norm = new Vector3D[vertex.Length];

            int j;
            if (Triangles[0] is ITriangleSupportsNormals)
            {
                j = 0;
                for (int i = 0; i < tris.Count; i++)
                {
                    IndexTriangle tri = _triangles[tris[i]];
                    vertex[j] = Vertices[tri.V1];
                    vertex[j + 1] = Vertices[tri.V2];
                    vertex[j + 2] = Vertices[tri.V3];

                    ITriangleSupportsNormals smoothTri = (ITriangleSupportsNormals)tri;
                    norm[j++] = Normals[smoothTri.N1];
                    norm[j++] = Normals[smoothTri.N2];
                    norm[j++] = Normals[smoothTri.N3];
                }
            }
            else
            {
                int i;
                j = 0;

                // Here normals are indexed by triangle, so all three corners get Normals[triangle
                // index].
                for (i = 0; i < tris.Count; i++)
                {
                    IndexTriangle tri = _triangles[tris[i]];
                    int ind = tris[i];
                    vertex[j] = Vertices[tri.V1];
                    vertex[j + 1] = Vertices[tri.V2];
                    vertex[j + 2] = Vertices[tri.V3];
                    norm[j++] = Normals[ind];
                    norm[j++] = Normals[ind];
                    norm[j++] = Normals[ind];
                }
            }

            renderContext.DrawTriangles(vertex, norm, null);
        }

        /// <summary>
        /// Under Direct3D this goes through DrawBodyOrSelection. Otherwise colored natures use the
        /// colorless selection buffer, so the selection color shows instead of the vertex colors.
        /// </summary>
        void DrawByDisplayState(DrawParams data)
        {
            if (data.direct3D)
                DrawBodyOrSelection(data);
            else if (IsMulticolorNature())
                data.RenderContext.Draw(drawSelectedData, primitiveType.TriangleArray);
            else
                data.RenderContext.Draw(drawData, primitiveType.TriangleArray);
        }

        /// <summary>
        /// True only for ColorPlain, ColorSmooth, MulticolorPlain and MulticolorSmooth, the natures
        /// other than Plain, Smooth, RichPlain and RichSmooth.
        /// </summary>
        bool IsMulticolorNature()
        {
            return _meshNature != natureType.Plain && _meshNature != natureType.Smooth && _meshNature != natureType.RichPlain && _meshNature != natureType.RichSmooth;
        }

        protected internal override void DrawWireframe(DrawParams data)
        {
            // Wireframe is displayed on edges (See DrawEdges for lightWeight)
        }

        protected internal override void DrawIsocurves(DrawParams data)
        {
            // SetSelectedWireframeColor returns false in every case, so the body is always drawn
            // after the color is set.
            if (SetSelectedWireframeColor(data, SelectionMode))
                return;

            DrawBodyOrSelection(data);
        }

        protected internal override void DrawForShadow(RenderParams data)
        {
            DrawBodyOrSelection(data);
        }

        protected internal override void DrawNormals(DrawParams data)
        {
            double normalLength = GetNormalLength();
            DrawNormalVectors(data, normalLength);
        }

        internal void DrawNormalsWithLength(DrawParams data, double normalLength)
        {
            DrawNormalVectors(data, normalLength);
        }

        /// <summary>
        /// Plain natures draw one normal per triangle and smooth natures one per vertex corner. A
        /// null triangle array is checked only on the per-vertex path.
        /// </summary>
        void DrawNormalVectors(DrawParams data, double normalLength)
        {
            switch (_meshNature)
            {
                case natureType.Plain:
                case natureType.ColorPlain:
                case natureType.MulticolorPlain:
                case natureType.RichPlain:
                    {
                        data.RenderContext.DrawNormals(PointArray, _triangles, _normals, normalLength);
                    }
                    break;
                default:
                    {
                        if (_triangles == null)
                            return;
                        data.RenderContext.DrawNormalsPerVertex(PointArray, _triangles, _normals, normalLength);
                    }
                    break;
            }
        }

        /// <summary>
        /// Each triangle is drawn in its own false color, and each color is mapped to that triangle
        /// index. FalseColorIndex advances by one per triangle, so picking can tell which triangle
        /// was hit.
        /// </summary>
        protected internal override void DrawForSelectionFaces(GfxDrawForSelectionParams data)
        {
            for (int i = 0; i < Triangles.Length; ++i)
            {
                IndexTriangle t = Triangles[i];

                data.Viewport.laf.SetColorDrawForSelectionAndUpdateIdItemsMap<ViewportLayout.SelectedFace>(data, this, i);
                data.RenderContext.DrawTriangles(new Point3D[] { Vertices[t.V1], Vertices[t.V2], Vertices[t.V3] }, Vector3D.AxisZ);
                data.FalseColorIndex += 1;
            }
        }

        protected internal override void DrawForSelection(GfxDrawForSelectionParams data)
        {
            DrawBodyOrSelection(data);
        }

        /// <summary>
        /// Isocurve picking uses the base behavior. Otherwise the compiled edge lines are drawn for
        /// wireframe picking.
        /// </summary>
        protected internal override void DrawForSelectionWireframe(GfxDrawForSelectionParams data)
        {
            if (data.Isocurves)
                base.DrawForSelectionWireframe(data);
            else
                DrawEdges(data);
        }

        /// <summary>
        /// Sets the wireframe color to the inside color for selected entities when Entity is not in
        /// the selection mode. It returns false in every case.
        /// </summary>
        static bool SetSelectedWireframeColor(DrawParams data, selectionFilterType selectionMode)
        {
            if (!data.ForceGray && data.Selected && !selectionMode.IsSet(selectionFilterType.Entity))
                data.RenderContext.SetColorWireframe(data.InsideColor);

            return false;
        }

        /// <summary>
        /// Silhouette weight is scaled for selected meshes only when face selection is off.
        /// Example: thickness 2 with scale factor 1.5 gives 3.
        /// </summary>
        protected internal override void SetLineWeightForSilhouettes(DrawSilhouettesParams data)
        {
            float weight = data.SilhoThickness;
            if (data.Selected && !SelectionMode.IsSet(selectionFilterType.Face))
            {
                weight *= data.SelectionLineWeightScaleFactor;
            }

            SetLineWeight(data, weight);
        }

        protected internal override void SetLineWeightForEdges(DrawEdgesParams data)
        {
            float weight = data.Thickness;
            if (data.Selected && !SelectionMode.IsSet(selectionFilterType.Face))
            {
                weight *= data.SelectionLineWeightScaleFactor;
            }

            SetLineWeight(data, weight);
        }

        protected internal override void DrawEdges(DrawParams data)
        {
            // Edges are drawn only when an edge style is set, the entity is not lightweight and
            // the edge buffer is still valid after CompileEdges.
            if (_edgeStyle != edgeStyleType.None && !LightWeight && drawEdgesData.IsValid())
            {
                if (SetSelectedWireframeColor(data, SelectionMode))
                    return;

                data.RenderContext.Draw(drawEdgesData, primitiveType.TriangleArray);
            }
        }

        protected internal override void DrawSilhouettes(DrawSilhouettesParams data)
        {
            if (LightWeight)
                return;

            // The edge table is built on first use, so silhouettes are computed only when they are
            // first drawn.
            if (silhouettes == null)
                BuildEdgeTable(false);

            if (SetSelectedWireframeColor(data, SelectionMode))
                return;

            HiddenLinesView.DrawSilhouette(this, data);
        }

        #endregion

        #region ApplyMaterial
        public void ApplyMaterial(string matName, textureMappingType mappingMode, double scaleX, double scaleY)
        {
            // Refreshes BoxMin/BoxMax from the mesh itself, so the mapping box fits the mesh's own
            // extent.
            UpdateBoundingBox(null); // when Mesh is use for instances there is not always a parent 

            ApplyMaterial(matName, mappingMode, scaleX, scaleY, BoxMin, BoxMax);
        }

        public void ApplyMaterial(string matName, textureMappingType mappingMode, double scaleX, double scaleY, Point3D boxMin, Point3D boxMax)
        {
            MaterialName = matName;

            // The entity's own color method is set so the assigned material is the one used for
            // drawing.
            ColorMethod = colorMethodType.byEntity;
            ApplyTextureMapping(mappingMode, scaleX, scaleY, boxMin, boxMax);
        }

        /// <summary>
        /// Allows you to apply texture to an entity.<br />
        /// Note: the entity must have a material already assigned.
        /// </summary>
        /// <remarks>
        /// Texture gets locked in place relative to the entity when the mapping occurs.
        /// </remarks>
        /// <param name="mappingMode">Type of mapping to be used.</param>
        /// <param name="scaleX">Scale factor applied to texture along the local X axis.</param>
        /// <param name="scaleY">Scale factor applied to texture along the local Y axis.</param>
        public void ApplyTextureMapping(textureMappingType mappingMode, double scaleX, double scaleY)
        {
            UpdateBoundingBox(null); // when Mesh is use for instances there is not always a parent 

            ApplyTextureMapping(mappingMode, scaleX, scaleY, BoxMin, BoxMax);
        }

        /// <summary>
        /// Allows you to apply texture to an entity starting from a given bounding box.<br />
        /// Texture gets locked in place relative to the entity when the mapping occurs.
        /// </summary>
        /// <param name="mappingMode">Type of mapping to be used.</param>
        /// <param name="scaleX">Scale factor applied to texture along the local X axis.</param>
        /// <param name="scaleY">Scale factor applied to texture along the local Y axis.</param>
        /// <param name="boxMin">Minimum point of the bounding box.</param>
        /// <param name="boxMax">Maximum point of the bounding box.</param>
        public void ApplyTextureMapping(textureMappingType mappingMode, double scaleX, double scaleY, Point3D boxMin, Point3D boxMax)
        {
            ApplyTextureMapping(mappingMode, scaleX, scaleY, boxMin, boxMax, new Identity());
        }

        /// <summary>
        /// Allows you to apply texture to an entity starting from the given mapping data.<br />
        /// Texture gets locked in place relative to the entity when the mapping occurs.
        /// </summary>
        /// <param name="mapping">Mapping mode, scale factors, bounding box and transformation to be used.</param>
        public void ApplyTextureMapping(TextureMappingData mapping)
        {
            // A null transformation in the mapping data falls back to identity, the same as the
            // overloads without one.
            ApplyTextureMapping(mapping.MappingMode, mapping.ScaleX, mapping.ScaleY, mapping.Min, mapping.Max, mapping.Transformation == null ? new Identity() : mapping.Transformation);
        }

        /// <summary>
        /// Allows you to apply texture to an entity starting from a given bounding box.<br />
        /// Texture gets locked in place relative to the entity when the mapping occurs.
        /// </summary>
        /// <param name="mappingMode">Type of mapping to be used.</param>
        /// <param name="scaleX">Scale factor applied to texture along the local X axis.</param>
        /// <param name="scaleY">Scale factor applied to texture along the local Y axis.</param>
        /// <param name="boxMin">Minimum point of the bounding box.</param>
        /// <param name="boxMax">Maximum point of the bounding box.</param>
        /// <param name="transformation">Transformation applied to the mapping.</param>
        public void ApplyTextureMapping(textureMappingType mappingMode, double scaleX, double scaleY, Point3D boxMin, Point3D boxMax, Transformation transformation)
        {
            // If MeshNature is Plain or Smooth it transforms the mesh to MeshNature RichPlain or RichSmooth.
            switch (_meshNature)
            {
                // Plain and colored natures become RichPlain, keeping their vertex indices. Rich
                // natures are left unchanged and keep their triangles.
                case natureType.Plain:
                case natureType.ColorPlain:
                case natureType.MulticolorPlain:
                    {
                        int numTri = _triangles.Length;
                        RichTriangle[] temp = new RichTriangle[numTri];
                        for (int i = 0; i < numTri; i++)
                        {
                            IndexTriangle mainTri = _triangles[i];
                            temp[i] = new RichTriangle(mainTri.V1, mainTri.V2, mainTri.V3);
                        }
                        _triangles = temp;
                        _meshNature = natureType.RichPlain;
                        break;
                    }
                case natureType.Smooth:
                case natureType.ColorSmooth:
                case natureType.MulticolorSmooth:
                    {
                        int numTri = _triangles.Length;
                        RichSmoothTriangle[] temp = new RichSmoothTriangle[numTri];
                        for (int i = 0; i < numTri; i++)
                        {
                            SmoothTriangle mainTri = (SmoothTriangle)_triangles[i];
                            // Smooth triangles keep their vertex and normal indices, and the three
                            // extra arguments are set to 0.
                            temp[i] = new RichSmoothTriangle(mainTri.V1, mainTri.V2, mainTri.V3, mainTri.N1, mainTri.N2, mainTri.N3, 0, 0, 0);
                        }
                        _triangles = temp;
                        _meshNature = natureType.RichSmooth;
                        break;
                    }
            }

            // Parameters for generating _texCoords
            if (_normals == null)
                UpdateNormals();

            // Three texture coordinates per triangle, one per corner. Modes not listed below leave
            // them all at PointF's default of (0,0).
            _texCoords = new PointF[_triangles.Length * 3];

            // Example: boxMin (0,0,0) and boxMax (10,4,2) give max 10 and center (5,2,1). scaleX 2
            // gives sX 0.5, and a scale of 0 gives float infinity.
            Size3D bBox = new Size3D(boxMin, boxMax);
            double max = bBox.Max; // maximum of box dims
            float sX = 1f / (float)scaleX;
            float sY = 1f / (float)scaleY;
            Point3D center = boxMin + bBox * 0.5;

            switch (mappingMode)
            {
                case textureMappingType.Plate:
                    MapTextureCoords((float)max, sX, sY, center, transformation);
                    break;

                case textureMappingType.Cubic:
                    MapTextureCoordsPlanar((float)max, sX, sY, center, transformation);
                    break;

                case textureMappingType.Cylindrical:
                    MapTextureCoordsAveraged((float)max, sX, sY, center, transformation);
                    break;

                case textureMappingType.Spherical:
                    // Spherical mapping works per triangle and does not use the box size or
                    // center.
                    MapTextureCoordsByTriangle(sX, sY, transformation);
                    break;
            }

            // Only the buffers need recompiling. A regen mode that is already pending is left as
            // it is.
            if (RegenMode == regenType.NotNeeded)
                RegenMode = regenType.CompileOnly;
        }
        #endregion
    }
}
