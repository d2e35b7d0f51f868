/*
 * Reads and writes records in the IGES style. The reader-side entities (PatternEntity,
 * ReferenceEntity) keep raw text and move through ResetResolved one state per call: Unparsed to
 * Parsed turns text into ids and numbers, and Parsed to Resolved looks those ids up in the shared
 * item table. Writer-side code (PatternEntity.WriteRecord, PlaneEquation2.WriteValues) builds one
 * record string and writes it through FileExporter. IgesEntity packs parameter values into lines
 * of at most 64 columns and writes two-line directory entries. AngleRange is a standalone
 * cone-of-directions helper.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Text;
using devDept.Geometry;

namespace devDept.Eyeshot.Translators
{
	internal sealed class OriginEntity : ItemBase
	{
		internal double originX;

		internal double originY;

		internal double originZ;

		/// <summary>
		/// Takes the prefix from the parser's first string field and X, Y, Z from the first three
		/// doubles of group 0.
		/// </summary>
		internal OriginEntity(CacheConfig parser, Hashtable items) : base(parser.EntityId, parser.EntityText, string.Empty, items)
		{
			this.prefix = parser.GetString(0);
			this.originX = parser.GetDouble(0, 0);
			this.originY = parser.GetDouble(0, 1);
			this.originZ = parser.GetDouble(0, 2);
		}
	}

	/// <summary>
	/// Keeps a run-length list of doubles (values with repeat counts) plus CoordinateVector items.
	/// It is either parsed from text through ResetResolved or built from a flat list and written
	/// with WriteRecord.
	/// </summary>
	internal sealed class PatternEntity : ItemBase
	{
		private string label;

		private int entityTag;

		/// <summary>
		/// Parallel to counts: counts[i] is how many times values[i] repeats. ExpandDashes needs
		/// counts to have at least as many entries as values.
		/// </summary>
		private List<double> values;

		private List<CoordinateVector> items;

		/// <summary>
		/// Ids parsed from text, with -1 where a token is not an integer, so positions stay aligned
		/// with the text.
		/// </summary>
		private List<int> itemIds;

		private List<int> counts;

		private string trailer;

		/// <summary>
		/// Writer-side constructor: it stores the items list as given and run-length encodes x
		/// through SetValues. The base text fields are not set here.
		/// </summary>
		public PatternEntity(int data, List<double> x, List<CoordinateVector> sibling)
		{
			this.entityTag = data;
			this.items = sibling;
			this.SetValues(x);
		}

		/// <summary>
		/// Reader-side constructor: it clears the parsed state and calls ResetResolved once, which
		/// advances one state from whatever state the base set.
		/// </summary>
		internal PatternEntity(int data, string prev, string suc, Hashtable items) : base(data, prev, suc, items)
		{
			this.entityTag = -1;
			this.itemIds = null;
			this.counts = null;
			this.values = null;
			this.items = null;
			this.ResetResolved();
		}

		public string GetLabel()
		{
			return this.label;
		}

		public void SetLabel(string value)
		{
			this.label = value;
		}

		internal List<CoordinateVector> GetItems()
		{
			return this.items;
		}

		/// <summary>
		/// Undoes the run-length encoding. For example, values [2.0, 0.5] with counts [3, 1] give
		/// [2.0, 2.0, 2.0, 0.5]. A count of zero or less adds nothing.
		/// </summary>
		internal List<double> ExpandDashes()
		{
			int i;
			int j;
			List<double> list = new List<double>();
			for (i = 0; i < this.values.Count; i++)
			{
				double x = this.values[i];
				int times = this.counts[i];
				for (j = 1; j <= times; j++)
				{
					list.Add(x);
				}
			}
			return list;
		}

		internal int GetEntityTag()
		{
			return this.entityTag;
		}

		/// <summary>
		/// Each call advances at most one state, so a caller must call it again to go from Parsed
		/// to Resolved. A call in Resolved only re-sets isResolved.
		/// </summary>
		internal override void ResetResolved()
		{
			this.isResolved = false;
			ParseState eState = this.state;
			string work;
			int startIdx;
			int endIdx;
			string strIterator;
			string strTemp;
			int entityN;
			int i;
			string strWork;
			int temp;
			CoordinateVector pcurve;
			switch (eState)
			{
			case ParseState.Unparsed:
				work = this.text;
				strWork = string.Empty;
				TokenReader.NextToken(ref work, ref strWork);
				int numRead;
				// A non-integer first token leaves entityTag at 0, because TryParse writes 0 on
				// failure.
				int.TryParse(strWork, out numRead);
				this.entityTag = numRead;
				// The first group enclosed by the two StringTable markers is the list of item ids.
				startIdx = work.IndexOf(StringTable.Get(-510197731));
				endIdx = work.IndexOf(StringTable.Get(-510197420));
				this.itemIds = new List<int>();
				strIterator = work.Substring(startIdx + 1, endIdx - startIdx - 1);
				strTemp = string.Empty;
				entityN = -1;
				while (strIterator.Length > 0)
				{
					TokenReader.NextToken(ref strIterator, ref strTemp);
					strTemp = strTemp.Trim();
					// The first character of each id token is dropped before parsing, so only the
					// digits after it count.
					strTemp = strTemp.Remove(0, 1);
					if (int.TryParse(strTemp, out entityN))
					{
						i = entityN;
					}
					else
					{
						i = -1;
					}
					this.itemIds.Add(i);
				}
				// Removing text through the closing marker makes the next IndexOf find the
				// following group. The three NextToken calls then skip three fields whose values
				// are not kept.
				work = work.Remove(0, endIdx + 1);
				TokenReader.NextToken(ref work, ref strWork);
				TokenReader.NextToken(ref work, ref strWork);
				TokenReader.NextToken(ref work, ref strWork);
				this.counts = new List<int>();
				startIdx = work.IndexOf(StringTable.Get(-510197731));
				endIdx = work.IndexOf(StringTable.Get(-510197420));
				strIterator = work.Substring(startIdx + 1, endIdx - startIdx - 1);
				while (strIterator.Length > 0)
				{
					TokenReader.NextToken(ref strIterator, ref strTemp);
					strTemp = strTemp.Trim();
					// A count token that fails to parse adds 0, so its value disappears when
					// ExpandDashes runs.
					int.TryParse(strTemp, out entityN);
					this.counts.Add(entityN);
				}
				work = work.Remove(0, endIdx + 1);
				this.values = new List<double>();
				startIdx = work.IndexOf(StringTable.Get(-510197731));
				endIdx = work.IndexOf(StringTable.Get(-510197420));
				strIterator = work.Substring(startIdx + 1, endIdx - startIdx - 1);
				while (strIterator.Length > 0)
				{
					TokenReader.NextToken(ref strIterator, ref strTemp);
					strTemp = strTemp.Trim();
					double data;
					Utility.DoubleTryParse(strTemp, out data);
					this.values.Add(data);
				}
				work = work.Remove(0, endIdx + 1);
				TokenReader.NextToken(ref work, ref strWork);
				this.trailer = strWork;
				this.isResolved = false;
				this.state = ParseState.Parsed;
				break;
			case ParseState.Parsed:
				// Lookups that are not a CoordinateVector still add null. Because of that,
				// items.Count always equals itemIds.Count, and the entity becomes Resolved
				// whenever the id list is non-empty, even if every lookup failed.
				this.items = new List<CoordinateVector>();
				for (i = 0; i < this.itemIds.Count; i++)
				{
					temp = this.itemIds[i];
					pcurve = this.FindById(temp, this.itemTable) as CoordinateVector;
					this.items.Add(pcurve);
				}
				if (this.items.Count > 0)
				{
					this.isResolved = true;
					this.state = ParseState.Resolved;
					break;
				}
				break;
			case ParseState.Resolved:
				this.isResolved = true;
				break;
			}
		}

		/// <summary>
		/// Splits the compressed runs into the two parallel lists that ExpandDashes and
		/// AppendValues read.
		/// </summary>
		private void SetValues(List<double> nums)
		{
			List<int> allTimes;
			List<double> allNums;
			List<MeasuredValue> assocListNumTimes = new List<MeasuredValue>();
			this.Compress(nums, ref assocListNumTimes);
			allTimes = new List<int>();
			allNums = new List<double>();
			foreach (MeasuredValue elem in assocListNumTimes)
			{
				allNums.Add(elem.Amount);
				allTimes.Add(elem.Steps);
			}
			this.values = allNums;
			this.counts = allTimes;
		}

		/// <summary>
		/// Run-length encodes nums in order. An empty list adds no runs.
		/// </summary>
		private void Compress(List<double> nums, ref List<MeasuredValue> result)
		{
			int nNums = nums.Count;
			int sameCons = 0;
			for (int i = 0; i < nNums; i++)
			{
				double bcurDouble = nums[i];
				double fwdDouble;
				if (i == nNums - 1)
				{
					fwdDouble = nums[0];
				}
				else
				{
					fwdDouble = nums[i + 1];
				}
				// Each element is compared only with its next neighbour, within
				// TokenReader.Tolerance. The last element always closes the current run, and the
				// run keeps its last value. For example, [1.0, 1.0, 2.0] gives (1.0, 2) then (2.0,
				// 1).
				if (i < nNums - 1 && Math.Abs(bcurDouble - fwdDouble) < TokenReader.Tolerance)
				{
					sameCons++;
				}
				else
				{
					sameCons++;
					MeasuredValue toAdd;
					toAdd = default(MeasuredValue);
					toAdd.Amount = bcurDouble;
					toAdd.Steps = sameCons;
					result.Add(toAdd);
					sameCons = 0;
				}
			}
		}

		/// <summary>
		/// Builds one record from the tag, the item pointers, three fixed flag strings, and the
		/// count and value lists. Then it ends the record and writes it as one line. It needs
		/// items, values and counts to be set.
		/// </summary>
		internal int WriteRecord()
		{
			string eyeshotIGESEntityBase;
			string pointers;
			string constantFlag;
			string unitsFlag;
			string secondFlag;
			string pattern;
			string record;
			string ceparams;
			eyeshotIGESEntityBase = Convert.ToString(this.entityTag);
			pointers = string.Empty;
			this.AppendItemPointers(ref pointers);
			constantFlag = StringTable.Get(-510220030);
			unitsFlag = string.Empty;
			unitsFlag = StringTable.Get(-510168104);
			secondFlag = string.Empty;
			secondFlag = StringTable.Get(-510168104);
			pattern = string.Empty;
			this.AppendValues(ref pattern);
			record = string.Empty;
			// BeginRecord starts the record string, and its returned number is passed back to the
			// caller unchanged.
			int numWritten = FileExporter.BeginRecord(StringTable.Get(-510229909), ref record);
			ceparams = string.Format(StringTable.Get(-510229929), new object[] { eyeshotIGESEntityBase, pointers, constantFlag, unitsFlag, secondFlag, pattern });
			ceparams += TokenReader.RecordEnd;
			record += ceparams;
			FileExporter.GetWriter().WriteLine(record);
			return numWritten;
		}

		/// <summary>
		/// Turns each item into a pointer by giving its coordinates to CoordinateVector.GetIndex.
		/// Every entry in items must be non-null, since GetCoordinates is called on it.
		/// </summary>
		private void AppendItemPointers(ref string seq)
		{
			List<int> pcurves;
			int num;
			int i;
			int elemN;
			pcurves = new List<int>();
			for (num = this.items.Count, i = 0; i < num; i++)
			{
				elemN = CoordinateVector.GetIndex(this.items[i].GetCoordinates());
				pcurves.Add(elemN);
			}
			string toRet = string.Empty;
			TokenReader.JoinPointers(pcurves, ref toRet);
			seq = seq + toRet;
		}

		/// <summary>
		/// Re-encodes from the expanded list so adjacent runs with equal values merge. It then
		/// writes the counts list, a separator, the values list and a closing string, in that
		/// order.
		/// </summary>
		private void AppendValues(ref string seq)
		{
			List<int> runCounts;
			List<double> runValues;
			List<MeasuredValue> assocListNumTimes = new List<MeasuredValue>();
			this.CompressExpanded(ref assocListNumTimes);
			runCounts = new List<int>();
			runValues = new List<double>();
			foreach (MeasuredValue entry in assocListNumTimes)
			{
				runValues.Add(entry.Amount);
				runCounts.Add(entry.Steps);
			}
			string regBaseStr = string.Empty;
			TokenReader.JoinValues(runCounts, ref regBaseStr);
			seq = seq + regBaseStr;
			string neScBaseStr = string.Empty;
			TokenReader.JoinValues(runValues, ref neScBaseStr);
			seq = seq + StringTable.Get(-510142168) + neScBaseStr;
			seq = seq + StringTable.Get(-510219436);
		}

		/// <summary>
		/// Same encoding as Compress, but over ExpandDashes. For example, values [1.0, 1.0] with
		/// counts [2, 3] expand to five 1.0s and become the single run (1.0, 5).
		/// </summary>
		private void CompressExpanded(ref List<MeasuredValue> result)
		{
			List<double> allNums = this.ExpandDashes();
			int nNums = allNums.Count;
			int sameCons = 0;
			for (int i = 0; i < nNums; i++)
			{
				double bcurDouble = allNums[i];
				double fwdDouble;
				if (i == nNums - 1)
				{
					fwdDouble = allNums[0];
				}
				else
				{
					fwdDouble = allNums[i + 1];
				}
				if (i < nNums - 1 && Math.Abs(bcurDouble - fwdDouble) < TokenReader.Tolerance)
				{
					sameCons++;
				}
				else
				{
					sameCons++;
					MeasuredValue toAdd;
					toAdd = default(MeasuredValue);
					toAdd.Amount = bcurDouble;
					toAdd.Steps = sameCons;
					result.Add(toAdd);
					sameCons = 0;
				}
			}
		}
	}

	/// <summary>
	/// A cone of directions: a unit axis and a half-angle in radians held in elevation. Its tests
	/// treat the axis and its opposite alike.
	/// </summary>
	internal class AngleRange
	{
		public Vector3D direction;

		public double elevation;

		public AngleRange()
		{
		}

		/// <summary>
		/// Returns null when Spread is above the cutoff. Otherwise elevation is atan2(Spread, axis
		/// length), with the length taken before normalizing. For example, axis (0,0,2) with Spread
		/// 0.5 gives direction (0,0,1) and elevation atan2(0.5, 2) ≈ 0.245 rad.
		/// </summary>
		public static AngleRange FromSample(DirectionSample normalCone)
		{
			Segment3D seg;
			if (normalCone.Spread > 0.7071067811865476)
			{
				return null;
			}
			AngleRange conStruct = new AngleRange
			{
				direction = new Vector3D(normalCone.Axis.X, normalCone.Axis.Y, normalCone.Axis.Z)
			};
			seg = new Segment3D(Point3D.Origin, normalCone.Axis);
			conStruct.direction.Normalize();
			conStruct.elevation = Math.Atan2(normalCone.Spread, seg.Length);
			return conStruct;
		}

		/// <summary>
		/// True when this cone fits inside other, either as given or with other's axis flipped,
		/// allowing 0.001 rad. For example, axes 0.1 apart with elevations 0.2 and 0.3 give 0.3 ≤
		/// 0.301, which is true.
		/// </summary>
		public bool IsWithin(AngleRange other)
		{
			double angle = Vector3D.AngleBetween(this.direction, other.direction);
			if (angle + this.elevation <= other.elevation + 0.001 || 3.141592653589793 - angle + this.elevation <= other.elevation + 0.001)
			{
				return true;
			}
			return false;
		}

		public bool IsNear(Vector3D direction)
		{
			// Tests the direction against both the axis and its opposite, as IsWithin does.
			double angle = Vector3D.AngleBetween(this.direction, direction);
			// The comparison is strict. With elevation 0.3, a direction at angle 3.0 passes
			// through the flipped test, since π − 3.0 ≈ 0.142 < 0.3.
			if (angle < this.elevation || 3.141592653589793 - angle < this.elevation)
			{
				return true;
			}
			return false;
		}

		public override string ToString()
		{
			// Elevation is printed twice, in radians and in degrees.
			return string.Format(StringTable.Get(-510420922), new object[] { this.direction.X, this.direction.Y, this.direction.Z, this.elevation, Utility.RadToDeg(this.elevation) });
		}
	}

	/// <summary>
	/// Parsed like PatternEntity: one parent pointer, a delimited list of child pointers and a
	/// trailing flag. The reference vector and label are filled separately by SetReference.
	/// </summary>
	internal sealed class ReferenceEntity : ItemBase
	{
		private List<int> childIds;

		private int parentId;

		internal ItemBase parent;

		private bool flag;

		internal List<Curve2> children;

		internal string label3 = string.Empty;

		/// <summary>
		/// Starts as (-1, -1, -1) with isSet false until SetReference is called.
		/// </summary>
		internal double[] referenceVector;

		internal bool isSet;

		internal ReferenceEntity(int data, string prev, string suc, Hashtable items) : base(data, prev, suc, items)
		{
			this.childIds = null;
			this.children = null;
			this.parent = null;
			this.parentId = -1;
			this.flag = false;
			this.referenceVector = new double[3];
			this.referenceVector[0] = -1d;
			this.referenceVector[1] = -1d;
			this.referenceVector[2] = -1d;
			this.ResetResolved();
		}

		public bool IsFlagged()
		{
			return this.flag;
		}

		internal override void ResetResolved()
		{
			this.isResolved = false;
			ParseState eState = this.state;
			string work;
			string strTemp;
			string remaining;
			int curvePtr;
			int startIdx;
			int endIdx;
			int entityN;
			int i;
			int temp;
			Curve2 surf;
			switch (eState)
			{
			case ParseState.Unparsed:
				work = this.text;
				strTemp = string.Empty;
				curvePtr = -1;
				TokenReader.NextToken(ref work, ref strTemp);
				strTemp = strTemp.Trim();
				// As with child pointers, the first character is dropped before the parent id is
				// parsed. A parse failure stores -1.
				strTemp = strTemp.Remove(0, 1);
				if (int.TryParse(strTemp, out curvePtr))
				{
					this.parentId = curvePtr;
				}
				else
				{
					this.parentId = -1;
				}
				startIdx = work.IndexOf(StringTable.Get(-510197731));
				endIdx = work.IndexOf(StringTable.Get(-510197420));
				this.childIds = new List<int>();
				remaining = work.Substring(startIdx + 1, endIdx - startIdx - 1);
				while (remaining.Length > 0)
				{
					TokenReader.NextToken(ref remaining, ref strTemp);
					strTemp = strTemp.Trim();
					strTemp = strTemp.Remove(0, 1);
					if (int.TryParse(strTemp, out curvePtr))
					{
						entityN = curvePtr;
					}
					else
					{
						entityN = -1;
					}
					this.childIds.Add(entityN);
				}
				// One more character after the closing marker is dropped, and the trimmed
				// remainder must equal the StringTable text exactly for flag to be true.
				work = work.Remove(0, endIdx + 1);
				work = work.Remove(0, 1);
				work = work.Trim();
				if (work == StringTable.Get(-510168274))
				{
					this.flag = true;
				}
				else
				{
					this.flag = false;
				}
				this.isResolved = false;
				this.state = ParseState.Parsed;
				break;
			case ParseState.Parsed:
				// Non-Curve2 lookups add null. Resolution needs at least one child id and a parent
				// that was found.
				this.children = new List<Curve2>();
				for (i = 0; i < this.childIds.Count; i++)
				{
					temp = this.childIds[i];
					surf = this.FindById(temp, this.itemTable) as Curve2;
					this.children.Add(surf);
				}
				this.parent = this.FindById(this.parentId, this.itemTable);
				if (this.childIds.Count > 0 && this.parent != null)
				{
					this.isResolved = true;
					this.state = ParseState.Resolved;
					break;
				}
				break;
			case ParseState.Resolved:
				this.isResolved = true;
				break;
			}
		}

		/// <summary>
		/// Copies only the first three entries, so vt needs at least three. It also marks the
		/// reference as set.
		/// </summary>
		internal void SetReference(double[] vt, string st)
		{
			this.isSet = true;
			this.referenceVector[0] = vt[0];
			this.referenceVector[1] = vt[1];
			this.referenceVector[2] = vt[2];
			this.label3 = st;
		}

		/// <summary>
		/// Writes into the caller's array, which needs at least three entries. If SetReference was
		/// never called, it yields the -1 defaults.
		/// </summary>
		public void GetReference(ref double[] vt, ref string st)
		{
			vt[0] = this.referenceVector[0];
			vt[1] = this.referenceVector[1];
			vt[2] = this.referenceVector[2];
			st = this.label3;
		}
	}

	internal sealed class PlaneEquation2
	{
		private int id;

		private double[] values;

		/// <summary>
		/// The id defaults to -1 unless the five-argument constructor supplies one.
		/// </summary>
		public PlaneEquation2(double x, double y, double z, double w)
		{
			this.SetId(-1);
			this.values = new double[4];
			this.values[0] = x;
			this.values[1] = y;
			this.values[2] = z;
			this.values[3] = w;
		}

		public PlaneEquation2(double x, double y, double z, double w, int data)
		{
			this.SetId(data);
			this.values = new double[4];
			this.values[0] = x;
			this.values[1] = y;
			this.values[2] = z;
			this.values[3] = w;
		}

		/// <summary>
		/// Builds a homogeneous point: the first three coordinates with w = 1.
		/// </summary>
		internal PlaneEquation2(CoordinateVector p)
		{
			this.SetId(-1);
			this.values = new double[4];
			this.values[0] = p.GetCoordinates()[0];
			this.values[1] = p.GetCoordinates()[1];
			this.values[2] = p.GetCoordinates()[2];
			this.values[3] = 1d;
		}

		/// <summary>
		/// Returns the internal array itself, so a caller's writes change this object.
		/// </summary>
		public double[] GetValues()
		{
			return this.values;
		}

		public int GetId()
		{
			return this.id;
		}

		public void SetId(int value)
		{
			this.id = value;
		}

		internal int WriteValues()
		{
			// All four values are passed to CoordinateVector.GetIndex, and the resulting index is
			// the only field written to the record.
			int y = CoordinateVector.GetIndex(this.GetValues());
			string seq = string.Empty;
			int numWritten = FileExporter.BeginRecord(StringTable.Get(-510226982), ref seq);
			string strStart = string.Format(StringTable.Get(-510226945), y);
			seq += strStart;
			FileExporter.GetWriter().WriteLine(seq);
			return numWritten;
		}
	}

	/// <summary>
	/// One exported or imported entity. Parameter data builds up in lines through the Add methods.
	/// Pointers are assigned two per entity, and each entity writes a two-line directory entry plus
	/// its parameter lines.
	/// </summary>
	internal class IgesEntity
	{
		private bool marked;

		private bool enabled;

		private string comment;

		protected internal string layerName = Layer.DefaultLayerName;

		protected System.Drawing.Color color;

		protected int number;

		protected bool isVisible;

		protected int level;

		protected int parentCode;

		protected int segmentType;

		protected int pointerIndex;

		protected int entityType;

		protected string trailerText;

		protected int startSequence;

		/// <summary>
		/// The write-side constructor seeds one empty line so LastLine and AppendToLastLine always
		/// have a target.
		/// </summary>
		protected List<string> lines;

		/// <summary>
		/// Nested entities, such as the color entity from AppendNested. FlattenInto places them
		/// before this entity.
		/// </summary>
		internal List<IgesEntity> children;

		protected string name;

		protected int typeFlag;

		protected Entities.colorMethodType colorMethod;

		protected internal int layerIndex;

		public IgesEntity(string pDescription, Entities.colorMethodType pColorMethod, string pLayerName, System.Drawing.Color pColor)
		{
			this.lines = new List<string>
			{
				string.Empty
			};
			this.name = pDescription;
			this.colorMethod = pColorMethod;
			this.layerName = pLayerName;
			this.color = pColor;
			this.typeFlag = 0;
			this.children = new List<IgesEntity>();
		}

		/// <summary>
		/// This constructor leaves lines and children null. The Add methods, AssignStartSequence
		/// and WriteLines need lines set before use.
		/// </summary>
		internal IgesEntity(int pLevelNo, int pTypeNo, int pFormNo, int pPenNo, bool pIsVisible, bool pAllowNonGeomOps, int pColorMethod)
		{
			this.number = pLevelNo;
			this.level = pTypeNo;
			this.parentCode = pFormNo;
			this.segmentType = pPenNo;
			this.isVisible = pAllowNonGeomOps;
			this.typeFlag = pColorMethod;
			this.SetMarked(pIsVisible);
		}

		public int GetLevel()
		{
			return this.level;
		}

		public int GetParentCode()
		{
			return this.parentCode;
		}

		public string GetName()
		{
			return this.name;
		}

		public void SetName(string pDescription)
		{
			this.name = pDescription;
		}

		public int GetTypeFlag()
		{
			return this.typeFlag;
		}

		public void MarkChildVisible(int index, List<IgesEntity> pAssocEntities)
		{
			// Pointers advance by two per entity, so halving gives the list position. For example,
			// index 7 maps to entry 3. Out-of-range indexes are ignored.
			int pos = index / 2;
			if (pos < pAssocEntities.Count)
			{
				pAssocEntities[pos].SetMarked(true);
			}
		}

		public void SetChildPending(int index, List<IgesEntity> pAssocEntities)
		{
			// Unlike MarkChildVisible there is no range check, so an index past the list throws.
			pAssocEntities[index / 2].SetEnabled(true);
		}

		public int GetPointerIndex()
		{
			return this.pointerIndex;
		}

		public void SetPointerIndex(int pPointer)
		{
			this.pointerIndex = pPointer;
		}

		internal int GetLevelInternal()
		{
			return this.level;
		}

		internal bool IsVisible()
		{
			return this.isVisible;
		}

		internal void SetVisible(bool value)
		{
			this.isVisible = value;
		}

		public bool IsMarked()
		{
			return this.marked;
		}

		public void SetMarked(bool value)
		{
			this.marked = value;
		}

		public bool IsEnabled()
		{
			return this.enabled;
		}

		public void SetEnabled(bool value)
		{
			this.enabled = value;
		}

		public int GetNumber()
		{
			return this.number;
		}

		public void SetNumber(int value)
		{
			this.number = value;
		}

		public string GetComment()
		{
			return this.comment;
		}

		public void SetComment(string value)
		{
			this.comment = value;
		}

		internal string StripHeader(string str)
		{
			// Drops everything up to and including the first 'H', so "5HHello" gives "Hello". With
			// no 'H', IndexOf is -1 and the whole string comes back.
			int hPos = str.IndexOf('H');
			return str.Substring(hPos + 1);
		}

		public void AssignPointer(ref int pSeq)
		{
			this.pointerIndex = pSeq;
			// Advances by two because each directory entry spans two lines.
			pSeq += 2;
		}

		/// <summary>
		/// Adds children depth-first before this entity, so dependents come ahead of what refers to
		/// them.
		/// </summary>
		public void FlattenInto(IList<IgesEntity> pList)
		{
			if (this.children != null)
			{
				foreach (IgesEntity eas in this.children)
				{
					eas.FlattenInto(pList);
				}
			}
			pList.Add(this);
		}

		public virtual void AssignSequence(ref int pSeq, string pHeader)
		{
			this.AppendNested(ref pSeq);
		}

		protected void AppendNested(ref int pSeq)
		{
			// For by-layer color, a ColorEntity takes the next pointer and becomes the first
			// child, which WriteRecordPair later points to.
			if (this.colorMethod == Entities.colorMethodType.byLayer)
			{
				IgesEntity col = new ColorEntity(this.color, this.layerName);
				col.AssignPointer(ref pSeq);
				this.children.Add(col);
			}
		}

		public virtual void WriteDirectory(TextWriter pTextWriter, ref int pSeq)
		{
			// The parameter pointer is startSequence, so AssignStartSequence must run first.
			this.WriteRecordPair(pTextWriter, this.startSequence, 0, 0, 0, 0, 0, pSeq, 0, 0);
			pSeq += 2;
		}

		protected void WriteRecordPair(TextWriter pTextWriter, int deSeq, int lo, int aiAtt, int aiWeig, int dep1, int dep2, int ds2, int debs, int deos)
		{
			int colorPointer = 0;
			Entities.colorMethodType colorMethod = this.colorMethod;
			if (colorMethod == Entities.colorMethodType.byLayer && this.children.Count > 0)
			{
				// A negative color number refers to a color definition entity by its directory
				// pointer, rather than naming a color directly.
				colorPointer = -this.children[0].GetPointerIndex();
			}
			// The layer index is written 1-based.
			pTextWriter.WriteLine(string.Format(StringTable.Get(-510419628), new object[] { this.entityType, deSeq, lo, aiAtt, this.layerIndex + 1, aiWeig, dep1, dep2, this.name, ds2 }));
			// The second line records how many parameter lines there are, so lines must be
			// complete before this call.
			pTextWriter.WriteLine(string.Format(StringTable.Get(-510419628), new object[] { this.entityType, debs, colorPointer, this.lines.Count, this.typeFlag, string.Empty, string.Empty, this.trailerText, deos, ds2 + 1 }));
		}

		public virtual void BuildParameters(Dictionary<string, int> lines)
		{
			this.AddInt(this.entityType, ',');
		}

		private string LastLine()
		{
			int lastIdx = this.lines.Count - 1;
			return this.lines[lastIdx];
		}

		private void AppendToLastLine(string stringValue)
		{
			int lastIdx = this.lines.Count - 1;
			this.lines[lastIdx] = this.lines[lastIdx] + stringValue;
		}

		protected void AddFlag(bool boolValue, char delimiter)
		{
			this.AddInt(Convert.ToByte(boolValue), delimiter);
		}

		protected void AddInt(int intValue, char delimiter)
		{
			string str = intValue.ToString();
			// The delimiter adds one more character, so a field plus delimiter fits in 64 columns.
			// For example, a line of 60 characters plus "1234" gives 64 > 63, so a new line
			// starts. A line of 59 characters plus "1234," ends at 64.
			if (this.LastLine().Length + str.Length > 63)
			{
				this.lines.Add(string.Empty);
			}
			this.AppendToLastLine(str + delimiter.ToString());
		}

		protected void AddDouble(double doubleValue, char delimiter)
		{
			string str = Utility.WriteFloatNumber(doubleValue);
			if (this.LastLine().Length + str.Length > 63)
			{
				this.lines.Add(string.Empty);
			}
			this.AppendToLastLine(str + delimiter.ToString());
		}

		protected void AddText(string stringValue, char delimiter)
		{
			// Text that does not fit on the current line starts on fresh lines in 64-character
			// chunks. A 150-character field fills three lines of 64, 64 and 22, and later values
			// continue on the 22-character line.
			string strWork = WriteIGES.ToHollerithString(stringValue) + delimiter;
			if (this.LastLine().Length + strWork.Length <= 64)
			{
				this.AppendToLastLine(strWork);
				return;
			}
			int times = (int)Math.Ceiling((double)strWork.Length / 64.0);
			for (int i = 0; i < times; i++)
			{
				this.lines.Add(string.Empty);
				int startPos = 64 * i;
				this.AppendToLastLine(strWork.Substring(startPos, (startPos + 64 < strWork.Length) ? 64 : (strWork.Length - startPos)));
			}
		}

		public void AssignStartSequence(ref int pIndexCount)
		{
			// Must run after all parameters are added, because it advances the counter by the
			// final line count.
			this.startSequence = pIndexCount;
			pIndexCount += this.lines.Count;
		}

		public virtual void WriteLines(TextWriter pTextWriter, ref int pSeq)
		{
			for (int i = 0; i < this.lines.Count; i++)
			{
				string lineString = this.lines[i];
				// Each line carries this entity's directory pointer and the next running sequence
				// number.
				pTextWriter.WriteLine(string.Format(StringTable.Get(-510419830), lineString, this.pointerIndex, pSeq++));
			}
		}

		/// <summary>
		/// Splits a parameter record into fields. Number fields have 'D' exponents turned into 'E',
		/// and Hollerith fields that were split on commas in their text are joined back together.
		/// </summary>
		internal static string[] SplitFields(string m_Text)
		{
			int i;
			// The last character is the record terminator, which is removed before splitting.
			string[] vals = m_Text.Remove(m_Text.Length - 1, 1).Split(new char[] { ',' });
			string strbasic;
			List<string> list = new List<string>(vals.Length);
			for (i = 0; i < vals.Length; i++)
			{
				int d = vals[i].IndexOf('H');
				if (d == -1)
				{
					// For example, "1.5D2" becomes "1.5E2".
					list.Add(vals[i].Replace('D', 'E'));
				}
				else
				{
					int strDim = ReadIGES.ParseInteger(vals[i].Substring(0, d));
					strbasic = IgesEntity.SkipHollerithPrefix(vals[i]);
					// This compares the text length with the declared text length, so a split
					// shows up as a field shorter than its count.
					if (strbasic.Length < strDim)
					{
						// Following fields are joined on until the declared length is reached or
						// the fields run out. The i-- undoes the final increment so the loop's own
						// i++ lands on the first field not yet used.
						i++;
						while (strbasic.Length < strDim && i < vals.Length)
						{
							strbasic = strbasic + StringTable.Get(-510142168) + vals[i++];
						}
						i--;
					}
					list.Add(strbasic);
				}
			}
			return list.ToArray();
		}

		private static string SkipHollerithPrefix(string str)
		{
			int lastNumDigit = 0;
			// Skips the leading digits and the single H that ends the length prefix.
			while (lastNumDigit < str.Length && char.IsDigit(str[lastNumDigit]))
			{
				lastNumDigit++;
			}
			// A field with no digits but a leading 'H', such as "HELLO", loses that 'H' and
			// becomes "ELLO".
			if (lastNumDigit < str.Length && str[lastNumDigit] == 'H')
			{
				lastNumDigit++;
			}
			return str.Substring(lastNumDigit);
		}

		/// <summary>
		/// The base version reads nothing, and derived types fill in their own parsing.
		/// </summary>
		internal virtual void ParseParameters(string m_Text, List<IgesEntity> lines)
		{
		}

		/// <summary>
		/// The base version yields no entity.
		/// </summary>
		internal virtual Entities.Entity ToEntity(List<IgesEntity> pE, BlockKeyedCollection pBlocks, bool pIsIGES400)
		{
			return null;
		}

		/// <summary>
		/// Maps color numbers 1 to 8 to fixed colors. Any other number, including 0, falls back to
		/// black, the same as 1.
		/// </summary>
		public static System.Drawing.Color GetColorForIndex(int index)
		{
			System.Drawing.Color result;
			switch (index)
			{
			case 1:
				result = System.Drawing.Color.Black;
				break;
			case 2:
				result = System.Drawing.Color.Red;
				break;
			case 3:
				result = System.Drawing.Color.Green;
				break;
			case 4:
				result = System.Drawing.Color.Blue;
				break;
			case 5:
				result = System.Drawing.Color.Yellow;
				break;
			case 6:
				result = System.Drawing.Color.Magenta;
				break;
			case 7:
				result = System.Drawing.Color.Cyan;
				break;
			case 8:
				result = System.Drawing.Color.White;
				break;
			default:
				result = System.Drawing.Color.Black;
				break;
			}
			return result;
		}
	}
}
