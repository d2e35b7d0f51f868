using devDept.Eyeshot.Entities;
using devDept.Geometry;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Text;

namespace devDept.Eyeshot.Translators
{
    /// <summary>
	/// Class used to write .stl file
	/// </summary>
	public class WriteSTL : WriteFileAsync
	{
		/// <summary>
		/// Fixed at construction. The default false selects binary output.
		/// </summary>
		private readonly bool ascii = false;

		#region Contructors

		/// <summary>
		/// Constructs a WriteSTL.
		/// </summary>
		/// <param name="viewportLayout">Parameter used as Model to construct the WriteParamsWithUnits.</param>
		/// <param name="fileName">Name of the STL file to write.</param>
		/// <param name="ascii">True to write the file in ascii format, false to write the file as binary.</param>
	    /// <param name="selectedOnly">If true only selected entities are exported. If false all visible entities are exported.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(ViewportLayout viewportLayout, string fileName, bool ascii=false, bool selectedOnly = false) : base(viewportLayout, fileName, selectedOnly)
		{
			this.ascii = ascii;
		}

		/// <summary>
		/// Constructs a WriteSTL.
		/// </summary>
		/// <param name="viewportLayout">Parameter used as Model to construct the WriteParamsWithUnits.</param>
		/// <param name="stream">Stream where to write the STL file.</param>
		/// <param name="ascii">True to write the file in ascii format, false to write the file as binary.</param>
	    /// <param name="selectedOnly">If true only selected entities are exported. If false all visible entities are exported.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(ViewportLayout viewportLayout, Stream stream, bool ascii = false, bool selectedOnly = false) : base(viewportLayout, stream, selectedOnly)
		{
			this.ascii = ascii;
		}

		/// <summary>
		/// Constructs a WriteSTL.
		/// </summary>
		/// <param name="viewportLayout">Parameter used as Model to construct the WriteParamsWithUnits.</param>
		/// <param name="fileName">Name of the STL file to write.</param>
		/// <param name="deviation">Meshing deviation. Entities not defined as mesh that need conversion to mesh prior to be saved to the STL format.</param>
		/// <param name="ascii">True to write the file in ascii format, false to write the file as binary.</param>
		/// <param name="selectedOnly">If true only selected entities are exported. If false all visible entities are exported.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(ViewportLayout viewportLayout, string fileName, double deviation, bool ascii = false, bool selectedOnly = false) : base(viewportLayout, fileName, selectedOnly)
		{
			// Sets the deviation used when tessellating non-mesh entities.
			Deviation = deviation;
			this.ascii = ascii;
		}

		/// <summary>
		/// Constructs a WriteSTL.
		/// </summary>
		/// <param name="viewportLayout">Parameter used as Model to construct the WriteParamsWithUnits.</param>
		/// <param name="stream">Stream where to write the STL file.</param>
		/// <param name="deviation">Meshing deviation. Entities not defined as mesh that need conversion to mesh prior to be saved to the STL format.</param>
		/// <param name="ascii">True to write the file in ascii format, false to write the file as binary.</param>
		/// <param name="selectedOnly">If true only selected entities are exported. If false all visible entities are exported.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(ViewportLayout viewportLayout, Stream stream, double deviation, bool ascii = false, bool selectedOnly = false) : base(viewportLayout, stream, selectedOnly)
		{
			Deviation = deviation;
			this.ascii = ascii;
		}

		/// <summary>
		/// Constructs a WriteSTL.
		/// </summary>
		/// <param name="writeParams">WriteParams containing the data to export.</param>
		/// <param name="fileName">Name of the STL file to write.</param>
		/// <param name="ascii">True to write the file in ascii format, false to write the file as binary.</param>
		public WriteSTL(WriteParams writeParams, string fileName, bool ascii=false) : base(writeParams, fileName)
		{
			this.ascii = ascii;
		}

		/// <summary>
		/// Constructs a WriteSTL.
		/// </summary>
		/// <param name="writeParams">WriteParams containing the data to export.</param>
		/// <param name="stream">Stream where to write the STL file.</param>
		/// <param name="ascii">True to write the file in ascii format, false to write the file as binary.</param>
		public WriteSTL(WriteParams writeParams, Stream stream, bool ascii = false) : base(writeParams, stream)
		{
			this.ascii = ascii;
		}

		/// <summary>
		/// Constructs a WriteSTL.
		/// </summary>
		/// <param name="writeParams">WriteParams containing the data to export.</param>
		/// <param name="fileName">Name of the STL file to write.</param>
		/// <param name="deviation">Meshing deviation. Entities not defined as mesh that need conversion to mesh prior to be saved to the STL format.</param>
		/// <param name="ascii">True to write the file in ascii format, false to write the file as binary.</param>
		public WriteSTL(WriteParams writeParams, string fileName, double deviation, bool ascii = false) : base(writeParams, fileName)
		{
			Deviation = deviation;
			this.ascii = ascii;
		}

		/// <summary>
		/// Constructs a WriteSTL.
		/// </summary>
		/// <param name="writeParams">WriteParams containing the data to export.</param>
		/// <param name="stream">Stream where to write the STL file.</param>
		/// <param name="deviation">Meshing deviation. Entities not defined as mesh that need conversion to mesh prior to be saved to the STL format.</param>
		/// <param name="ascii">True to write the file in ascii format, false to write the file as binary.</param>
		public WriteSTL(WriteParams writeParams, Stream stream, double deviation, bool ascii = false) : base(writeParams, stream)
		{
			Deviation = deviation;
			this.ascii = ascii;
		}

		/// <summary>
        /// Constructs a <see cref="WriteSTL"/>.
		/// </summary>
        /// <param name="entList">List of entities saved as Shell's in the .stl file. Entities are tessellated and their triangles exported in the .stl file. </param>
        /// <param name="layerList">List of layers to which belong the entities in entList.</param>
        /// <param name="blockDict">Dictionary of block definitions.</param>
        /// <param name="fileName">Name of the file to write.</param>
        /// <param name="selectedOnly">True to export selected entities only.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL (IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, string fileName, bool selectedOnly = false) : base(entList, layerList, blockDict, fileName) { this.selectedOnly = selectedOnly; }

		/// <summary>
        /// Constructs a <see cref="WriteSTL"/>.
		/// </summary>
        /// <param name="entList">List of entities saved in files. Entities are tessellated and their triangles exported in the file.</param>
        /// <param name="layerList">List of layers to which belong the entities in entList.</param>
        /// <param name="blockDict">Dictionary of block definitions.</param>
        /// <param name="stream">File Stream where to write the stl file.</param>
        /// <param name="selectedOnly">True to export selected entities only.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, Stream stream, bool selectedOnly = false) : base(entList, layerList, blockDict, stream) { this.selectedOnly = selectedOnly; }
		
		/// <summary>
        /// Constructs a <see cref="WriteSTL"/>.
		/// </summary>
        /// <param name="entList">List of entities saved as Shell's in the .stl file. Entities are tessellated and their triangles exported in the .stl file. </param>
        /// <param name="layerList">List of layers to which belong the entities in entList.</param>
        /// <param name="blockDict">Dictionary of block definitions.</param>
        /// <param name="fileName">Name of the file to write.</param>
        /// <param name="deviation">Meshing deviation.</param>
        /// <param name="ascii">True to write the file in ascii format, false to write the file as binary.</param>
        /// <param name="selectedOnly">True to export selected entities only.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, string fileName, double deviation, bool ascii = false, bool selectedOnly = false) : base(entList, layerList, blockDict, fileName)
		{
			this.selectedOnly = selectedOnly;
			Deviation = deviation;
			this.ascii = ascii;
		}

		/// <summary>
        /// Constructs a <see cref="WriteSTL"/>.
		/// </summary>
        /// <param name="entList">List of entities saved in files. Entities are tessellated and their triangles exported in the file.</param>
        /// <param name="layerList">List of layers to which belong the entities in entList.</param>
        /// <param name="blockDict">Dictionary of block definitions.</param>
        /// <param name="stream">File Stream where to write the stl file.</param>
        /// <param name="deviation">Meshing deviation.</param>
        /// <param name="ascii">True to write the file in ascii format, false to write the file as binary.</param>
        /// <param name="selectedOnly">True to export selected entities only.</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, Stream stream, double deviation,bool ascii = false, bool selectedOnly = false) : base(entList, layerList, blockDict, stream)
		{
			this.selectedOnly = selectedOnly;
			Deviation = deviation;
			this.ascii = ascii;
		}

		#endregion

		/// <summary>
		/// Supported unit type.
		/// </summary>
		public override supportedLinearUnitsType SupportedLinearUnitsType { get { return supportedLinearUnitsType.None; } }
		
		/// <summary>
		/// Writes in the chosen format, then reports 100 percent and closes the stream. This runs
		/// even after an early return or a cancel.
		/// </summary>
		internal protected override void DoWork(System.ComponentModel.BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			UtilityEx.IsDefinedAtRuntime();

			if (ascii)
				AsyncDoWorkASCII(worker, doWorkEventArgs);
			else
				AsyncDoWorkBinary(worker, doWorkEventArgs);

			UpdateProgressTo100(ComposingText, worker);

			CloseStream(); // always closes stream
		}
		
		private void AsyncDoWorkASCII(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			// When no stream was given, a file is created or truncated. A caller-supplied stream
			// is used instead of opening FileName.
			TextWriter tw = new StreamWriter(Stream ?? File.Open(FileName, FileMode.Create, FileAccess.Write), Encoding.ASCII);

			SetWriter(tw);

			// Numbers each written solid in sequence. Only exported entities advance it.
			int solidIndex = 0;

			int numEntities = entities.Count;

			// With no layers no entity can pass the layer check, so the ASCII output stays empty.
			if (layers.Count == 0)
				return;

			for (int i = 0; i < numEntities; ++i)
			{
				Entity entity = entities[i];

				if (entity.Visible && (!selectedOnly || entity.Selected) && layers.TryGetValue(entity.LayerName, out Layer lay) && lay.Visible)
				{
					entity.WriteStl(tw, solidIndex++, Deviation, Angle, blocks);
				}

				// Progress counts every entity, including skipped ones. A false result stops
				// writing and leaves a partial file.
				if (!UpdateProgressAndCheckCancelled(i + 1, numEntities, ComposingText, worker, doWorkEventArgs, false))
					return;
			}

			UpdateProgressTo100(ComposingText, worker);
		}

		private void AsyncDoWorkBinary(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			// The file is created or truncated when no stream was supplied.
			BinaryWriter bw = new BinaryWriter(Stream ?? File.Open(FileName, FileMode.Create));
			SetWriter(bw);

			int numEntities = entities.Count;

			// Returning here leaves the binary output without a header or a triangle count.
			if (layers.Count == 0)
				return;

			List<double[,]> triangles = new List<double[,]>();

			int numberOfTriangles = 0;

			for (int i = 0; i < numEntities; ++i)
			{
				Entity entity = entities[i];

				if (entity.Visible && (!selectedOnly || entity.Selected) && layers.TryGetValue(entity.LayerName, out Layer lay) && lay.Visible)
				{
					// Each row is one triangle holding nine coordinates: x, y and z for each of
					// three vertices.
					double[,] buffer = entity.GetTriangleData(Deviation, Angle, blocks);
					triangles.Add(buffer);
					numberOfTriangles += buffer.GetLength(0);
				}

				if (!UpdateProgressAndCheckCancelled(i, numEntities, ComposingEntitiesText, worker, doWorkEventArgs, false))
					return;
			}

			UpdateProgressTo100(ComposingEntitiesText, worker);

			// Every entity's triangles are packed into one row-major array so the total count is
			// known before the header is written.
			double[,] allTriangles = new double[numberOfTriangles, 9];

			int c = 0;
			foreach (double[,] buff in triangles)
			{
				// Copies elements, not rows. An entity with 2 triangles adds 18 elements, so the
				// offset c moves by 18.
				Array.Copy(buff, 0, allTriangles, c, buff.Length);
				c += buff.Length;
			}

			int numTriangles = allTriangles.GetLength(0);

			// Writes 80 chars as the header. ASCII chars become one byte each, and the 4-byte
			// count follows right after.
			bw.Write("header      ".PadRight(80).ToCharArray());
			// The triangle count is written as a 32-bit int, and every triangle after it is
			// written as float values.
			bw.Write(numTriangles);

			Point3D p0 = Point3D.Origin;
			Point3D p1 = Point3D.Origin;
			Point3D p2 = Point3D.Origin;

			for (int i = 0; i < numTriangles; ++i)
			{
				p0.X = allTriangles[i, 0];
				p0.Y = allTriangles[i, 1];
				p0.Z = allTriangles[i, 2];

				p1.X = allTriangles[i, 3];
				p1.Y = allTriangles[i, 4];
				p1.Z = allTriangles[i, 5];

				p2.X = allTriangles[i, 6];
				p2.Y = allTriangles[i, 7];
				p2.Z = allTriangles[i, 8];

				// The normal is built from the three vertices, so its direction follows the vertex
				// order.
				Vector3D normal = new Vector3D(p0, p1, p2);

				// Degenerate triangles get a fixed X-axis normal, so no zero vector is written.
				if (normal.IsZero)
				{
					normal.X = 1;
					normal.Y = 0;
					normal.Z = 0;
				}

				normal.WriteAsFloat(bw);
				p0.WriteAsFloat(bw);
				p1.WriteAsFloat(bw);
				p2.WriteAsFloat(bw);

				// Writes the 2-byte attribute field that ends each triangle record. It is always
				// zero.
				bw.Write((short)0);

				// Breaking on cancel leaves fewer triangle records than the count in the header.
				if (!UpdateProgressAndCheckCancelled(i, numTriangles, WritingText, worker, doWorkEventArgs))
					break;
			}

			UpdateProgressTo100(WritingText, worker);

		}
	}
}
