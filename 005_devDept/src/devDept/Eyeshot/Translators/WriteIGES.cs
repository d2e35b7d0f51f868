/*
 * Exports the given entities, layers and blocks as an IGES 5.3 text file or stream made of
 * 80-column records (72 data columns, a section letter and a 7-digit sequence number). DoWork
 * first checks the unit against SupportedLinearUnitsType. It then scores each non-empty block by
 * the nested block references it holds and sorts the blocks by that score into blockDispList,
 * which WriteIgesFile reads afterwards. WriteIgesFile writes the Start and Global sections and
 * builds one flat list of IgesEntity records: layers, then blocks, then filtered entities. It then
 * resolves block pointers, renumbers the records, and writes the Directory Entry and Parameter
 * Data sections before the Terminate record.
 */
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Graphics;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.Text;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// Exports entities of the drawing to an export file in the IGES format.
	/// </summary>
	public partial class WriteIGES : WriteFileAsyncWithUnits {

		/// <summary>
		/// Pairs each block with its nested-reference score. DoWork fills and sorts it before
		/// WriteIgesFile iterates it, so its order sets the order in which blocks are composed.
		/// </summary>
		readonly List<BlockDepthEntry> blockDispList = new List<BlockDepthEntry>();

		#region Constructors

		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteIGES(ViewportLayout viewportLayout, string fileName, bool selectedOnly=false) : base(viewportLayout, fileName, selectedOnly) {}

		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteIGES(ViewportLayout viewportLayout, Stream stream, bool selectedOnly=false) : base(viewportLayout, stream, selectedOnly) {}

		/// <summary>
		/// author, organization and originatingSystem are written in the Global section, each cut
		/// to 68 characters there.
		/// </summary>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteIGES(ViewportLayout viewportLayout, string fileName, string author, string organization, string originatingSystem, bool selectedOnly=false) : base(viewportLayout, fileName, selectedOnly) {
			this.author = author;
			this.organization = organization;
			this.originatingSystem = originatingSystem;
		}

		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteIGES(ViewportLayout viewportLayout, Stream stream, string author, string organization, string originatingSystem, bool selectedOnly=false) : base(viewportLayout, stream, selectedOnly) {
			this.author = author;
			this.organization = organization;
			this.originatingSystem = originatingSystem;
		}

		public WriteIGES(WriteParamsWithUnits writeParams, string fileName) : base(writeParams, fileName) {
		}

		public WriteIGES(WriteParamsWithUnits writeParams, Stream stream) : base(writeParams, stream) {
		}

		/// <summary>
		/// This base call takes no selectedOnly argument, so the field is set afterwards; when
		/// true, only Selected entities are exported.
		/// </summary>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteIGES(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, string fileName, linearUnitsType units, bool selectedOnly=false) : base(entList, layerList, blockDict, fileName, units) {
			this.selectedOnly = selectedOnly;
		}

		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteIGES(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, Stream stream, linearUnitsType units, bool selectedOnly=false) : base(entList, layerList, blockDict, stream, units) {
			this.selectedOnly = selectedOnly;
		}

		[Obsolete("Use the constructor that accepts the document and header as parameters instead.")]
		public WriteIGES(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, string fileName, linearUnitsType units, string author, string organization, string originatingSystem, bool selectedOnly=false) : base(entList, layerList, blockDict, fileName, units) {
			this.selectedOnly = selectedOnly;
			this.author = author;
			this.organization = organization;
			this.originatingSystem = originatingSystem;
		}

		[Obsolete("Use the constructor that accepts the document and header as parameters instead.")]
		public WriteIGES(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, Stream stream, linearUnitsType units, string author, string organization, string originatingSystem, bool selectedOnly=false) : base(entList, layerList, blockDict, stream, units) {
			this.selectedOnly = selectedOnly;
			this.author = author;
			this.organization = organization;
			this.originatingSystem = originatingSystem;
		}

		#endregion

		#region Properties

		/// <summary>
		/// Ten unit flags. DoWork throws for any unit outside them, and the unit switch in
		/// WriteIgesFile has exactly one case for each of these ten.
		/// </summary>
		public override supportedLinearUnitsType SupportedLinearUnitsType {
			get {
				return
					supportedLinearUnitsType.Inches |
					supportedLinearUnitsType.Feet |
					supportedLinearUnitsType.Miles |
					supportedLinearUnitsType.Millimeters |
					supportedLinearUnitsType.Centimeters |
					supportedLinearUnitsType.Meters |
					supportedLinearUnitsType.Kilometers |
					supportedLinearUnitsType.Microinches |
					supportedLinearUnitsType.Mils |
					supportedLinearUnitsType.Microns;
			}
		}

		#endregion

		#region Methods

		protected internal override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs) {
			UtilityEx.IsDefinedAtRuntime();

			// The check runs before any file is opened, so an unsupported unit fails without
			// creating output.
			if (!SupportedLinearUnitsType.HasFlag(Utility.GetSupportedLinearUnits(units)))
				throw new EyeshotException("Unknown unit type " + units);

			// Needed to compute block indices.
			foreach (var block in blocks) {
				var entList=block.Entities;

				// Empty blocks get no entry in blockDispList and so are never composed into IGES
				// records.
				if (entList.Count == 0) continue;

				int i=0;
				// i starts at 0 for each block and counts every block reference reached through
				// nesting; see ComposeBasicEntities for a worked count.
				int nBasicGeom=ComposeBasicEntities(entList, blocks, ref i);
				BlockDepthEntry blockDisplay=new BlockDepthEntry();
				blockDisplay.SetDepth(nBasicGeom);
				blockDisplay.SetBlock(block);
				blockDispList.Add(blockDisplay);

			}

			// Sorting is ascending by score, so a block with fewer nested references is composed
			// before one that references more.
			blockDispList.Sort((x, y) => x.GetDepth().CompareTo(y.GetDepth()));


			// Code to write file.
			WriteIgesFile(worker, doWorkEventArgs);

		}


		private void WriteIgesFile(BackgroundWorker worker, DoWorkEventArgs e) {

			try {
				// A caller-supplied Stream takes precedence over FileName; otherwise the file is
				// created or truncated. Output is ASCII text.
				TextWriter sw = new StreamWriter( (Stream!=null) ? Stream : File.Open(FileName, FileMode.Create, FileAccess.Write), Encoding.ASCII);
				SetWriter(sw);

				#region "Tessellation" bounding box
				Point3D bbMin, bbMax;
				// The largest absolute coordinate of either box corner becomes the Global
				// maximum-coordinate value. Example: bbMin (-5,0,2) and bbMax (3,8,1) give
				// 5,0,2,3,8,1, which sort to put 8 in coords[5].
				ComputeBoundingBox(out bbMin, out bbMax);
				double[] coords={Math.Abs(bbMin.X), Math.Abs(bbMin.Y), Math.Abs(bbMin.Z),
												 Math.Abs(bbMax.X), Math.Abs(bbMax.Y), Math.Abs(bbMax.Z)};
				Array.Sort(coords);
				double maxModellingSpaceDimension=coords[5];
				#endregion

				#region Start Section
				// The Start section is always these three records, which is why the Terminate
				// record hardcodes S      3.
				sw.WriteLine("Export file from Eyeshot                                                S      1");
				sw.WriteLine("Format: IGES 5.3                                                        S      2");
				sw.WriteLine("                                                                        S      3");
				#endregion

				#region Global Section
				sw.WriteLine("1H,,1H;,7HEyeshot,                                                      G      1");

				// The product identification may span more than one record.
				string productId = ToHollerithString(FileName) + ",";
				int fileNameLines;

				// Example: a 150-character productId needs Ceiling(150/72)=3 records holding 72,
				// 72 and 6 characters, numbered G2 to G4. Every later Global record number then
				// shifts by fileNameLines.
				if (productId.Length <= 72) {
					fileNameLines = 1;
					sw.WriteLine("{0,-72}G      2", productId);
				}
				else {
					fileNameLines = (int)Math.Ceiling(productId.Length / 72d);
					for (int i=0; i<fileNameLines; i++) {
						int start = 72 * i;
						int length = start + 72 < productId.Length ? 72 : productId.Length - start;
						sw.WriteLine("{0,-72}G{1,7}", productId.Substring(start, length), 2 + i);
					}
				}

				string assemblyTitle, assemblyCompany, assemblyProduct, assemblyCopyright;
				Version assemblyVersion;
				ViewportLayout.GetAssembly(out assemblyTitle, out assemblyCompany, out assemblyProduct, out assemblyVersion, out assemblyCopyright);
				// The version is built from the library assembly's Major.Minor.Build numbers.
				string SystemID=assemblyVersion.Major + "." + assemblyVersion.Minor + "." + assemblyVersion.Build;
				// 68 characters leave room for the 3-character 68H prefix and the trailing comma
				// inside the 72-column record: 3+68+1=72.
				string originatingSystemAcronym = originatingSystem.Length > 68 ? originatingSystem.Substring(0, 68) : originatingSystem;

				sw.WriteLine("{0,-72}G{1,7}", ToHollerithString(originatingSystemAcronym) + ",", 2 + fileNameLines);
				sw.WriteLine("{0,-72}G{1,7}", ToHollerithString("Eyeshot " + SystemID) + ",", 3 + fileNameLines);
				sw.WriteLine("32,38,6,308,15,                                                         G{0,7}", 4 + fileNameLines);
				sw.WriteLine("7HEyeshot,1.0,                                                          G{0,7}", 5 + fileNameLines);

				// paramNumber is the IGES unit flag and linearUnitsString the unit name; both are
				// written as the Global units parameters.
				int paramNumber=0;
				string linearUnitsString=string.Empty;

				switch (units) {
					case linearUnitsType.Inches:
						paramNumber=1;
						linearUnitsString="IN";
						break;
					case linearUnitsType.Millimeters:
						paramNumber=2;
						linearUnitsString="MM";
						break;
					case linearUnitsType.Feet:
						paramNumber=4;
						linearUnitsString="FT";
						break;
					case linearUnitsType.Miles:
						paramNumber=5;
						linearUnitsString="MI";
						break;
					case linearUnitsType.Meters:
						paramNumber=6;
						// Meters carries a trailing space, so its Hollerith form is 2HM followed
						// by that space.
						linearUnitsString="M ";
						break;
					case linearUnitsType.Kilometers:
						paramNumber=7;
						linearUnitsString="KM";
						break;
					case linearUnitsType.Mils:
						paramNumber=8;
						linearUnitsString="MIL";
						break;
					case linearUnitsType.Microns:
						paramNumber=9;
						linearUnitsString="UM";
						break;
					case linearUnitsType.Centimeters:
						paramNumber=10;
						linearUnitsString="CM";
						break;
					case linearUnitsType.Microinches:
						paramNumber=11;
						linearUnitsString="UIN";
						break;
					default:
						throw new EyeshotException("Unknown unit type " + units);
				}

				// The timestamp format yyyyMMdd.HHmmss is 8+1+6=15 characters, matching the fixed
				// 15H prefix. It uses the local time of the export.
				string unitsString = string.Format("{0},{1},1,0.0,15H{2:yyyyMMdd.HHmmss},", paramNumber, ToHollerithString(linearUnitsString), DateTime.Now);
				sw.WriteLine("{0,-72}G{1,7}", unitsString, 6 + fileNameLines);

				// Invariant culture keeps the decimal point a period, and this format prints 1e-08
				// as 0.00000001 rather than in exponent form.
				double minResolution = 1e-08;
				sw.WriteLine("{0,-72}G{1,7}", minResolution.ToString("0.0#################", CultureInfo.InvariantCulture.NumberFormat) + ",", 7 + fileNameLines);
				sw.WriteLine("{0,-72}G{1,7}", maxModellingSpaceDimension.ToString("0.0#################", CultureInfo.InvariantCulture.NumberFormat) + ",", 8 + fileNameLines);

				string authorName = author.Length > 68 ? author.Substring(0, 68) : author;
				sw.WriteLine("{0,-72}G{1,7}", ToHollerithString(authorName) + ",", 9 + fileNameLines);

				string organizationName = organization.Length > 68 ? organization.Substring(0, 68) : organization;
				sw.WriteLine("{0,-72}G{1,7}", ToHollerithString(organizationName) + ",", 10 + fileNameLines);

				// This is the last Global record; its number, 11+fileNameLines, is repeated in the
				// Terminate record.
				sw.WriteLine("11,0;                                                                   G{0,7}", 11 + fileNameLines);
				#endregion

				#region Directory Entry and Parameter Data Sections

				// Both counters are 1-based and advanced by each record's writer. After the loops
				// they stand one past the last written line, hence the -1 in the Terminate record.
				int directoryLineIndex=1;
				int parameterLineIndex=1;

				List<IgesEntity> erList=new List<IgesEntity>(entities.Count);

				int entityIndex=1;

				// With no layers, nothing is written to the Directory Entry or Parameter Data
				// sections, and the Terminate record reports 0 lines for both.
				if (layers.Count > 0) {

					// Layer records come first in erList, one per layer in collection order, each
					// advancing entityIndex.
					for (int i=0; i<layers.Count; i++) {
						Layer ly=layers[i];
						ColoredEntityEntry layerEntry=new ColoredEntityEntry(i, ly.Name, ly.Color);
						layerEntry.ComposeLayer(ref entityIndex, ly.Name);
						layerEntry.AssignPointer(ref entityIndex);
						layerEntry.FlattenInto(erList);
					}

					Dictionary<string, int> blockPointers=new Dictionary<string, int>();

					for (int i=0; i<blockDispList.Count; i++) {
						BlockDepthEntry bd=blockDispList[i];
						bd.GetBlock().ComposeIges(bd.GetBlock().Name, i, erList, layers, blocks, ref entityIndex);
						// The pointer stored for a block is entityIndex - 2 after composing it. A
						// block name seen twice makes Dictionary.Add throw, and the catch below
						// rewraps that exception.
						blockPointers.Add(bd.GetBlock().Name, entityIndex - 2);
					}

					// Records added from here on belong to top-level entities, and only these get
					// a layer index below.
					int layersStartErIndex=erList.Count;

					foreach (Entity ent in entities) {

						// An entity is exported only if it is visible, passes the selection
						// filter, and sits on a layer that exists in layers and is visible.
						if (ent.Visible) {

							if (!selectedOnly || ent.Selected) {

								Layer ly;

								if (layers.TryGetValue(ent.LayerName, out ly) && ly.Visible) {
									ent.SerializeBlocks(erList, blocks, ref entityIndex);
								}
							}
						}
					}

					// The default layer maps to index 0; any other name resolves to its position
					// in layers.
					for (int i=layersStartErIndex; i<erList.Count; i++) {
						if (erList[i].layerName==Layer.DefaultLayer) erList[i].layerIndex=0;
						else erList[i].layerIndex=layers.IndexOf(layers[erList[i].layerName]);
					}

					// Pointers are resolved only after every block and entity record exists, so
					// any record can point at a block composed anywhere in the list.
					foreach (IgesEntity er in erList) {
						er.ResolveBlockPointers(blockPointers);
					}

					// Numbering restarts at 1 to give the final sequence numbers once all records
					// and pointers are in place.
					entityIndex=1;
					foreach (IgesEntity er in erList) {
						er.AssignStartSequence(ref entityIndex);
					}

					int count=erList.Count;
					// Progress spans both passes. With 50 records, total is 100: the directory
					// pass reports 1 to 50 and the parameter pass 51 to 100.
					int total=count * 2;

					for (int i=0; i<count; i++) {
						erList[i].WriteDirectoryEntry(sw, ref directoryLineIndex);
						// On cancellation the writer is closed and the method returns without
						// writing the Terminate record.
						if (!UpdateProgressAndCheckCancelled(i + 1, total, ComposingEntitiesText, worker, e)) {
							sw.Close();
							return;
						}
					}
					for (int i=0; i<count; i++) {
						erList[i].WriteLines(sw, ref parameterLineIndex);
						if (!UpdateProgressAndCheckCancelled(count + i + 1, total, ComposingEntitiesText, worker, e)) {
							sw.Close();
							return;
						}
					}
				}

				#endregion

				// Terminate Section.
				sw.WriteLine("S      3G{0,7}D{1,7}P{2,7}                                        T      1", 11 + fileNameLines, directoryLineIndex - 1, parameterLineIndex - 1);

				UpdateProgressTo100(ComposingEntitiesText, worker);
				return;
			}
			catch (Exception ex) {
				// Any failure is logged to errorLog and rethrown as an EyeshotException carrying
				// only the message; the finally block closes the stream in every case.
				errorLog.AppendLine(ex.Message);
				throw new EyeshotException(ex.Message);
			}
			finally {
				CloseStream();
			}
		}

    #region ComposeBasicEntities
    /// <summary>
    /// Returns the highest count of block references met while walking the nested blocks.
    /// </summary>
    int ComposeBasicEntities(IList<Entity> entList, BlockKeyedCollection blockDict, ref int startErIndex) {

      // Example: block A holds two references to B, B holds one to C, and C holds none. In A, the
      // first B reference recurses into B, whose C reference brings the counter to 1, and the B
      // reference itself makes 2. The second B reference gives 3, then 4, so A scores 4.
      int nMax = 0;

      foreach (Entity ent in entList) {
        if (ent is BlockReference) {
          var blockRef=(BlockReference)ent;
          ComposeBasicEntities(blockDict[blockRef.BlockName].Entities, blockDict, ref startErIndex);
          startErIndex++;
        }

        // startErIndex is shared by reference and never decreases, so nMax ends equal to its final
        // value whenever entList is non-empty.
        if (startErIndex > nMax) nMax = startErIndex;
      }

      return nMax;
    }
    #endregion

		/// <summary>
		/// The Hollerith form is the length, then H, then the text; for example, Eyeshot gives
		/// 7HEyeshot. Null or empty text yields an empty string, leaving an empty field before the
		/// comma.
		/// </summary>
		internal static string ToHollerithString(string text) {
			if (string.IsNullOrEmpty(text))
				return string.Empty;

			return text.Length + "H" + text;
		}

		#endregion

		private sealed partial class BlockDepthEntry {
			/// <summary>
			/// Score from ComposeBasicEntities, used as the sort key in DoWork.
			/// </summary>
			int depth;
			Block block;
		}

  }
}
