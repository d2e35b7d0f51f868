/*
 * Holds one bounded-curve item. It ties a referenced geometry item either to a start and end
 * parameter pair or to two referenced points, and it carries a flipped flag. Items read from a
 * file move through ResetResolved one step per call: the first call parses the record text into
 * ids and parameters, a later call looks those ids up in itemTable, and a further call only
 * confirms resolution. Items built in memory from a Carrier skip parsing. WriteRecord first writes
 * the referenced geometry's own record, then emits a code 110 record whose layout depends on
 * isComposite and on whether endpoint points exist.
 */
using System;
using System.Collections;
using System.Collections.Generic;

using devDept.Geometry;

namespace devDept.Eyeshot.Translators
{
	internal sealed class BoundedCurve : ItemBase
	{

		#region Fields

		private string label;

		/// <summary>
		/// Id of the referenced geometry item as read from the record; it stays -1 when the token
		/// does not parse, and it is passed unchanged to FindById in the Parsed step.
		/// </summary>
		private int targetId;

		private double startParameter;

		private double endParameter;

		/// <summary>
		/// Ids of the start and end point items when the record gives them; they are parsed as
		/// integers but kept as doubles, and a non-composite curve resolves its points only when
		/// both are above zero.
		/// </summary>
		private double startId;

		private double endId;

		/// <summary>
		/// Chooses both how the Parsed step resolves points and which record layout WriteRecord
		/// emits; it is set by the &amp;123&amp; marker when parsing, or by the polyLine argument
		/// when built in memory.
		/// </summary>
		private bool isComposite;

		internal ItemBase geometry;

		/// <summary>
		/// Endpoint points in order, index 0 the start and index 1 the end; while this is null,
		/// WriteRecord falls back to the parameter layout.
		/// </summary>
		private List<CoordinateVector> curves;

		/// <summary>
		/// Point item ids collected during parsing, in reading order; the Parsed step turns each
		/// one into an entry of curves.
		/// </summary>
		private List<int> curveIds;

		/// <summary>
		/// True when the record's final token is exactly "0"; WriteRecord writes it back as "0",
		/// and as "1" when false.
		/// </summary>
		public bool flipped;

		#endregion



		#region Constractor

		/// <summary>
		/// Sets every id and parameter to -1 as a not-found marker, then calls ResetResolved at
		/// once, so the record text is parsed during construction whenever state starts at Initial.
		/// </summary>
		internal BoundedCurve(int diretoryPointer, string arguments, string version, Hashtable IGESEntitiesTable)
			: base(diretoryPointer, arguments, version, IGESEntitiesTable)
		{
			targetId = -1;
			geometry = null;
			startParameter = -1.0;
			endParameter = -1.0;
			startId = -1.0;
			endId = -1.0;
			flipped = false;

			isComposite = false;
			curveIds = new List<int>();

			ResetResolved();
		}


		/// <summary>
		/// Builds an item for export from an in-memory target; curves stays null, so WriteRecord
		/// uses the start and end parameter layout.
		/// </summary>
		public BoundedCurve(Carrier iRef, double start, double end, bool polyLine)
		{
			geometry = iRef.Target;
			isComposite = polyLine;
			startParameter = start;
			endParameter = end;
		}
		/// <summary>
		/// Builds an item for export whose ends are given as coordinate arrays; they become
		/// curves[0] and curves[1], while startParameter and endParameter keep their default of
		/// zero.
		/// </summary>
		public BoundedCurve(Carrier iRef, double[] start, double[] end, bool polyLine)
		{
			curves = new List<CoordinateVector>();
			isComposite = polyLine;
			geometry = iRef.Target;
			CoordinateVector startPoint = new CoordinateVector(start);
			curves.Add(startPoint);
			CoordinateVector endPoint = new CoordinateVector(end);
			curves.Add(endPoint);
		}
		#endregion
		#region properties

		/// <summary>
		/// This method sets the label string to arg value or returns current value.
		/// </summary>
		public string Label()
		{
			return label;
		}
		public void Label(string value)
		{
			label = value;
		}

		#endregion

		/// <summary>
		/// Advances one step per call. Initial parses and moves to Parsed without resolving. Parsed
		/// looks up ids and moves to Resolved only when the geometry is found. Resolved only sets
		/// isResolved.
		/// </summary>
		internal override void ResetResolved()
		{
			isResolved = false;

			switch (state)
			{
				case ParseState.Initial:

					// Works on a copy of the record text; ReadToken takes buffer and dummy by
					// reference and is called once per field, so fields are consumed in order.
					string buffer = text;
					string dummy = string.Empty;

					// A record carrying the &123& marker is read as the composite form: a target
					// id followed by two point references.
					if (buffer.Contains("&123&"))
					{
						isComposite = true;
						TokenReader.ReadToken(ref buffer, ref dummy);
						dummy = dummy.Trim();
						// Drops the first character of the trimmed token before parsing the id; an
						// unparsable remainder gives -1.
						dummy = dummy.Remove(0, 1);

						int tempInt;
						if (int.TryParse(dummy, out tempInt))
							targetId = tempInt;
						else
							targetId = -1;

						TokenReader.ReadToken(ref buffer, ref dummy);
						
						dummy = dummy.Trim();
						// Strips everything through the first '(' plus one more character, then
						// parses up to the next ')'; for the token "A(x12)" the steps give
						// "(x12)", "x12)", "12)" and then 12.
						int indexFoundChar = dummy.IndexOf("(");
						if (indexFoundChar > -1)
						{
							// Selecting index of the point
							indexFoundChar = dummy.IndexOf("(");
							dummy = dummy.Remove(0, 1);
							dummy = dummy.Remove(0, indexFoundChar);
							dummy = dummy.Trim();
							dummy = dummy.Remove(0, 1);

							indexFoundChar = dummy.IndexOf(")");
							int temp;
							if (int.TryParse(dummy.Substring(0, indexFoundChar), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, out temp))
							{
								curveIds.Add(temp);
							}
							else
							{
								curveIds.Add(temp);
							}
						}

						// The second point reference is read the same way from the next token.
						TokenReader.ReadToken(ref buffer, ref dummy);
						indexFoundChar = dummy.IndexOf("(");
						if (indexFoundChar > -1)
						{
							// Selecting index of the point
							indexFoundChar = dummy.IndexOf("(");
							dummy = dummy.Remove(0, 1);
							dummy = dummy.Remove(0, indexFoundChar);
							dummy = dummy.Trim();
							dummy = dummy.Remove(0, 1);

							indexFoundChar = dummy.IndexOf(")");
							int temp;
							if (int.TryParse(dummy.Substring(0, indexFoundChar), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, out temp))
							{
								curveIds.Add(temp);
							}
							else
							{
								curveIds.Add(temp);
							}
						}
					}
					else
					{
						#region Neutral entity
						// Without the marker, the fields are read as target id, start field and
						// end field, before the shared flip token.
						TokenReader.ReadToken(ref buffer, ref dummy);
						dummy = dummy.Trim();
						dummy = dummy.Remove(0, 1);

						// Catch the integer pointer to the referenced entity
						int temp;
						if (int.TryParse(dummy, out temp))
							targetId = temp;
						else
							targetId = -1;	

						// Handling the start parameter
						TokenReader.ReadToken(ref buffer, ref dummy);
						dummy = dummy.Trim();
						// A start field with no '(' leaves startParameter at -1.
						int indexFoundChar = dummy.IndexOf("(");
						string dummy2 = string.Empty;
						if (indexFoundChar > -1)
						{
							indexFoundChar = dummy.IndexOf("(");
							dummy = dummy.Remove(0, 1);
							dummy = dummy.Remove(0, indexFoundChar);
							dummy = dummy.Trim();

							double tempDouble;
							// After stripping through the first '(', a second '(' marks a point
							// reference; otherwise the field holds a plain parameter.
							if (dummy.Contains("("))
							{
								dummy = dummy.Remove(0, 1);
								int pointerStart;
								if (int.TryParse(dummy, out pointerStart))
									startId = pointerStart;
								else
									startId = -1;

								// In the point-reference case, the parameter comes from the still
								// unread text, between '(' and ')' in the part before the next
								// comma, and then one more token is consumed.
								dummy = buffer;
								indexFoundChar = dummy.IndexOf(",");
								string tempString1 = dummy.Substring(0, indexFoundChar);
								indexFoundChar = tempString1.IndexOf("(");
								string tempString2 = tempString1.Remove(0, indexFoundChar).Remove(0, 1).Trim();
								indexFoundChar = tempString2.IndexOf(")");
								if (Utility.DoubleTryParse(tempString2.Substring(0, indexFoundChar), out tempDouble))
									startParameter = tempDouble;
								else
									startParameter = -1;

								TokenReader.ReadToken(ref buffer, ref dummy);
							}
							else
							{
								// A '(' after position zero is removed together with everything
								// before it.
								if (dummy.IndexOf("(") > 0)
								{
									indexFoundChar = dummy.IndexOf("(");
									dummy = dummy.Remove(0, indexFoundChar);
									dummy = dummy.Trim();
									dummy = dummy.Remove(0, 1);
								}

								// The double before the next ')' becomes the parameter; for
								// example, "P(0.25)" reduces to "0.25)" and gives 0.25.
								indexFoundChar = dummy.IndexOf(")");
								if (Utility.DoubleTryParse(dummy.Substring(0, indexFoundChar), out tempDouble))
									startParameter = tempDouble;
								else
									startParameter = -1;
							}
						}


						// Handling the end parameter
						TokenReader.ReadToken(ref buffer, ref dummy);
						// The end field follows the same two cases as the start field, filling
						// endId and endParameter.
						indexFoundChar = dummy.IndexOf("(");

						if (indexFoundChar > -1)
						{
							indexFoundChar = dummy.IndexOf("(");
							dummy = dummy.Remove(0, 1);
							dummy = dummy.Remove(0, indexFoundChar);
							dummy = dummy.Trim();

							double tempDouble;
							if (dummy.Contains("("))
							{
								dummy = dummy.Remove(0, 1);
								int pointerEnd;
								if (int.TryParse(dummy, out pointerEnd))
									endId = pointerEnd;
								else
									endId = -1;

								dummy = buffer;
								indexFoundChar = dummy.IndexOf(",");
								string tempString1 = dummy.Substring(0, indexFoundChar);
								indexFoundChar = tempString1.IndexOf("(");
								string tempString2 = tempString1.Remove(0, indexFoundChar).Remove(0, 1).Trim();
								indexFoundChar = tempString2.IndexOf(")");
								if (Utility.DoubleTryParse(tempString2.Substring(0, indexFoundChar), out tempDouble))
									endParameter = tempDouble;
								else
									endParameter = -1;

								TokenReader.ReadToken(ref buffer, ref dummy);
							}
							else
							{
								if (dummy.IndexOf("(") > 0)
								{
									indexFoundChar = dummy.IndexOf("(");
									dummy = dummy.Remove(0, indexFoundChar);
									dummy = dummy.Trim();
									dummy = dummy.Remove(0, 1);
								}

								indexFoundChar = dummy.IndexOf(")");
								if (Utility.DoubleTryParse(dummy.Substring(0, indexFoundChar), out tempDouble))
									endParameter = tempDouble;
								else
									endParameter = -1;
							}
						}
						else if (indexFoundChar == -1 && dummy.Contains("("))
						{
							dummy = dummy.Remove(0, 1);
							indexFoundChar = dummy.IndexOf(")");
							dummy = dummy.Substring(0, indexFoundChar);
							int pointer;
							if (int.TryParse(dummy, out pointer))
								startId = pointer;
							else
								startId = -1;
							curveIds.Add(pointer);

							dummy = buffer;
							indexFoundChar = dummy.IndexOf(",");
							string tempString1 = dummy.Substring(0, indexFoundChar);
							indexFoundChar = tempString1.IndexOf("(");
							string tempString2 = tempString1.Remove(0, indexFoundChar).Remove(0, 1).Trim();
							indexFoundChar = tempString2.IndexOf(")");
							string tempString3 = tempString2.Substring(0, indexFoundChar);
							int openIndex = tempString3.IndexOf("(");

							double tempDouble;
							if (Utility.DoubleTryParse(tempString3.Remove(0, openIndex + 1).Trim(), out tempDouble))
								endParameter = tempDouble;
							else
								endParameter = -1;

							TokenReader.ReadToken(ref buffer, ref dummy2);
							dummy2 = buffer.Remove(0, 1);
							indexFoundChar = dummy2.IndexOf(")");
							dummy2 = dummy2.Substring(0, indexFoundChar);
							int pointerEnd;
							if (int.TryParse(dummy2, out pointerEnd))
								endId = pointerEnd;
							else
								endId = -1;
							curveIds.Add(pointerEnd);

							TokenReader.ReadToken(ref buffer, ref dummy);
							dummy = buffer.Trim();
						}
						#endregion
					}

					// Shared by both forms: the next token is the flip flag, and only the exact
					// text "0" sets flipped.
					TokenReader.ReadToken(ref buffer, ref dummy);
					dummy = dummy.Trim();
					if (dummy == "0")
						flipped = true;
					else
						flipped = false;

					// Parsing never resolves; state Parsed makes the next call do the lookups.
					isResolved = false;
					state = ParseState.Parsed;

					return;

				case ParseState.Parsed:
					if (isComposite == true)
					{
						// The composite form resolves the target and every collected point id; any
						// result that is not a CoordinateVector adds null to curves.
						geometry = FindById(targetId, itemTable);

						curves = new List<CoordinateVector>();
						for (int count = 0; count < curveIds.Count; count++)
						{
							int pointRef = curveIds[count];
							CoordinateVector point = FindById(pointRef, itemTable) as CoordinateVector;

							curves.Add(point);
						}
					}
					else
					{
						geometry = FindById(targetId, itemTable);
						// The non-composite form builds curves only when both point ids were read
						// as positive numbers; otherwise curves is left as it was.
						if (startId > 0 && endId > 0)
						{
							curves = new List<CoordinateVector>();
							for (int count = 0; count < curveIds.Count; count++)
							{
								int pointRef = curveIds[count];
								CoordinateVector point = FindById(pointRef, itemTable) as CoordinateVector;

								curves.Add(point);
							}
						}
					}

					// Only a found target moves the item to Resolved; while the target is missing
					// the state stays Parsed, so later calls retry the lookups.
					if (geometry != null)
					{
						isResolved = true;
						state = ParseState.Resolved;
					}
					break;

				case ParseState.Resolved:
					isResolved = true;
					break;
			}
		}


		/// <summary>
		/// Writes the record to the file and returns the pointer given by the exporter.
		/// </summary>
		internal int WriteRecord()
		{
			// Pointer returned by the target's own record writer (PrintSummary for
			// PlaneDefinition2); it stays -1 when geometry matches none of the listed types,
			// including null.
			int circleCounter = -1;

			if (geometry is PatternEntity)
				circleCounter = (geometry as PatternEntity).WriteRecord();
			else if (geometry is BlockTarget)
				circleCounter = (geometry as BlockTarget).WriteRecord();
			else if (geometry is MeshTarget)
				circleCounter = (geometry as MeshTarget).WriteRecord();
			else if (geometry is BlockEntity)
				circleCounter = (geometry as BlockEntity).WriteRecord();
			else if (geometry is BjjSource)
			{
				BjjSource circle = (geometry as BjjSource);
				// For this target type, the endpoints from curves, when present, are pushed into
				// the target before it writes itself.
				if (curves != null)
					circle.SetEndPoints(curves[0].GetCoordinates(), curves[1].GetCoordinates());
				circleCounter = circle.WriteRecord();
			}
			else if (geometry is FdgSource)
				circleCounter = (geometry as FdgSource).WriteRecord();
			else if (geometry is ArcTarget)
				circleCounter = (geometry as ArcTarget).WriteRecord();
			else if (geometry is PlaneDefinition2)
				circleCounter = (geometry as PlaneDefinition2).PrintSummary();

			
			// Mirrors parsing, where the token "0" set flipped.
			string OPT = string.Empty;
			if (flipped == true)
				OPT = "0";
			else
				OPT = "1";


			int pi = -1;
			string buffer = string.Empty;

			// Composite layout: each point becomes an index through CoordinateVector.FindIndex,
			// and the first two indices are written, so curves needs at least two entries; for
			// example, target pointer 12, indices 3 and 5, not flipped gives "110,12,3,1,5,1;".
			if (isComposite && curves != null)
			{
				string marker = "&123&";
	
				// Taking Sequence of references to the vertices
				List<int> sequenceNumber = new List<int>();
				for (int i = 0, index = curves.Count; i < index; i++)
				{
					int sequence = CoordinateVector.FindIndex(curves[i].GetCoordinates());
					sequenceNumber.Add(sequence);
				}

				// Convert list Index sequence to string
				string s = string.Empty;
				TokenReader.FormatList(sequenceNumber, ref s);

				// Writing file
				pi = FileExporter.BeginRecord("110,", ref buffer);
				string tmp1 = string.Format("110,{0},{1},1,{2},{3};", circleCounter, sequenceNumber[0], sequenceNumber[1], OPT, marker);
				buffer += tmp1;
			}
			else
			{
				if (curves != null)
				{
					List<int> sequenceNumber = new List<int>();
					for (int i = 0, index = curves.Count; i < index; i++)
					{
						int sequence = CoordinateVector.FindIndex(curves[i].GetCoordinates());
						sequenceNumber.Add(sequence);
					}

					string zValue = "0.0000000E+00";
					// Parameters are written in exponent form with invariant culture, so 0.5
					// becomes "5.0000000E-01" whatever the current locale.
					string startText = startParameter.ToString("0.0000000E+00", System.Globalization.CultureInfo.InvariantCulture.NumberFormat);
					string endText = endParameter.ToString("0.0000000E+00", System.Globalization.CultureInfo.InvariantCulture.NumberFormat);

					// Writing file
					pi = FileExporter.BeginRecord("110,", ref buffer);
					string tmp1 = string.Format("110,{0},{1},1,{2},{3};", circleCounter, startText, endText, OPT, zValue, sequenceNumber[0], sequenceNumber[1]);
					buffer += tmp1;
				}
				else
				{
					// The parameter-only layout repeats the target pointer after the flag and ends
					// with a zero value; for example, pointer 8, parameters 0.5 and 1, not flipped
					// gives "110,8,5.0000000E-01,1.0000000E+00,1,8,0.0000000E+00;".
					string zValue = "0.0000000E+00";
					string startText = startParameter.ToString("0.0000000E+00", System.Globalization.CultureInfo.InvariantCulture.NumberFormat);
					string endText = endParameter.ToString("0.0000000E+00", System.Globalization.CultureInfo.InvariantCulture.NumberFormat);

					pi = FileExporter.BeginRecord("110,", ref buffer);
					string tmp1 = string.Format("110,{0},{1},{2},{3},{0},{4};", circleCounter, startText, endText, OPT, zValue);
					buffer += tmp1;
				}
			}

			// Writting down the current line into the iges file
			FileExporter.GetWriter().WriteLine(buffer);

			// Callers get the pointer from BeginRecord; the target's pointer appears only inside
			// the record text.
			return pi;
		}

		/// <summary>
		/// Holds -1 when the parsed start field was missing or unreadable.
		/// </summary>
		internal double StartParameter()
		{
			return startParameter;
		}

		internal double EndParameter()
		{
			return endParameter;
		}

		public bool IsComposite()
		{
			return isComposite;
		}

		/// <summary>
		/// Returns the internal list itself, which is null until the second constructor or the
		/// Parsed step sets it.
		/// </summary>
		internal List<CoordinateVector> Curves()
		{
			return curves;
		}
	}
}
