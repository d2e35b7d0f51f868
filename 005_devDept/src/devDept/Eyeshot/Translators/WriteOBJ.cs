/*
 * Exports entities as Wavefront OBJ text and, when FileName is set, a companion .mtl material
 * library plus a folder passed to the material writers. DoWork hands straight to WriteObjFile,
 * which writes a comment header, then the mtllib line and the material definitions. It then asks
 * each exportable entity to write itself through WriteObj2, with running counters shared by
 * reference. With an empty FileName, no mtllib line or .mtl file is produced and a null material
 * writer is passed to the entities.
 */
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Graphics;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Text;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// Exports entities of the drawing to an export file in the OBJ format.
	/// </summary>
	public class WriteOBJ : WriteFileAsyncWithUnits {
		
		/// <summary>
		/// Materials written to the .mtl file and passed to each entity. They come from the
		/// viewport or the parameters, or are rebuilt from a dictionary by SetMaterials.
		/// </summary>
		protected readonly MaterialKeyedCollection materials;

		#region Constructors

		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteOBJ(ViewportLayout viewportLayout, string fileName, bool selectedOnly=false) : base(viewportLayout, fileName, selectedOnly) {
			this.materials=viewportLayout.Materials;
		}

		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteOBJ(ViewportLayout viewportLayout, Stream stream, bool selectedOnly=false) : base(viewportLayout, stream, selectedOnly) {
			this.materials=viewportLayout.Materials;
		}

		/// <summary>
		/// deviation sets Deviation, which is used to regenerate meshes that lack normals and is
		/// passed to every entity writer.
		/// </summary>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteOBJ(ViewportLayout viewportLayout, string fileName, double deviation, bool selectedOnly=false) : base(viewportLayout, fileName, selectedOnly) {
			this.materials=viewportLayout.Materials;
			Deviation=deviation;
		}

		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteOBJ(ViewportLayout viewportLayout, Stream stream, double deviation, bool selectedOnly=false) : base(viewportLayout, stream, selectedOnly) {
			this.materials=viewportLayout.Materials;
			Deviation=deviation;
		}

		public WriteOBJ(WriteParamsWithMaterials writeParams, string fileName) : base (writeParams, fileName) {
			materials=writeParams.Materials;
		}

		public WriteOBJ(WriteParamsWithMaterials writeParams, Stream stream) : base(writeParams, stream) {
			materials=writeParams.Materials;
		}

		public WriteOBJ(WriteParamsWithMaterials writeParams, string fileName, double deviation) : base(writeParams, fileName) {
			materials=writeParams.Materials;
			Deviation=deviation;
		}

		public WriteOBJ(WriteParamsWithMaterials writeParams, Stream stream, double deviation) : base(writeParams, stream) {
			materials=writeParams.Materials;
			Deviation=deviation;
		}

		/// <summary>
		/// The base call takes no selectedOnly argument, so it is assigned afterwards; materials
		/// start empty and are filled from matDict.
		/// </summary>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteOBJ(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, IDictionary<string, Material> matDict, string fileName, linearUnitsType units, bool selectedOnly=false) : base(entList, layerList, blockDict, fileName, units) {
			materials=new MaterialKeyedCollection();
			SetMaterials(matDict);
			this.selectedOnly=selectedOnly;
		}

		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteOBJ(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, IDictionary<string, Material> matDict, Stream stream, linearUnitsType units, bool selectedOnly=false) : base(entList, layerList, blockDict, stream, units) {
			materials=new MaterialKeyedCollection();
			SetMaterials(matDict);
			this.selectedOnly=selectedOnly;
		}

		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteOBJ(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, IDictionary<string, Material> matDict, string fileName, double deviation, linearUnitsType units, bool selectedOnly=false) : base(entList, layerList, blockDict, fileName, units) {
			materials=new MaterialKeyedCollection();
			SetMaterials(matDict);
			this.selectedOnly=selectedOnly;
			Deviation=deviation;
		}

		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteOBJ(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, IDictionary<string, Material> matDict, Stream stream, double deviation, linearUnitsType units, bool selectedOnly=false) : base(entList, layerList, blockDict, stream, units) {
			materials=new MaterialKeyedCollection();
			SetMaterials(matDict);
			this.selectedOnly=selectedOnly;
			Deviation=deviation;
		}

		#endregion

		#region Properties
		/// <summary>
		/// Unitless is accepted. The unit appears in the output only as its name in a header
		/// comment line.
		/// </summary>
		public override supportedLinearUnitsType SupportedLinearUnitsType {
			get {
				return
					supportedLinearUnitsType.Unitless |
					supportedLinearUnitsType.Inches |
					supportedLinearUnitsType.Feet |
					supportedLinearUnitsType.Miles |
					supportedLinearUnitsType.Millimeters |
					supportedLinearUnitsType.Centimeters |
					supportedLinearUnitsType.Meters |
					supportedLinearUnitsType.Kilometers |
					supportedLinearUnitsType.Microinches |
					supportedLinearUnitsType.Mils |
					supportedLinearUnitsType.Yards |
					supportedLinearUnitsType.Angstroms |
					supportedLinearUnitsType.Nanometers |
					supportedLinearUnitsType.Microns |
					supportedLinearUnitsType.Decimeters |
					supportedLinearUnitsType.Decameters |
					supportedLinearUnitsType.Hectometers |
					supportedLinearUnitsType.Gigameters |
					supportedLinearUnitsType.AstronomicalUnits |
					supportedLinearUnitsType.LightYears |
					supportedLinearUnitsType.Parsecs;
			}
		}

		#endregion

		#region Methods

		/// <summary>
		/// Only the values are added and the dictionary keys are ignored, so each material keeps
		/// its own Name.
		/// </summary>
		void SetMaterials(IDictionary<string, Material> matDict) {
			foreach (KeyValuePair<string, Material> item in matDict) {
				materials.Add(item.Value);
			}
		}

		protected internal override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs) {
			UtilityEx.IsDefinedAtRuntime();

			WriteObjFile(worker, doWorkEventArgs);
		}

		void WriteObjFile(BackgroundWorker worker, DoWorkEventArgs e) {

			// An empty FileName turns off the .mtl file and its folder, which is the case when
			// only a Stream is given.
			bool fileNameNotEmpty=!String.IsNullOrEmpty(FileName);

			Stream matStream=null;
			TextWriter matSw=null;

			try {
				// A caller-supplied Stream takes precedence over FileName; otherwise the file is
				// created or truncated.
				TextWriter sw = new StreamWriter( (Stream!=null) ? Stream : File.Open(FileName, FileMode.Create, FileAccess.Write), Encoding.ASCII);
				SetWriter(sw);

				sw.WriteLine("# Export file from Eyeshot");
				sw.WriteLine("# http://www.devdept.com");
				sw.WriteLine("# http://www.eyeshot.com");

				if (!String.IsNullOrEmpty(author))
					sw.WriteLine("# Author: " + author);

				if (!String.IsNullOrEmpty(organization))
					sw.WriteLine("# Produced by: " + organization);

				if (!String.IsNullOrEmpty(originatingSystem))
					sw.WriteLine("# Originating System: " + originatingSystem);

				sw.WriteLine("# Units: " + units);
				sw.WriteLine(string.Empty);

				string materialFName=string.Empty;
				string dstFolder=string.Empty;
				string directoryName=string.Empty;

				if (fileNameNotEmpty) {
					
					// Example: FileName C:\out\part.obj gives directoryName C:\out and creates the
					// folder C:\out\part as dstFolder. It writes C:\out\part.mtl and refers to it
					// as mtllib part.mtl. A bare part.obj has an empty directoryName, so the
					// folder part and part.mtl are relative to the current directory.
					directoryName = Path.GetDirectoryName(FileName);
					dstFolder = Directory.CreateDirectory(Path.Combine(directoryName, Path.GetFileNameWithoutExtension(FileName))).FullName;
														
					if (directoryName != string.Empty) {
						// This must point to the form: path\filename.mtl
						materialFName = directoryName + "\\" + Path.GetFileNameWithoutExtension(FileName) + ".mtl";
						
					}
					else {
						materialFName = Path.GetFileNameWithoutExtension(FileName) + ".mtl";
					}

					sw.WriteLine("mtllib " + Path.GetFileName(materialFName));
				}


				// The .mtl file is created or truncated only when a file name is set.
				matStream=fileNameNotEmpty? File.Open(materialFName, FileMode.Create, FileAccess.Write):null;

				if (fileNameNotEmpty) {
					matSw=new StreamWriter(matStream, Encoding.ASCII);
					matSw.WriteLine("# Export file from Eyeshot");
					matSw.WriteLine("# http://www.devdept.com");
					matSw.WriteLine("# http://www.eyeshot.com");
					matSw.WriteLine(string.Empty);

					foreach (Material mat in materials) {
						mat.WriteObj(mat.Name, matSw, dstFolder);
					}

					// Each layer without a material gets one built from the layer color and named
					// matSt plus the layer name; for example, layer Walls gives matStWalls.
					for (int i=0; i<layers.Count; i++) {
						Layer ly = layers[i];

						if (ly.MaterialName==null) {
							Material mat=new Material(ly.Name, ly.Color);
							mat.WriteObj("matSt" + ly.Name, matSw, dstFolder);

						}
					}
				}

				// code to write file
				int stIndex=0, parentIndex=0, grpIndex=0, progress=0;

				// idx advances for every entity, exported or skipped, so progress reaches cnt
				// after the last one.
				int idx=0; int cnt=entities.Count;

				// With no layers, no entity is written and the output holds only the header and
				// material reference.
				if (layers.Count > 0) {

					foreach (Entity et in entities) {

						if (et.Visible) {

							if (!selectedOnly || et.Selected) {

								Layer ly;

								// An entity is exported only if it is visible, passes the
								// selection filter, and sits on an existing, visible layer.
								if (layers.TryGetValue(et.LayerName, out ly) && ly.Visible) {

									// Block references get no o line of their own here. Every
									// other exported entity starts a named object shape_N,
									// numbered from the current stIndex.
									if (!(et is BlockReference)) {
										sw.WriteLine(string.Empty);
										sw.WriteLine("o shape_" + stIndex);
									}

									Mesh me=et as Mesh;

									if (me!=null) {
										// A mesh without normals is regenerated in place with
										// Deviation before writing, which changes the entity
										// itself.
										if (me.Normals==null || me.Normals.Length==0) {
											me.Regen(Deviation);
										}
									}

									et.WriteObj2(ref stIndex, sw, ref parentIndex, ref grpIndex, ref progress, matSw, layers, directoryName, materials, Deviation, Angle, blocks);
									// stIndex advances once per exported entity, after WriteObj2
									// may already have advanced it by reference.
									stIndex++;
								}
							}
						}

						// On cancellation the method returns early, and the finally block still
						// runs.
						if (!UpdateProgressAndCheckCancelled(++idx, cnt, ComposingText, worker, e))
							return;
					}
				}



				UpdateProgressTo100(ComposingText, worker);

			}
			catch (Exception ex) {
				// Any failure is logged to errorLog and rethrown as an EyeshotException carrying
				// only the message.
				errorLog.AppendLine(ex.Message);
				throw new EyeshotException(ex.Message);
			}
			finally {
				CloseStream();

				// The .mtl writer and its stream are closed only when writeFileCloseStream is set.
				if (writeFileCloseStream) {

					if (matSw!=null)
						matSw.Close();

					if (matStream!=null)
						matStream.Close();
				}
			}
		}

		#endregion

	}
}
