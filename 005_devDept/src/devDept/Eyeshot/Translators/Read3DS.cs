/*
 * Parses a binary 3DS stream as a tree of chunks, each opened by a 2-byte type and a 4-byte length
 * that includes those 6 header bytes, and turns triangle objects into Mesh entities and material
 * entries into materials. internalRead checks the magic chunk and the total length, then walks the
 * chunks one after another and hands known types to the read_* methods. Each read_* method loops
 * over its children by adding every child's length to a position counter that starts at 6, and
 * skips unknown children by their length minus 6. Meshes go both into the shared ents list, which
 * becomes Entities, and into SceneNode entries of blockDefinitions keyed by object name, while
 * read_NAMED_OBJECT and publicInstanceName add hierarchy ids, pivot and transforms to the same
 * entries. A face group only gets a material whose name is already in Materials, so a material
 * chunk has to come before the meshes that use it.
 */
using System.Collections.Generic;
using System.Text;
using System.Drawing;
using System.IO;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Graphics;
using System.ComponentModel;

namespace devDept.Eyeshot.Translators
{
    ///<summary>Reads autodesk 3ds format.</summary>
    public partial class Read3DS : ReadFileAsyncWithMaterials
    {
        /// <summary>
        /// Node being filled by read_NAMED_OBJECT; publicInstanceName must run right after it to
        /// store or merge it, because the next object replaces it.
        /// </summary>
        SceneNode newBD;
        /// <summary>
        /// Set once an object node has been read inside an EDIT3DS chunk; it selects the
        /// parent/child grouping in assignBlocksAndBlockReferences instead of one block per name.
        /// </summary>
        bool firstCase;
        /// <summary>
        /// Keyed by object or instance name, so a mesh and a later node with the same name share
        /// one entry.
        /// </summary>
        Dictionary<string, SceneNode> blockDefinitions = new Dictionary<string, SceneNode>();
        List<Entity> ents = new List<Entity>();

        /// <summary>Constructor. </summary>
        /// <param name="fileName">Name of the file to read.</param>
        public Read3DS(string fileName) : base(fileName) { }
        /// <summary>
        /// Same as the single-argument constructor but replaces the default smoothing angle given
        /// to every created mesh.
        /// </summary>
        public Read3DS(string fileName, double smoothingAngle) : base(fileName) {
            SmoothingAngle = smoothingAngle;
        }

        /// <summary>
        /// Gets/Sets the smothing angle for the normals (applied to all meshes contained). 
        /// </summary>
        public double SmoothingAngle
        {
            get { return smoothingAngle; }
            set { smoothingAngle = value; }
        }
        /// <summary>
        /// Default used when the single-argument constructor is chosen.
        /// </summary>
        double smoothingAngle = .5;

        /// <summary>Does the actual work of reading the stream. Derived classes must implement this protected member.</summary>
        protected internal override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
        {
            UtilityEx.IsDefinedAtRuntime();

            internalRead(Stream, worker, doWorkEventArgs);
        }

        /// <summary>
        /// In hierarchy mode each root node becomes a block holding the entities of every node
        /// whose nodeId equals the root's parentId, followed by the root's own entities, e.g. root
        /// A with parentId 3 and node B with nodeId 3 gives block A with B's meshes then A's. A
        /// root with no such match uses its own block directly. Otherwise every node that has a
        /// block becomes a block under its key. Each new block gets one BlockReference with an
        /// identity transform.
        /// </summary>
        private void assignBlocksAndBlockReferences(ViewportLayout a)
        {
            if (firstCase)
            {
                foreach (var item in blockDefinitions)
                {
                    if (item.Value.isRoot)
                    {
                        Block blockToAdd = new Block();
                        var assigned = false;
                        foreach (var item2 in blockDefinitions)
                        {
                            if ((item.Value.parentId == item2.Value.nodeId) && (item2.Value.block != null))
                            {
                                blockToAdd.Entities.AddRange(item2.Value.block.Entities);
                                assigned = true;
                            }
                        }

                        // Only runs when at least one matching node was found; a name already
                        // present in Blocks is never added twice.
                        if (!a.Blocks.Contains(item.Value.name) & assigned)
                        {
                            if (item.Value.block != null)
                            {
                                blockToAdd.Entities.AddRange(item.Value.block.Entities);
                            }
                            a.Blocks.Add(item.Value.name, blockToAdd);
                            BlockReference br = new BlockReference(new Identity(), item.Value.name);
                            // The reference passes its own colour down to the block entities.
                            br.ColorMethod = colorMethodType.byParent;
                            a.Entities.Add(br);
                        }
                        // Fallback for a root that matched no node: its own block is registered
                        // unchanged.
                        if ((item.Value.block != null) && (!a.Blocks.Contains(item.Value.name)) && (!assigned))
                        {
                            a.Blocks.Add(item.Value.name, item.Value.block);
                            BlockReference br = new BlockReference(new Identity(), item.Value.name);
                            br.ColorMethod = colorMethodType.byParent;
                            a.Entities.Add(br);
                        }
                    }
                }
            }
            else
            {
                foreach (var item in blockDefinitions)
                {
                    if (item.Value.block != null)
                    {
                        a.Blocks.Add(item.Key, item.Value.block);
                        BlockReference br = new BlockReference(new Identity(), item.Key);
                        br.ColorMethod = colorMethodType.byParent;
                        a.Entities.Add(br);
                    }
                }
            }
        }

        /// <summary>
        /// Every early return and any exception still reach the finally block, so the stream is
        /// closed on all paths.
        /// </summary>
        private void internalRead(Stream a, BackgroundWorker b, DoWorkEventArgs c)
        {
            try
            {
                bool completed = true;

                using (BinaryReader x = new BinaryReader(a, Encoding.ASCII))
                {

                    long Byte_Length = x.BaseStream.Length;
                    // The first chunk must be the magic chunk and its length must equal the byte
                    // length of the whole stream, e.g. a 1000-byte file needs a length field of
                    // 1000.
                    if (readChunk(x) != ChunkType.M3DMAGIC)
                    {
                        errorLog.AppendLine("Error reading 3ds file.");
                        Result = false;
                        return;
                    }

                    if (readChunkLength(x) != Byte_Length)
                    {
                        errorLog.AppendLine("Error reading 3ds file.");
                        Result = false;
                        return;
                    }
                    // Chunks are read flatly: the magic chunk's header is consumed and its
                    // children then come up in this same loop.
                    while (x.BaseStream.Position < x.BaseStream.Length)
                    {
                        ChunkType ct = readChunk(x);
                        int len = readChunkLength(x);
                        switch (ct)
                        {
                            case ChunkType.MAT_ENTRY: { read_MAT_ENTRY(x, len); break; }
                            case ChunkType.NAMED_OBJECT: { read_EDIT_OBJECT(x, len, b); break; }
                            case ChunkType.EDIT3DS: { read_EDIT3DS(x, len, b); break; }
                            // Only the 6-byte header is consumed here, so the children of this
                            // chunk are met by the loop as if they were top-level chunks.
                            case ChunkType.KEYF3DS:
                                break;
                            // The 6 header bytes are already read, so only the body is skipped.
                            default: { internalReadBytesIgnored(x, len - 6); break;} // bypass unused chunks
                        }
                        // Progress is measured in bytes of the stream; cancelling stops the loop
                        // and leaves Result false.
                        if (!UpdateProgressAndCheckCancelled((int)x.BaseStream.Position, (int)x.BaseStream.Length, ParsingText, b, c, false))
                        {
                            completed = false;
                            break;
                        }
                    }
                    UpdateProgressTo100(ParsingText, b);
                    // The meshes gathered so far are published even after a cancel.
                    Entities = ents.ToArray();
                }

                Result = completed;
                return;
            }
            catch (System.Exception ex)
            {
                // An exception leaves the message in errorLog and skips the assignment of Result
                // above.
                errorLog.AppendLine(ex.Message);
                errorLog.AppendLine();
            }
            finally
            {
                CloseStream();
            }
        }

        private ChunkType readChunk(BinaryReader x)
        {
            // BinaryReader reads little-endian, the byte order of the chunk header.
            return (ChunkType)x.ReadUInt16();
        }
        private int readChunkLength(BinaryReader x)
        {
            // The unsigned 32-bit length is cast to int, so values above int.MaxValue turn
            // negative.
            return (int)x.ReadUInt32();
        }
        private byte[] internalReadBytesIgnored(BinaryReader x, int len)
        {
            return x.ReadBytes(len);
        }

        /// <summary>
        /// Handles the children of an EDIT3DS chunk; each EDIT_OBJECT child is parsed into newBD
        /// and at once stored by publicInstanceName.
        /// </summary>
        private void read_EDIT3DS(BinaryReader x, int len, BackgroundWorker worker)
        {
            int pos = 6;
            while (pos < len)
            {
                var ct = readChunk(x);
                int newLength = readChunkLength(x);
                pos += newLength;
                switch (ct)
                {
                    case ChunkType.EDIT_OBJECT:
                        read_NAMED_OBJECT(x, newLength);
                        publicInstanceName();
                        firstCase = true;
                        break;
                    default:
                        internalReadBytesIgnored(x, newLength - 6);
                        break;
                }
            }
        }

        /// <summary>
        /// If a node with newBD's name already exists, for example from a mesh read earlier, its
        /// ids, pivot and transforms are replaced by newBD's, and it is marked root only when
        /// nodeId is -1. Otherwise newBD itself is stored and marked root.
        /// </summary>
        private void publicInstanceName()
        {
            // A node without a pivot chunk gets the origin.
            if (newBD.pivot == null)
            {
                newBD.pivot = new Point3D();
            }
            if (blockDefinitions.ContainsKey(newBD.name))
            {
                blockDefinitions[newBD.name].parentId = newBD.parentId;
                blockDefinitions[newBD.name].nodeId = newBD.nodeId;
                blockDefinitions[newBD.name].pivot = newBD.pivot;
                blockDefinitions[newBD.name].position = newBD.position;
                blockDefinitions[newBD.name].rotation = newBD.rotation;
                blockDefinitions[newBD.name].scale = newBD.scale;

                if (newBD.nodeId == -1)
                {
                    blockDefinitions[newBD.name].isRoot = true;
                }
            }
            else
            {
                newBD.isRoot = true;
                blockDefinitions.Add(newBD.name, newBD);

            }
        }

        /// <summary>
        /// Builds a fresh newBD from the children of one object node. The parent id from
        /// OBJ_NODE_ID is kept in a local and also copied to any existing entry when a later
        /// N_TRI_OBJECT names it, so the order of children matters. Each transform goes both to
        /// newBD and to an existing entry with the current name.
        /// </summary>
        private void read_NAMED_OBJECT(BinaryReader x, int len)
        {
            string name = null;
            ChunkType ct;
            int newLength;
            int parent = 0;
            int objnum = 0;
            int pos = 6;

            float _x = 0;
            float _y = 0;
            float _z = 0;

            newBD = new SceneNode();
            while (pos < len)
            {
                ct = readChunk(x);
                newLength = readChunkLength(x);
                pos += newLength;

                switch (ct)
                {
                    case ChunkType.N_TRI_OBJECT:

                        name = readString(x);

                        // Two 16-bit values after the name are skipped; the third, read signed,
                        // becomes the node id, so 0xFFFF gives -1.
                        x.ReadInt16();
                        x.ReadInt16();
                        objnum = x.ReadInt16();
                        if (blockDefinitions.ContainsKey(name))
                        {
                            blockDefinitions[name].parentId = parent;
                            blockDefinitions[name].nodeId = objnum;
                        }
                        newBD.name = name;
                        newBD.nodeId = objnum;
                        break;

                    case ChunkType.OBJ_INST:
                        string instanceName = readString(x);
                        // Whatever follows the instance name and its terminator is skipped, minus
                        // the 6 header bytes.
                        if ((newLength - (instanceName.Length + 1)) > 0)
                        {
                            internalReadBytesIgnored(x, (newLength - (instanceName.Length + 1)) - 6);
                        }
                        newBD.name = instanceName;
                        break;

                    case ChunkType.OBJ_PIVOT:
                        _x = x.ReadSingle();
                        _y = x.ReadSingle();
                        _z = x.ReadSingle();
                        if (blockDefinitions.ContainsKey(name))
                        {
                            Point3D nOrigin = new Point3D(_x, _y, _z);
                            blockDefinitions[name].pivot = nOrigin;
                        }
                        newBD.pivot = new Point3D(_x, _y, _z);
                        break;

                    case ChunkType.OBJ_POS:
                        {
                            // All but the last 12 bytes are skipped, so only the last three floats
                            // of the chunk become the position.
                            internalReadBytesIgnored(x, newLength - 6 - 12);
                            float x1 = x.ReadSingle();
                            float y1 = x.ReadSingle();
                            float z1 = x.ReadSingle();
                            Translation trans = new Translation(x1, y1, z1);
                            if (blockDefinitions.ContainsKey(name))
                            {
                                blockDefinitions[name].position = trans;
                            }
                            newBD.position = trans;
                            break;
                        }

                    case ChunkType.OBJ_TEXT_MAP:
                        internalReadBytesIgnored(x, newLength - 6);
                        break;

                    case ChunkType.OBJ_ROTATION:
                        {
                            // Skips all but the last 16 bytes, which are read as an angle followed
                            // by a three-float axis.
                            internalReadBytesIgnored(x, newLength - 4 - 6 - 12);
                            float angle = System.BitConverter.ToSingle(x.ReadBytes(4), 0);
                            float x1 = x.ReadSingle();
                            float y1 = x.ReadSingle();
                            float z1 = x.ReadSingle();
                            Rotation rot = new Rotation(angle, new Vector3D(x1, y1, z1));
                            if (blockDefinitions.ContainsKey(name))
                            {
                                blockDefinitions[name].rotation = rot;
                            }
                            newBD.rotation = rot;
                            break;
                        }

                    case ChunkType.OBJ_SCALE:
                        {
                            internalReadBytesIgnored(x, newLength - 6 - 12);
                            float x1 = x.ReadSingle();
                            float y1 = x.ReadSingle();
                            float z1 = x.ReadSingle();
                            Scaling scal = new Scaling(x1, y1, z1);
                            if (blockDefinitions.ContainsKey(name))
                            {
                                blockDefinitions[name].scale = scal;
                            }
                            newBD.scale = scal;
                            break;
                        }

                    case ChunkType.N_DIRECT_LIGHT:
                    case ChunkType.N_CAMERA:
                    case ChunkType.OBJ_HIERARCHY:
                        internalReadBytesIgnored(x, newLength - 6);
                        break;

                    case ChunkType.OBJ_NODE_ID:
                        // Read as unsigned, so the stored parent id is never negative.
                        parent = x.ReadUInt16();
                        newBD.parentId = parent;
                        break;

                    default:
                        internalReadBytesIgnored(x, newLength - 6);
                        break;
                }
            }
        }

        /// <summary>
        /// Reads the object name first and then its children, passing that name to read_TRI_OBJECT
        /// so meshes are grouped under it.
        /// </summary>
        private void read_EDIT_OBJECT(BinaryReader x, int len, BackgroundWorker worker)
        {
            int pos = 6;
            string name = readString(x);// name of object is passed on to read_TRI_OBJECT()
            // E.g. name "Box" is 3 characters plus a null terminator, so the counter moves from 6
            // to 10.
            pos += name.Length + 1;// add in length of name + terminator to the position counter

            while (pos < len)
            {
                ChunkType ct = readChunk(x);
                int newLength = readChunkLength(x);
                pos += newLength;
                switch (ct)
                {
                    case ChunkType.TRI_OBJECT:
                        read_TRI_OBJECT(x, newLength, name);
                        break;

                    default:
                        internalReadBytesIgnored(x, newLength - 6);
                        break;
                }
            }
        }

        /// <summary>
        /// Reads a null-terminated string, each byte becoming one char; a stream that ends before
        /// the terminator makes ReadByte throw EndOfStreamException.
        /// </summary>
        private string readString(BinaryReader x)
        {
            StringBuilder sb = new StringBuilder();
            while (true)
            {
                char currentChar = (char)x.ReadByte();
                if (currentChar == 0)
                {
                    break;
                }
                sb.Append(currentChar);
            }

            return sb.ToString();
        }

        /// <summary>
        /// Gathers points, faces, material groups, texture coordinates and a local frame from the
        /// children of a mesh chunk, then builds one mesh without material groups or one mesh per
        /// non-empty group. All these meshes share the full vertex list.
        /// </summary>
        private void read_TRI_OBJECT(BinaryReader x, int len, string name)
        {
            int pos = 6;
            List<Point3D> Vertices = null;
            List<int> Indexes = null;
            List<PointF> UV_Coords = null;
            List<MaterialFaceGroup> MaterialGroups = null;
            Transformation myMatrix = null;


            while (pos < len)
            {
                ChunkType ct = readChunk(x);
                int newLength = readChunkLength(x);
                pos += newLength;
                switch (ct)
                {
                    case ChunkType.POINT_ARRAY:
                        Vertices = readPOINT_ARRAY(x);
                        break;
                    case ChunkType.FACE_ARRAY:
                        Indexes = readFACE_ARRAY(x);
                        // The face array body holds a 2-byte count and 8 bytes per face before its
                        // sub-chunks, e.g. 10 faces in a 118-byte chunk leave 118 − 82 = 36, and
                        // 30 is passed on as the length of the group sub-chunks.
                        newLength -= (Indexes.Count / 3) * 8 + 2;
                        MaterialGroups = readMSH_MAT_GROUP(x, newLength - 6);
                        break;
                    case ChunkType.TEX_VERTS:
                        UV_Coords = readTEX_VERTS(x);
                        break;
                    case ChunkType.LOCAL_COORDS:
                        myMatrix = readLocal_Coords(x);
                        break;
                    default:
                        internalReadBytesIgnored(x, newLength - 6);
                        break;
                }
            }

            // A mesh chunk without faces adds nothing, even if it has points.
            if (Indexes == null)
            {
                return;
            }

            // Without material groups all faces go into one mesh, e.g. 12 indices give faces 0 to
            // 3.
            if (MaterialGroups == null || MaterialGroups.Count == 0)
            {
                List<int> allFaces = new List<int>(Indexes.Count / 3);
                for (int i = 0; i < Indexes.Count / 3; i++)
                {
                    allFaces.Add(i);
                }
                List<IndexTriangle> JustTriangles = getIndexTriangles(allFaces, Indexes);
                Mesh msh = new Mesh(Vertices, JustTriangles);
                msh.SmoothingAngle = smoothingAngle;
                SceneNode bd = new SceneNode();

                // A second mesh chunk with the same name is appended to the existing node's block.
                if (blockDefinitions.ContainsKey(name))
                {
                    ents.Add(msh);
                    blockDefinitions[name].block.Entities.Add(msh);
                    return;
                }
                bd.name = name;
                bd.block = new Block();

                ents.Add(msh);
                bd.block.Entities.Add(msh);
                blockDefinitions.Add(name, bd);
                return;
            }

            foreach (MaterialFaceGroup mg in MaterialGroups)
            {
                var triangles = getIndexTriangles(mg.getTriangles(), Indexes);
                Graphics.Material finalMaterial = null;
                // A group whose material name is not in Materials leaves the mesh without a
                // material.
                if (Materials.CheckItemKey(mg.getName(), false))
                {
                    finalMaterial = Materials[mg.getName()];
                }
                if (triangles.Count == 0)
                {
                    continue;
                }

                Mesh currentMesh = new Mesh(Vertices, triangles);
                currentMesh.SmoothingAngle = SmoothingAngle;

                if (UV_Coords != null)
                {
                    // Texture coordinates are indexed like vertices, since getIndexTriangles
                    // copies vertex indices into texture indices.
                    currentMesh.TextureCoords = UV_Coords.ToArray();
                }
                if (finalMaterial != null)
                {
                    currentMesh.MaterialName = finalMaterial.Name;
                    currentMesh.ColorMethod = colorMethodType.byEntity;
                }
                // A local frame is only reported in errorLog, once per created mesh; it is not
                // applied to the mesh.
                if (myMatrix != null)
                {
                    errorLog.AppendLine("ERROR: This Local_Coords matrix wasn't correctly Imported into eyeshot.");
                    errorLog.AppendLine();
                }

                SceneNode bd = new SceneNode();

                if (blockDefinitions.ContainsKey(name))
                {
                    ents.Add(currentMesh);
                    blockDefinitions[name].block.Entities.Add(currentMesh);
                }
                else
                {
                    bd.name = name;
                    bd.block = new Block();
                    ents.Add(currentMesh);
                    bd.block.Entities.Add(currentMesh);
                    blockDefinitions.Add(name, bd);
                }

            }
        }

        /// <summary>
        /// Reads 48 bytes: three axis vectors followed by the origin, each as three floats, and
        /// logs a message in errorLog when the result is not the identity.
        /// </summary>
        private Transformation readLocal_Coords(BinaryReader x)
        {
            Vector3D xAxis = readVector3D(x);
            Vector3D yAxis = readVector3D(x);
            Vector3D zAxis = readVector3D(x);
            var origin = readVector3D(x);

            Transformation m = new Transformation((Point3D)origin, xAxis, yAxis, zAxis);
            if (!m.IsIdentity())
            {
                errorLog.AppendLine("ERROR: Unident not imported into eyeshot, fix this...");
            }
            return m;
        }

        /// <summary>
        /// Takes the map sub-chunk body, reads its first 14 bytes as a 6-byte sub-chunk header and
        /// four 16-bit values, then the file name, and skips the remainder, e.g. a 40-byte body
        /// with the name "a.bmp" skips 40 − 14 − 6 = 20 bytes.
        /// </summary>
        private string read_MAP(BinaryReader x, int length)
        {
            readChunk(x);
            readChunkLength(x);
            x.ReadUInt16();
            x.ReadUInt16();
            x.ReadUInt16();
            x.ReadUInt16();
            length -= 14;
            string a = readString(x);
            length -= a.Length + 1;
            internalReadBytesIgnored(x, length);
            return a;
        }

        /// <summary>
        /// Colours start as Transparent and shininess as 0, so absent chunks keep those values; a
        /// texture file found on disk replaces the colours entirely, and a material without a name
        /// chunk is discarded.
        /// </summary>
        private void read_MAT_ENTRY(BinaryReader x, int len)
        {
            int pos = 6;
            string name = null;
            Color diffuse = Color.Transparent;
            Color specular = Color.Transparent;
            Color ambient = Color.Transparent;
            float shinestr = 0;
            string map1 = null;
            Graphics.Material mat = new Graphics.Material();
            while (pos < len)
            {
                ChunkType ct = readChunk(x);
                int newLength = readChunkLength(x);
                pos += newLength;
                switch (ct)
                {
                    case ChunkType.MAT_NAME:
                        name = readString(x);
                        break;
                    case ChunkType.MAT_AMBIENT:
                        ambient = readColorChunk(x, newLength);
                        break;
                    case ChunkType.MAT_DIFFUSE:
                        diffuse = readColorChunk(x, newLength);
                        break;
                    case ChunkType.MAT_SPECULAR:
                        specular = readColorChunk(x, newLength);
                        break;
                    case ChunkType.MAT_SHININESS:
                        // The percentage becomes a 0..1 value, e.g. 45 gives 0.45; a chunk that is
                        // not a percentage yields 100 and so 1.
                        shinestr = (readPercent(x) / 100f);
                        break;
                    case ChunkType.MAT_TEXMAP:
                        map1 = read_MAP(x, newLength - 6);
                        break;
                    case ChunkType.MAT_MAP_PARS:
                        internalReadBytesIgnored(x, newLength - 6);
                        break;
                    case ChunkType.MAT_ALPHA:
                        // Transparency is stored as a percentage and turned into alpha as 255
                        // minus the value scaled to 0..255, e.g. 40 gives alpha 153.
                        diffuse = Color.FromArgb(readPercent_i(x), diffuse);
                        break;
                    default:
                        internalReadBytesIgnored(x, newLength - 6);
                        break;
                }
            }

            if (map1 != null)
            {
                string ex = Path.GetExtension(map1);
                if (ex != null)
                    ex = ex.ToLower();

                // A ".jpeg" extension is rewritten to ".jpg" before the file is looked for.
                if (ex == (".jpeg"))
                {
                    map1 = Path.ChangeExtension(map1, ".jpg");
                }

                // The texture is looked for relative to the folder of the 3DS file.
                string fullPath = Path.Combine(Path.GetDirectoryName(FileName), map1);
                if (File.Exists(fullPath))
                {
                    Bitmap bmp = new Bitmap(fullPath);
                    mat.TextureImage = bmp;
                }
                else
                {
                    // Without the texture file the material falls back to the read colours and
                    // shininess.
                    mat.Diffuse = diffuse;
                    mat.Specular = specular;
                    mat.Ambient = ambient;
                    mat.Shininess = shinestr;
                }
            }
            else
            {
                mat.Diffuse = diffuse;
                mat.Specular = specular;
                mat.Ambient = ambient;
                mat.Shininess = shinestr;
            }

            if (name != null)
            {
                mat.Name = name;
                Materials.Add(mat);
            }
        }

        /// <summary>
        /// Reads the first colour sub-chunk, then skips the rest of the parent body measured from
        /// where that sub-chunk began, e.g. a 24-byte parent with a 9-byte COLOR_24 sub-chunk skips
        /// 9 more bytes.
        /// </summary>
        private Color readColorChunk(BinaryReader x, int len)
        {
            long start = x.BaseStream.Position;
            Color c = readColor(x);
            internalReadBytesIgnored(x, len - 6 - (int)(x.BaseStream.Position - start));
            return c;
        }

        private Color readColor(BinaryReader x)
        {
            ChunkType t = readChunk(x);
            int len = readChunkLength(x);
            // Float colours are skipped and give Transparent; only the 3-byte form is decoded.
            if (t == ChunkType.COLOR_F)
            {
                internalReadBytesIgnored(x, len - 6);
            }
            else if (t == ChunkType.COLOR_24) // 3 bytes
            {
                byte r = x.ReadByte();
                byte g = x.ReadByte();
                byte b = x.ReadByte();
                return Color.FromArgb(255, r, g, b);
            }
            else
            {
                // Unknown colour sub-chunks skip their body, the 6 header bytes being already
                // read.
                internalReadBytesIgnored(x, len - 6);
            }
            return Color.Transparent;
        }
        /// <summary>
        /// Non-percentage chunks leave 255, fully opaque.
        /// </summary>
        private int readPercent_i(BinaryReader x)
        {
            ChunkType t = readChunk(x);
            int len = readChunkLength(x);
            int i = 255;
            if (t == ChunkType.INT_PERCENTAGE || t == ChunkType.FLOAT_PERCENTAGE)
            {
                // The integer form is a 16-bit value and the float form a 4-byte float.
                if (t == ChunkType.FLOAT_PERCENTAGE)
                    i = (int)x.ReadSingle();
                else
                    i = x.ReadUInt16();
                // Integer division truncates, e.g. 33 gives 255 − 8415 / 100 = 255 − 84 = 171.
                i = 255 - i * 255 / 100;
            }
            else
            {
                internalReadBytesIgnored(x, len);
            }
            return i;
        }
        /// <summary>
        /// The float form is truncated to an integer percentage, e.g. 45.9 gives 45.
        /// </summary>
        private int readPercent(BinaryReader x)
        {
            ChunkType t = readChunk(x);
            int len = readChunkLength(x);
            int i = 100;
            if (t == ChunkType.INT_PERCENTAGE || t == ChunkType.FLOAT_PERCENTAGE)
            {
                if (t == ChunkType.FLOAT_PERCENTAGE)
                    i = (int)x.ReadSingle();
                else
                    i = x.ReadUInt16();
            }
            else
            {
                internalReadBytesIgnored(x, len);
            }
            return i;
        }
        /// <summary>
        /// Each face takes 8 bytes: three 16-bit vertex indices and a flags word that is read and
        /// dropped, so the list holds three entries per face.
        /// </summary>
        private List<int> readFACE_ARRAY(BinaryReader x)
        {
            int NumberOfFaces = x.ReadUInt16();
            List<int> Triangles = new List<int>(NumberOfFaces * 3);
            for (int i = 0; i < NumberOfFaces; i++)
            {
                Triangles.Add((int)x.ReadUInt16());
                Triangles.Add((int)x.ReadUInt16());
                Triangles.Add((int)x.ReadUInt16());
                // Face Visibility Flags.
                x.ReadUInt16();
            }
            return Triangles;
        }
        /// <summary>
        /// Each group chunk holds a material name, a 16-bit count and that many 16-bit face
        /// numbers, which index faces and not vertices.
        /// </summary>
        private List<MaterialFaceGroup> readMSH_MAT_GROUP(BinaryReader x, int TotalLen)
        {
            int pos = 6;
            List<MaterialFaceGroup> materialGroups = new List<MaterialFaceGroup>();
            while (pos < TotalLen)
            {
                ChunkType ct = readChunk(x);
                int len = readChunkLength(x);
                pos += len;
                switch (ct)
                {
                    case ChunkType.MSH_MAT_GROUP:

                        string MeshMaterialName = readString(x);
                        int NumberOfFacesWithThisMaterialCount = x.ReadUInt16();
                        List<int> NumberOfFacesWithThisMaterialAssignment = new List<int>();
                        for (int i = 0; i < NumberOfFacesWithThisMaterialCount; i++)
                        {
                            NumberOfFacesWithThisMaterialAssignment.Add((int)x.ReadUInt16());// Face Access Index
                        }
                        MaterialFaceGroup materialGroup = new MaterialFaceGroup();
                        materialGroup.setName(MeshMaterialName);//Mesh Material Name
                        materialGroup.setTriangles(NumberOfFacesWithThisMaterialAssignment);// A list of the faces in this group
                        materialGroups.Add(materialGroup);
                        break;
                    case ChunkType.SMOOTH_GROUP:
                        internalReadBytesIgnored(x, len - 6);
                        break;
                    default:
                        internalReadBytesIgnored(x, len - 6);
                        break;
                }
            }
            return materialGroups;
        }

        /// <summary>
        /// Reads a 16-bit count followed by that many float pairs, one per vertex.
        /// </summary>
        private List<PointF> readTEX_VERTS(BinaryReader x)
        {
            int count = x.ReadUInt16();
            List<PointF> list = new List<PointF>(count);
            for (int i = 0; i < count; i++)
            {
                float u = x.ReadSingle();
                float v = x.ReadSingle();
                list.Add(new PointF(u, v));
            }
            return list;
        }

        private sealed partial class MaterialFaceGroup
        {
            /// <summary>
            /// Face numbers into the face array, later expanded by getIndexTriangles.
            /// </summary>
            private List<int> triangles;
            private string name;

            public MaterialFaceGroup() { }
        }

        private sealed class SceneNode
        {
            public Block block;
            public string name;
            /// <summary>
            /// Set by publicInstanceName for new nodes and for nodes with nodeId -1; only root
            /// nodes become blocks in hierarchy mode.
            /// </summary>
            public bool isRoot;
            /// <summary>
            /// Matched against other nodes' nodeId to find the entities placed into a root's block.
            /// </summary>
            public int parentId;
            public int nodeId;
            public Point3D pivot;
            public Translation position;
            public Rotation rotation;
            public Scaling scale;
        }

        /// <summary>
        /// Turns face numbers into triangles by reading three consecutive entries of the flat index
        /// list, e.g. face 2 uses entries 6, 7 and 8. Texture indices are set equal to vertex
        /// indices.
        /// </summary>
        private static List<IndexTriangle> getIndexTriangles(List<int> TriangleIndexes, List<int> Indexes)
        {
            List<IndexTriangle> returnValue = new List<IndexTriangle>(TriangleIndexes.Count * 3);
            foreach (int materialGroupTriangle in TriangleIndexes)
            {
                RichSmoothTriangle it = new RichSmoothTriangle(Indexes[materialGroupTriangle * 3], Indexes[materialGroupTriangle * 3 + 1], Indexes[materialGroupTriangle * 3 + 2]);
                it.T1 = it.V1;
                it.T2 = it.V2;
                it.T3 = it.V3;

                returnValue.Add(it);
            }
            return returnValue;
        }

        private Vector3D readVector3D(BinaryReader x)
        {
            // Reads three consecutive single-precision floats as X, Y and Z.
            return new Vector3D(x.ReadSingle(), x.ReadSingle(), x.ReadSingle());
        }
        /// <summary>
        /// Reads a 16-bit count followed by that many X, Y, Z float triples.
        /// </summary>
        private List<Point3D> readPOINT_ARRAY(BinaryReader x)
        {
            int count = x.ReadUInt16();
            List<Point3D> list = new List<Point3D>(count);
            for (int i = 0; i < count; i++)
            {
                float _x = x.ReadSingle();
                float _y = x.ReadSingle();
                float _z = x.ReadSingle();
                list.Add(new Point3D(_x, _y, _z));
            }
            return list;
        }
    }
}
