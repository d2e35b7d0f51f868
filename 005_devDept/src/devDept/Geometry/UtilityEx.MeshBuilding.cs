/*
 * Builds Eyeshot meshes from point and index-triangle arrays, gathers entity statistics and type
 * groupings that look inside block references, and compares two curves of the same kind for a
 * mirrored match. CreateMesh picks a triangle type from the mesh nature, then fills normals and
 * texture coordinates from the input points through SetMeshNormals and SetMeshTextureCoords. The
 * statistics path runs from the string-returning GetEntitiesStats through the counting overload
 * into the recursive CountEntityStats. AppendEntityStats and AppendCollectionItems then assemble
 * the text. GetEntitiesByType walks entities the same way through CollectEntitiesByType. No static
 * state is shared: every result is built in locals or in dictionaries the caller passes.
 */
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Text;

namespace devDept.Geometry
{
    public partial class UtilityEx : Utility
    {
        /// <summary>
        /// Builds a new mesh whose vertex and triangle arrays are fresh copies of p and t. For the
        /// smooth and rich natures every element of p must be a PointNormalUv, because normals and
        /// texture coordinates are read by casting each point, and the cast throws otherwise.
        /// avoidCompute skips edge computation. When attributes are given, they are copied onto the
        /// mesh after the geometry is built.
        /// </summary>
        internal static devDept.Eyeshot.Entities.Mesh CreateMesh(Point3D[] p, IndexTriangle[] t, devDept.Eyeshot.Entities.Mesh.natureType defaultNature, float uOffset, float uScale, float vOffset, float vScale, devDept.Eyeshot.Entities.Entity attributes, Color? color, bool avoidCompute)
        {
            // Without attributes or a material name, RichPlain becomes Plain and RichSmooth
            // becomes Smooth. The later switches then neither build rich triangles nor generate
            // texture coordinates. Other natures pass through unchanged.
            if(attributes == null || attributes.MaterialName == null)
            {
                switch (defaultNature)
                {
                    case devDept.Eyeshot.Entities.Mesh.natureType.RichPlain:
                        defaultNature = devDept.Eyeshot.Entities.Mesh.natureType.Plain;
                        break;
                    case devDept.Eyeshot.Entities.Mesh.natureType.RichSmooth:
                        defaultNature = devDept.Eyeshot.Entities.Mesh.natureType.Smooth;
                        break;
                }
            }

            //  Create the mesh
            devDept.Eyeshot.Entities.Mesh mesh = new devDept.Eyeshot.Entities.Mesh(defaultNature);

            //  Copy points
            int numPoints = p.Length;
            mesh.Vertices = new Point3D[numPoints];

            for (int i = 0; i < numPoints; i++)
            {
                Point3D pg = p[i];

                // Multicolor natures store a color per vertex, so every vertex becomes a PointRGB,
                // initially Beige.
                if (defaultNature == devDept.Eyeshot.Entities.Mesh.natureType.MulticolorPlain || defaultNature == devDept.Eyeshot.Entities.Mesh.natureType.MulticolorSmooth)
                    mesh.Vertices[i] = new PointRGB(pg.X, pg.Y, pg.Z, Color.Beige.R, Color.Beige.G, Color.Beige.B);
                else
                    mesh.Vertices[i] = new Point3D(pg.X, pg.Y, pg.Z);
            }

            // Copy triangles
            int numTriangles = t.Length;

            mesh.Triangles = new IndexTriangle[numTriangles];


            // Smooth and rich triangles reuse V1..V3 as their normal and texture-coordinate
            // indices. This works because SetMeshNormals and SetMeshTextureCoords fill one entry
            // per input point, in the same order as Vertices.
            for (int i = 0; i < numTriangles; ++i)
            {
                IndexTriangle tg = t[i];

                switch (defaultNature)
                {
                    case (devDept.Eyeshot.Entities.Mesh.natureType.Plain):
                    case (devDept.Eyeshot.Entities.Mesh.natureType.MulticolorPlain):
                        {
                            mesh.Triangles[i] = new IndexTriangle(tg.V1, tg.V2, tg.V3);
                            break;
                        }
                    // Color precedence is the explicit color argument first, then the attributes'
                    // color when their ColorMethod is byEntity, otherwise black (0, 0, 0).
                    case (devDept.Eyeshot.Entities.Mesh.natureType.ColorPlain):
                        {
                            if (color.HasValue)
                                mesh.Triangles[i] = new ColorTriangle(tg.V1, tg.V2, tg.V3, color.Value.R, color.Value.G, color.Value.B);
                            else
                            {
                                if (attributes != null && attributes.ColorMethod == colorMethodType.byEntity)
                                    mesh.Triangles[i] = new ColorTriangle(tg.V1, tg.V2, tg.V3, attributes.Color.R, attributes.Color.G, attributes.Color.B);
                                else
                                    mesh.Triangles[i] = new ColorTriangle(tg.V1, tg.V2, tg.V3, 0, 0, 0);
                            }
                            break;
                        }
                    case (devDept.Eyeshot.Entities.Mesh.natureType.RichPlain):
                        {
                            mesh.Triangles[i] = new RichTriangle(tg.V1, tg.V2, tg.V3, tg.V1, tg.V2, tg.V3);
                            break;
                        }
                    case (devDept.Eyeshot.Entities.Mesh.natureType.Smooth):
                    case (devDept.Eyeshot.Entities.Mesh.natureType.MulticolorSmooth):
                        {
                            mesh.Triangles[i] = new SmoothTriangle(tg.V1, tg.V2, tg.V3, tg.V1, tg.V2, tg.V3);
                            break;
                        }
                    // Same color precedence as ColorPlain, stored next to the reused normal
                    // indices.
                    case (devDept.Eyeshot.Entities.Mesh.natureType.ColorSmooth):
                        {
                            if (color.HasValue)
                                mesh.Triangles[i] = new ColorSmoothTriangle(tg.V1, tg.V2, tg.V3, tg.V1, tg.V2, tg.V3, color.Value.R, color.Value.G, color.Value.B);
                            else
                            {
                                if (attributes != null && attributes.ColorMethod == colorMethodType.byEntity)
                                    mesh.Triangles[i] = new ColorSmoothTriangle(tg.V1, tg.V2, tg.V3, tg.V1, tg.V2, tg.V3, attributes.Color.R, attributes.Color.G, attributes.Color.B);
                                else
                                    mesh.Triangles[i] = new ColorSmoothTriangle(tg.V1, tg.V2, tg.V3, tg.V1, tg.V2, tg.V3, 0, 0, 0);
                            }
                            break;
                        }
                    case (devDept.Eyeshot.Entities.Mesh.natureType.RichSmooth):
                        {
                            mesh.Triangles[i] = new RichSmoothTriangle(tg.V1, tg.V2, tg.V3, tg.V1, tg.V2, tg.V3, tg.V1, tg.V2, tg.V3);
                            break;
                        }
                }
            }

            // Plain and RichPlain get normals computed by the mesh itself through UpdateNormals.
            // The smooth natures instead take the per-point normals carried by the input points.
            // Only the two rich natures get texture coordinates.
            switch (defaultNature)
            {
                case (devDept.Eyeshot.Entities.Mesh.natureType.Plain):
                    {
                        mesh.UpdateNormals();
                        break;
                    }
                case (devDept.Eyeshot.Entities.Mesh.natureType.Smooth):
                case (devDept.Eyeshot.Entities.Mesh.natureType.ColorSmooth):
                case (devDept.Eyeshot.Entities.Mesh.natureType.MulticolorSmooth):
                    {
                        SetMeshNormals(mesh, p);
                        break;
                    }
                case (devDept.Eyeshot.Entities.Mesh.natureType.RichSmooth):
                    {
                        SetMeshNormals(mesh, p);
                        SetMeshTextureCoords(mesh, p, uOffset, uScale, vOffset, vScale);
                        break;
                    }
                case (devDept.Eyeshot.Entities.Mesh.natureType.RichPlain):
                    {
                        mesh.UpdateNormals();
                        SetMeshTextureCoords(mesh, p, uOffset, uScale, vOffset, vScale);
                        break;
                    }
            }

            // The edge style is set in every case, but edges are computed only when avoidCompute
            // is false.
            mesh.EdgeStyle = devDept.Eyeshot.Entities.Mesh.edgeStyleType.Free;

            if (!avoidCompute)
                mesh.ComputeEdges();

            // Attributes are copied only after the geometry is in place, and the bounding box is
            // updated after that.
            if (attributes != null)
                mesh.CopyAttributes(attributes);
            
            mesh.UpdateBoundingBox(null);

            mesh.RegenMode = devDept.Eyeshot.Entities.regenType.CompileOnly;

            return mesh;
        }

        /// <summary>
        /// Fills one normal per input point by casting each point to PointNormalUv. The index order
        /// matches Vertices, which is what the normal indices of every smooth triangle rely on.
        /// </summary>
        private static void SetMeshNormals(devDept.Eyeshot.Entities.Mesh mesh, Point3D[] gp)
        {
            int count = gp.Length;
            mesh.Normals = new Vector3D[count];

            for (int i = 0; i < count; ++i)
                mesh.Normals[i] = ((PointNormalUv)(gp[i])).Normal;
        }
        /// <summary>
        /// Maps each point to u' = uOffset + U * uScale and v' = vOffset + V * vScale. For example,
        /// U = 0.5, uScale = 2 and uOffset = 0.1 give u' = 1.1. There is one coordinate per point,
        /// parallel to Vertices.
        /// </summary>
        private static void SetMeshTextureCoords(devDept.Eyeshot.Entities.Mesh mesh, Point3D[] gp, float uOffset, float uScale, float vOffset, float vScale)
        {
            int count = gp.Length;
            mesh.TextureCoords = new System.Drawing.PointF[count];

            for (int i = 0; i < count; i++)
            {
                PointNormalUv pAttributes = ((PointNormalUv)(gp[i]));
                mesh.TextureCoords[i] = new System.Drawing.PointF(uOffset + (float)pAttributes.U * uScale, vOffset + (float)pAttributes.V * vScale);
            }
        }
        /// <summary>
        /// Counts entities per concrete runtime type, plus totals of entities, vertices and
        /// triangles, descending into block references found in blocks. When blocksDetails is
        /// given, every block in blocks also gets its own per-type table from the same recursion.
        /// That dictionary should start empty, because Add throws on a block already present.
        /// </summary>
        public static Dictionary<Type, int> GetEntitiesStats(IList<Entity> entityList,BlockKeyedCollection blocks, out int entitiesCount, out int verticesCount, out int trianglesCount, Dictionary<Block, Dictionary<Type, int>> blocksDetails = null)
        {
            Dictionary<Type, int> statsDictionary = new Dictionary<Type, int>();

            // The outputs start at zero and are accumulated by reference through every recursive
            // call.
            entitiesCount = verticesCount = trianglesCount = 0;
            foreach (Entity ent in entityList)
                CountEntityStats(ent,blocks, statsDictionary, ref entitiesCount, ref verticesCount, ref trianglesCount);

            // Rebuilds the dictionary, inserting entries in ascending order of each type's full
            // name.
            statsDictionary = statsDictionary.OrderBy(item => item.Key.ToString()).ToDictionary(pair => pair.Key, pair => pair.Value);

            if (blocksDetails != null)
            {
                foreach (Block blk in blocks)
                {
                    Dictionary<Type, int> dictSingleBlk = new Dictionary<Type, int>();
                    int blockEntitiesCount, blockVerticesCount, blockTrianglesCount;
                    blockEntitiesCount = blockVerticesCount = blockTrianglesCount = 0;

                    // Only each block's per-type table is stored; its entity, vertex and triangle
                    // totals stay in these locals.
                    foreach (Entity ent in blk.Entities)
                        CountEntityStats(ent, blocks, dictSingleBlk, ref blockEntitiesCount, ref blockVerticesCount, ref blockTrianglesCount);

                    dictSingleBlk = dictSingleBlk.OrderBy(item => item.Key.ToString()).ToDictionary(pair => pair.Key, pair => pair.Value);

                    blocksDetails.Add(blk, dictSingleBlk);
                }
            }

            return statsDictionary;
        }

        [Obsolete("Use the method that accepts all the master collections instead.")]
        public static string GetEntitiesStats(IList<Entity> entityList, BlockKeyedCollection blocks, bool showTotals, bool showBlocksDetails = false)
        {
            // The null layers, materials, text styles and line types are never read here, because
            // showCollectionsItems keeps its default of false. That skips the only code using
            // those collections.
            return GetEntitiesStats(entityList, null, blocks, null,null,null, showTotals, showBlocksDetails);
        }

        /// <summary>
        /// Formats the statistics as text: a per-type table, optional totals, optional listings of
        /// the master collections and layers, and optional per-block tables. Lines of dashes
        /// separate the sections.
        /// </summary>
        public static string GetEntitiesStats(IList<Entity> entityList, LayerKeyedCollection layers, BlockKeyedCollection blocks, MaterialKeyedCollection materials, TextStyleKeyedCollection textStyles, LineTypeKeyedCollection lineTypes, bool showTotals, bool showBlocksDetails = false,bool showCollectionsItems=false)
        {

            // The per-block dictionary exists only when details are requested. When it is null,
            // the counting overload skips the per-block work.
            Dictionary<Block, Dictionary<Type, int>> blocksDetails = showBlocksDetails ? new Dictionary<Block, Dictionary<Type, int>>() : null;

            int entitiesCount, verticesCount, trianglesCount;

            var statsDictionary = GetEntitiesStats(entityList,blocks,out entitiesCount, out verticesCount, out trianglesCount,blocksDetails);

            const string separator = "-----------------------";

            var sb = new StringBuilder();

            sb.AppendLine(separator);
                AppendEntityStats(statsDictionary, sb);
            if (showTotals)
            {
                sb.AppendLine(separator);

                sb.AppendLine("Totals");
                // {0,5}{1,5} right-aligns each value in at least five characters. The labels are
                // longer and print unchanged, while a count of 42 is padded to three spaces plus
                // 42, giving "Entities Count:    42".
                sb.AppendLine(string.Format("{0,5}{1,5}", "Entities Count: ", entitiesCount));
                sb.AppendLine(string.Format("{0,5}{1,5}", "Vertices Count: ", verticesCount));
                sb.AppendLine(string.Format("{0,5}{1,5}", "Triangles Count: ", trianglesCount));
            }
            // This separator gets no newline; each following section begins with AppendLine, so
            // its heading starts on a fresh line.
            sb.Append(separator);
            if (showCollectionsItems)
            {
                sb.AppendLine();


                AppendCollectionItems("Materials", materials, sb, separator);
                AppendCollectionItems("Text Styles", textStyles, sb, separator);
                AppendCollectionItems("Line Types", lineTypes, sb, separator);

                sb.AppendLine();
                sb.AppendLine(string.Format("Layers({0})", layers.Count));
                sb.AppendLine(separator);

                // Each layer prints as its quoted name and color, then its material and line type
                // only when they are non-empty, and always its line weight.
                foreach (Layer layer in layers)
                {
                    string layerString = string.Format("\"{0}\", color({1})", layer.Name, layer.Color);

                    if (!string.IsNullOrEmpty(layer.MaterialName))
                        layerString += ", material(\"" + layer.MaterialName + "\")";

                    if (!string.IsNullOrEmpty(layer.LineTypeName))
                        layerString += ", line type(\"" + layer.LineTypeName + "\")";

                    layerString = string.Format("{0}, line weight ({1})", layerString, layer.LineWeight);
                    sb.AppendLine(layerString);
                }

                // With block details on, blocks are listed in the details section below instead of
                // as a plain name list.
                if (!showBlocksDetails)
                    AppendCollectionItems("Blocks", blocks, sb, separator);
            }

            if (showBlocksDetails)
            {
                sb.AppendLine();
                sb.AppendLine();

                // The heading counts every block in the collection. Each block has an entry below
                // because the counting overload added all of them.
                sb.AppendLine(string.Format("Blocks({0})", blocks.Count));
                sb.AppendLine(separator);

                if (blocksDetails != null)
                    foreach (KeyValuePair<Block, Dictionary<Type, int>> detail in blocksDetails)
                    {
                        sb.AppendLine("Block: " + detail.Key.Name);
                        AppendEntityStats(detail.Value, sb);
                        sb.AppendLine(separator);
                    }
            }
            return sb.ToString();
        }

        /// <summary>
        /// Writes a blank line, a title with the item count, a separator, then one key per line. A
        /// null key is written as an empty line.
        /// </summary>
        private static void AppendCollectionItems<T>(string title, EyeshotKeyedCollection<T> c, StringBuilder sb, string separator) where T : devDept.Graphics.IKeyedCollectionItem<T>
        {
            sb.AppendLine();

            sb.AppendLine(string.Format("{0} ({1})", title, c.Count));
            sb.AppendLine(separator);

            foreach (T item in c)
                sb.AppendLine(item.GetKey() ?? string.Empty);
        }


        /// <summary>
        /// Prints each type by the part of its full name after the last dot. For example,
        /// devDept.Eyeshot.Entities.Mesh with 3 prints as " Mesh    3", using the same
        /// five-character alignment as the totals.
        /// </summary>
        private static void AppendEntityStats(Dictionary<Type, int> statsDictionary, StringBuilder sb)
        {
            foreach (KeyValuePair<Type, int> keyValuePair in statsDictionary)
            {
                string type = keyValuePair.Key.ToString().Split('.').Last();
                sb.AppendLine(string.Format("{0,5}{1,5}", type, keyValuePair.Value));
            }
        }

        /// <summary>
        /// Adds one entity to the counters and, for a BlockReference, recursively adds the entities
        /// of the first block whose name matches ignoring case. Entities reached through a
        /// reference get childOnly set, so they add vertices and triangles but neither the entity
        /// count nor a type entry. Two references to a block holding one 100-triangle mesh
        /// therefore add two BlockReference entries and 200 triangles.
        /// </summary>
        private static void CountEntityStats (Entity entity, BlockKeyedCollection blocks, Dictionary<Type, int> dictionary, ref int entitiesCount, ref int verticesCount, ref int trianglesCount, bool childOnly=false)
        {
            Type type = entity.GetType();
            if (!childOnly)
            {
                ++entitiesCount;

                if (dictionary.ContainsKey(type))
                    ++dictionary[type];
                else
                    dictionary.Add(type, 1);
            }

            // A null blocks argument, or a reference whose name matches no block, adds nothing
            // beyond the reference itself.
            if (blocks != null && type == typeof(BlockReference))
            {
                BlockReference br = (BlockReference)entity;

                foreach (Block block in blocks)
                {
                    if(block.Name.Equals(br.BlockName, StringComparison.OrdinalIgnoreCase))
                    {
                        foreach (Entity ent in block.Entities)
                            CountEntityStats(ent,blocks, dictionary, ref entitiesCount, ref verticesCount, ref trianglesCount, true);
                        break;
                    }
                }
            }

            // Every entity with a Vertices array adds its length first. The type tests below then
            // add triangles, and for Solid, Solid3D and FemMesh they also add further vertices.
            if (entity.Vertices != null)
                verticesCount += entity.Vertices.Length;

            // These type tests run in this order and the first matching one decides. For Joint,
            // Bar, Mesh, Region and the surface types, a null Triangles array adds nothing.
            if (entity is Triangle)
            {
                trianglesCount += 1;
                return;
            }

            if (entity is Quad)
            {
                trianglesCount += 2; // A quad is rendered as two triangles, so it counts as two.
                return;
            }

            if (entity is Joint)
            {
                var t = ((Joint)entity).Triangles;

                if (t != null)
                {
                    trianglesCount += t.Length;
                    return;
                }
            }

            else if (entity is Bar)
            {
                var t = ((Bar)entity).Triangles;

                if (t != null)
                {
                    trianglesCount += t.Length;
                    return;
                }
            }

            else if (entity is devDept.Eyeshot.Entities.Mesh)
            {
                var t = ((devDept.Eyeshot.Entities.Mesh)entity).Triangles;

                if (t != null)
                {
                    trianglesCount += t.Length;
                    return;
                }
            }

            else if (entity is devDept.Eyeshot.Entities.Region)
            {
                var t = ((devDept.Eyeshot.Entities.Region)entity).Triangles;

                if (t != null)
                {
                    trianglesCount += t.Length;
                    return;
                }
            }
            else if (entity is Solid)
            {
                int tcount = 0;
                int vcount = 0;

                // A Solid adds every portion's VertexCount, and the triangle count of each portion
                // whose Triangles array is present.
                foreach (Solid.Portion portion in ((Solid)entity).Portions)
                {
                    vcount += portion.VertexCount;

                    if (portion.Triangles != null)
                        tcount += portion.Triangles.Length;
                }

                verticesCount += vcount;
                trianglesCount += tcount;
                return;
            }

            else if (entity is Surface || entity is PlanarSurface || entity is TabulatedSurface || entity is RevolvedSurface)
            {
                var t = ((Surface)entity).Triangles;

                if (t != null)
                {
                    trianglesCount += t.Length;
                    return;
                }
            }
            else if (entity is Solid3D)
            {
                // Solid3D is measured through the meshes returned by GetPolygonMeshes, summing
                // their vertex and triangle counts.
                var meshes = ((Solid3D)entity).GetPolygonMeshes();
                int tcount = 0;
                int vcount = 0;

                foreach (var mesh in meshes)
                {
                    vcount += mesh.Vertices.Length;

                    if (mesh.Triangles != null)
                        tcount += mesh.Triangles.Length;
                }

                verticesCount += vcount;
                trianglesCount += tcount;
                return;
            }
            else if (entity is FemMesh)
            {
                // FemMesh is measured the same way as Solid3D, through its polygon meshes.
                var meshes = ((FemMesh)entity).GetPolygonMeshes();
                int tcount = 0;
                int vcount = 0;

                foreach (var mesh in meshes)
                {
                    vcount += mesh.Vertices.Length;

                    if (mesh.Triangles != null)
                        tcount += mesh.Triangles.Length;
                }

                verticesCount += vcount;
                trianglesCount += tcount;
                return;
            }
        }

        /// <summary>
        /// Groups an entity under its runtime type and, for a BlockReference, also groups the
        /// entities of the first block whose key equals its BlockName. That key comparison is
        /// case-sensitive, unlike the match in CountEntityStats. Nested entities are grouped and
        /// counted like top-level ones, so an entity inside a block referenced twice appears twice
        /// in its list.
        /// </summary>
        private static void CollectEntitiesByType(Entity entity, Dictionary<string, Block> blocks, Dictionary<Type, IList<Entity>> dictionary, ref int entitiesCount, List<Type> includedTypes)
        {
            Type type = entity.GetType();
            // A non-empty includedTypes filters by exact runtime type, not by subclass. A
            // filtered-out BlockReference is also not expanded, so its block's entities are
            // skipped even when their types are included.
            if (includedTypes !=null && includedTypes.Count > 0 && !includedTypes.Contains(type))
                return;
                
            ++entitiesCount;

            if (dictionary.ContainsKey(type))
                dictionary[type].Add(entity);
            else
            {
                List<Entity> l = new List<Entity>() { entity };
                 dictionary.Add(type, l);
            }

            if (blocks != null && type == typeof(BlockReference))
            {
                BlockReference br = (BlockReference)entity;

                foreach (KeyValuePair<string, Block> block in blocks)
                {
                    if (block.Key.Equals(br.BlockName))
                    {
                        foreach (Entity ent in block.Value.Entities)
                            CollectEntitiesByType(ent, blocks, dictionary, ref entitiesCount, includedTypes);
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Returns entity lists keyed by runtime type. When blocks is null, references are kept but
        /// not expanded.
        /// </summary>
        public static Dictionary<Type, IList<Entity>> GetEntitiesByType(IList<Entity> entityList, Dictionary<string, Block> blocks, List<Type> includedTypes = null)
        {
            var blockListByType = new Dictionary<Type, IList<Entity>>();
            var entitiesCount = 0;
            foreach (Entity ent in entityList)
                CollectEntitiesByType(ent, blocks, blockListByType, ref entitiesCount, includedTypes);

            return blockListByType;
        }

        /// <summary>
        /// Draws the box of given corners for debugging purposes. Calls are compiled only where the DRAW_BBOXES symbol is defined.
        /// </summary>
        [Conditional("DRAW_BBOXES")]
        public static void DrawBoundingBox(devDept.Graphics.RenderContextBase context, Point3D min, Point3D max)
        {
            // Nothing is drawn unless both corners exist.
            if (min == null || max == null)
                return;

            Point3D[] pts = Utility.GetBoundingBoxCorners(min, max);

            // Corners 0 to 3 and 4 to 7 are drawn as two closed loops. Each corner i is then
            // joined to corner i + 4, giving the twelve edges of the box.
            context.DrawLineLoop(new[] { pts[0], pts[1], pts[2], pts[3] });
            context.DrawLineLoop(new[] { pts[4], pts[5], pts[6], pts[7] });

            context.DrawLines(new[] { pts[0], pts[4],
                                      pts[1], pts[5],
                                      pts[2], pts[6],
                                      pts[3], pts[7]});
        }

        /// <summary>
        /// Returns true only when a and b are the same kind of curve and match in mirrored form;
        /// any mixed pair, or a kind not listed, returns false. Once both type tests of a branch
        /// pass, a failed match returns false without trying later branches.
        /// </summary>
        internal static bool AreCurvesEquivalent(ICurve a, ICurve b)
        {
            // The tolerance for point comparisons is a millionth of the length of a.
            double tolerance = a.Length() * 1E-06;

            // With a of length 10 the tolerance is 1e-5. Lines match only when each end of one
            // coincides with the opposite end of the other.
            if (a is Line && b is Line)
            {
                Line line1 = (Line)a;
                Line line2 = (Line)b;
                if (Point3D.AreEqual(line1.Vertices[0], line2.Vertices[1], tolerance) &&
                    Point3D.AreEqual(line1.Vertices[1], line2.Vertices[0], tolerance))
                {
                    return true;
                }
            }
            else if (a is Arc && b is Arc)
            {
                Arc arc1 = (Arc)a;
                Arc arc2 = (Arc)b;
                // Start and end angles are mapped into [0, 2π), with arc2's angles negated first.
                // Values within 1e-12 of 0 or 2π snap to 0, so 0 and 2π compare equal. For arc1
                // over 0..π/2 and arc2 over -π/2..0, this gives t1s = 0, t1e = π/2, t2s = π/2 and
                // t2e = 0, so the crossed pairs match.
                double t1s = (arc1.angle.t0 + 2 * Math.PI) % (2 * Math.PI);
                double t1e = (arc1.angle.t1 + 2 * Math.PI) % (2 * Math.PI);
                double t2s = (-arc2.angle.t0 + 2 * Math.PI) % (2 * Math.PI);
                double t2e = (-arc2.angle.t1 + 2 * Math.PI) % (2 * Math.PI);
                t1s = t1s > 2 * Math.PI - 1E-12 ? 0 : t1s;
                t1e = t1e > 2 * Math.PI - 1E-12 ? 0 : t1e;
                t2s = t2s > 2 * Math.PI - 1E-12 ? 0 : t2s;
                t2e = t2e > 2 * Math.PI - 1E-12 ? 0 : t2e;

                t1s = t1s < 1e-12 ? 0 : t1s;
                t1e = t1e < 1e-12 ? 0 : t1e;
                t2s = t2s < 1e-12 ? 0 : t2s;
                t2e = t2e < 1e-12 ? 0 : t2e;

                // Radii are compared exactly, while centers and points use the tolerance. The Z
                // and Y plane axes must both point in opposite directions.
                if (Point3D.AreEqual(arc1.Center, arc2.Center, tolerance) && arc1.Radius == arc2.Radius
                    && Math.Abs(t1s - t2e) <= 1E-12 && Math.Abs(t1e - t2s) <= 1E-12
                    && Math.Abs(arc1.angle.Length - arc2.angle.Length) <= 1E-12
                    && Point3D.AreEqual(arc1.StartPoint, arc2.EndPoint, tolerance)
                    && Vector3D.AreOpposite(arc1.Plane.AxisZ, arc2.Plane.AxisZ) && Vector3D.AreOpposite(arc1.Plane.AxisY, arc2.Plane.AxisY))
                {
                    return true;
                }
            }
            else if (a is Circle && b is Circle)
            {
                Circle circle1 = (Circle)a;
                Circle circle2 = (Circle)b;
                // Circles need the same center, exactly equal radii, a common start point within
                // tolerance and opposite plane normals.
                if (Point3D.AreEqual(circle1.Center, circle2.Center, tolerance) && circle1.Radius == circle2.Radius
                    && Point3D.AreEqual(circle1.StartPoint, circle2.StartPoint, tolerance)
                    && Vector3D.AreOpposite(circle1.Plane.AxisZ, circle2.Plane.AxisZ))
                {
                    return true;
                }
            }
            else if (a is EllipticalArc && b is EllipticalArc)
            {
                EllipticalArc arc1 = (EllipticalArc)a;
                EllipticalArc arc2 = (EllipticalArc)b;
                // Angles are normalized and snapped exactly as in the Arc branch.
                double t1s = (arc1.angle.t0 + 2 * Math.PI) % (2 * Math.PI);
                double t1e = (arc1.angle.t1 + 2 * Math.PI) % (2 * Math.PI);
                double t2s = (-arc2.angle.t0 + 2 * Math.PI) % (2 * Math.PI);
                double t2e = (-arc2.angle.t1 + 2 * Math.PI) % (2 * Math.PI);
                t1s = t1s > 2 * Math.PI - 1E-12 ? 0 : t1s;
                t1e = t1e > 2 * Math.PI - 1E-12 ? 0 : t1e;
                t2s = t2s > 2 * Math.PI - 1E-12 ? 0 : t2s;
                t2e = t2e > 2 * Math.PI - 1E-12 ? 0 : t2e;

                t1s = t1s < 1e-12 ? 0 : t1s;
                t1e = t1e < 1e-12 ? 0 : t1e;
                t2s = t2s < 1e-12 ? 0 : t2s;
                t2e = t2e < 1e-12 ? 0 : t2e;

                // Both radii are compared exactly, and the two start points must coincide within
                // tolerance.
                if (Point3D.AreEqual(arc1.Center, arc2.Center, tolerance) && arc1._radiusX == arc2._radiusX && arc1._radiusY == arc2._radiusY
                    && Math.Abs(t1s - t2e) <= 1E-12 && Math.Abs(t1e - t2s) <= 1E-12
                    && Math.Abs(arc1.angle.Length - arc2.angle.Length) <= 1E-12
                    && Point3D.AreEqual(arc1.StartPoint, arc2.StartPoint, tolerance)
                    && Vector3D.AreOpposite(arc1.Plane.AxisZ, arc2.Plane.AxisZ) && Vector3D.AreOpposite(arc1.Plane.AxisY, arc2.Plane.AxisY))
                {
                    return true;
                }
            }
            else if (a is Ellipse && b is Ellipse)
            {
                Ellipse ellipse1 = (Ellipse)a;
                Ellipse ellipse2 = (Ellipse)b;
                // Ellipses need the same center, both radii exactly equal, a common start point
                // and opposite plane normals.
                if (Point3D.AreEqual(ellipse1.Center, ellipse2.Center, tolerance) && ellipse1._radiusX == ellipse2._radiusX && ellipse1._radiusY == ellipse2._radiusY
                    && Point3D.AreEqual(ellipse1.StartPoint, ellipse2.StartPoint, tolerance) && Vector3D.AreOpposite(ellipse1.Plane.AxisZ, ellipse2.Plane.AxisZ))
                {
                    return true;
                }
            }
            else if(a is Curve && b is Curve)
            {
                var curve1 = (Curve)a;
                var curve2 = (Curve)b;

                // The curves must share the idl() value, knot vector length and degree. Then
                // control point i of curve1 must equal control point idl() - 1 - i of curve2,
                // compared with Equals rather than the tolerance. With idl() of 4, the pairs
                // checked are 0–3, 1–2, 2–1 and 3–0.
                if (curve1.idl() == curve2.idl() && curve1.KnotVector.Length == curve2.KnotVector.Length && curve1.Degree==curve2.Degree)
                {
                    for (int i = 0; i < curve1.idl(); i++)
                    {
                        if (!curve1.ControlPoints[i].Equals(curve2.ControlPoints[(curve1.idl() - i) - 1]))
                        {
                            return false;
                        }
                    }

                    return true;
                }
            }

            return false;
        }
    }
}
