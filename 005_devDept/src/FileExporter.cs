/*
 * Writes a drawing model to a stream as numbered text records, one line per record. Each record
 * takes the next id from a static counter, and later records refer to earlier ones by those ids.
 * Callers supply data through the SetBlocks and SetInsertions setters, then call Write. Write
 * emits a header, block groups with their instance links, carrier groups, element records,
 * drawing-item records and a footer, in that order, then closes the stream. Lookup tables keyed by
 * group label, record id and transform id carry ids between passes over the block groups, so the
 * passes must run in order. The writer and the id counter are static, so a second exporter
 * replaces the shared writer and restarts numbering at 1.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.Text;
using devDept.Eyeshot;
using devDept.Eyeshot.Translators;
using devDept.Geometry;

internal sealed class FileExporter
{
	/// <summary>
	/// Block groups to export. WriteBlockGroups may shorten or replace this list through
	/// PruneEmptyGroups, and its later passes index into the pruned list.
	/// </summary>
	private List<BlockGroup> blocks;
	private List<DimensionSet> dimensionSets;
	private List<List<Carrier>> carrierGroups;
	private List<Element2> elements;
	private List<ItemBase> items;
	/// <summary>
	/// The constructor sets this to an empty list. CollectHandles appends owner handles to it, and
	/// WriteElementRecords writes per-element item records only while it is still empty.
	/// </summary>
	private List<DrawingItem> drawingItems;

	private string fileName;
	/// <summary>
	/// Maps a plain (non-annotated) group's label to the id obtained for it in the first pass of
	/// WriteBlockGroups.
	/// </summary>
	private Hashtable groupIds;
	/// <summary>
	/// Maps that group id to the list of entity ids written for the group. The group's items record
	/// is built from this list when the group is first instanced.
	/// </summary>
	private Hashtable groupEntityIds;
	/// <summary>
	/// Passed to UnitHelper.WriteContext together with a group's ids and units when block groups
	/// and entity groups are written.
	/// </summary>
	private Hashtable contextTable;
	/// <summary>
	/// Maps an annotation's transform record id to the id of the group it instances.
	/// FindInstanceKey consumes entries, so each transform is linked once.
	/// </summary>
	private Hashtable instanceMap;
	/// <summary>
	/// Filled by IndexRegistry.Register in RegisterId and read by WriteInstanceRelation, keyed by
	/// record id.
	/// </summary>
	private Hashtable registryTable;
	/// <summary>
	/// Maps a transform id to a composite key of parent label, child label and that id. Used for
	/// annotations that reference another annotated group, and resolved and removed in the last
	/// pass of WriteBlockGroups.
	/// </summary>
	private Hashtable nestedInstanceKeys;
	/// <summary>
	/// Maps an annotated group's label to its representation record id, so nested references can
	/// link parent and child representations.
	/// </summary>
	private Hashtable representationIds;
	/// <summary>
	/// Maps an annotated group's label to the id of the items record written for its own contours
	/// and profiles.
	/// </summary>
	private Hashtable annotatedGroupIds;
	private int registryIndex;
	/// <summary>
	/// Holds the most recent context, representation or reserved id. It is overwritten often and
	/// read only right after being set.
	/// </summary>
	private int currentId;
	/// <summary>
	/// Created on first use by MarkUsed and null until a plain group is first instanced.
	/// </summary>
	private List<string> usedNames;
	/// <summary>
	/// Labels of groups that carry annotations, in first-pass order. Membership decides whether an
	/// annotation is a nested reference to another annotated group.
	/// </summary>
	private List<string> annotatedGroupNames;
	private string errorMessage = StringTable.Get(-510227215);

	/// <summary>
	/// Shared by every instance and by the static BeginRecord, NextId and GetWriter helpers; each
	/// constructor call replaces it.
	/// </summary>
	private static StreamWriter writer = null;
	/// <summary>
	/// Record id counter. Ids start at 1 and rise by one for every record or reserved id.
	/// </summary>
	private static int nextId = 1;
	/// <summary>
	/// Static lookup maps read through TryGetForward and TryGetReverse. The constructor does not
	/// clear them, so their contents outlive a single export.
	/// </summary>
	internal static Dictionary<int, int> forwardMap = new Dictionary<int, int>();
	internal static Dictionary<int, int> reverseMap = new Dictionary<int, int>();

	/// <summary>
	/// Writes to the caller's stream when one is given, otherwise creates or truncates the named
	/// file. Output is ASCII, so characters outside that range are replaced by the encoder. The
	/// writer is handed back to weInsert, and the id counter is reset so the new export starts
	/// numbering at 1.
	/// </summary>
	public FileExporter(WriteFileAsync weInsert)
	{
		fileName = weInsert.FileName;
		writer = new StreamWriter(weInsert.Stream ?? File.Open(weInsert.FileName, FileMode.Create, FileAccess.Write), Encoding.ASCII);
		weInsert.SetWriter(writer);
		groupIds = new Hashtable();
		groupEntityIds = new Hashtable();
		contextTable = new Hashtable();
		instanceMap = new Hashtable();
		registryTable = new Hashtable();
		nestedInstanceKeys = new Hashtable();
		representationIds = new Hashtable();
		annotatedGroupIds = new Hashtable();
		annotatedGroupNames = new List<string>();
		usedNames = null;
		drawingItems = new List<DrawingItem>();
		nextId = 1;
	}

	/// <summary>
	/// Returns the live list, including any handles CollectHandles added during Write.
	/// </summary>
	public List<DrawingItem> GetInsertions()
	{
		return drawingItems;
	}

	/// <summary>
	/// Replaces the drawing items list, exactly as SetInsertions does. The list must not be null,
	/// since WriteDrawingItems and AddHandles use it without checking.
	/// </summary>
	public void SetBlocks(List<DrawingItem> drawingItemList)
	{
		drawingItems = drawingItemList;
	}

	public void SetBlocks(List<BlockGroup> blockList)
	{
		blocks = blockList;
	}

	public void SetBlocks(List<Element2> elementList)
	{
		elements = elementList;
	}

	public void SetBlocks(List<DimensionSet> dimensionSetList)
	{
		dimensionSets = dimensionSetList;
	}

	public void SetBlocks(List<ItemBase> itemList)
	{
		items = itemList;
	}

	public void SetInsertions(List<DrawingItem> drawingItemList)
	{
		drawingItems = drawingItemList;
	}

	public void SetBlocks(List<List<Carrier>> carrierGroupList)
	{
		carrierGroups = carrierGroupList;
	}

	/// <summary>
	/// Returns false without writing anything when CheckWriter rejects the state; otherwise returns
	/// true or throws.
	/// </summary>
	public bool Write(string _FileName, string _AssemblyName, string _AssemblyDescription, linearUnitsType linearUnits, angularUnitsType angularUnits, WorkUnit instance, BackgroundWorker bw, DoWorkEventArgs workerEvent)
	{
		return WriteCore(_FileName, _AssemblyName, _AssemblyDescription, linearUnits, angularUnits, instance, bw, workerEvent);
	}

	private bool WriteCore(string _FileName, string _AssemblyName, string _AssemblyDescription, linearUnitsType linearUnits, angularUnitsType angularUnits, WorkUnit instance, BackgroundWorker bw, DoWorkEventArgs workerEvent)
	{
		// Returns before the try block, so on this path neither the footer is written nor the
		// stream closed.
		if (!CheckWriter()) return false;

		try
		{
			WriteHeader(_FileName, _AssemblyName, _AssemblyDescription);
			WriteData(linearUnits, angularUnits, instance, bw, workerEvent);
		}
		catch (Exception ex)
		{
			((WriteFileAsync)instance).errorLog.AppendLine(ex.Message);
			((WriteFileAsync)instance).errorLog.AppendLine();
			// The message is appended to the caller's error log first, then rethrown as an
			// EyeshotException carrying only the message. instance must be a WriteFileAsync for
			// these casts to succeed.
			throw new EyeshotException(ex.Message);
		}
		finally
		{
			// Runs on success, cancellation and exception alike, so the footer is written and the
			// stream closed in every case once writing has started.
			ExportLog.WriteFooter();
			((WriteFileAsync)instance).CloseStream();
		}

		return true;
	}

	/// <summary>
	/// Order matters. CollectHandles grows drawingItems, so it must run before WriteElements, which
	/// tests that list for emptiness, and before WriteDrawingItems, which iterates it.
	/// </summary>
	private void WriteData(linearUnitsType linearUnits, angularUnitsType angularUnits, WorkUnit instance, BackgroundWorker bw, DoWorkEventArgs workerEvent)
	{
		// Only block groups are guarded here; the other steps check their own inputs.
		if (blocks != null && blocks.Count > 0)
		{
			WriteBlockGroups(linearUnits, angularUnits, instance, bw, workerEvent);
		}
		WriteCarrierGroups();
		CollectHandles(linearUnits, angularUnits);
		WriteElements(linearUnits, angularUnits, instance, bw, workerEvent);
		WriteDrawingItems(linearUnits, angularUnits, instance, bw, workerEvent);
	}

	/// <summary>
	/// For each item, writes one record for its entities and one for its elements. It then writes
	/// one set and representation covering all element ids, one record covering all entity ids, and
	/// finally one record per item for its groups. Cancellation returns at once, leaving the rest
	/// of this method's records unwritten.
	/// </summary>
	private void WriteDrawingItems(linearUnitsType linearUnits, angularUnitsType angularUnits, WorkUnit instance, BackgroundWorker bw, DoWorkEventArgs workerEvent)
	{
		if (drawingItems.Count > 0)
		{
			List<int> entityIds = new List<int>();
			List<int> elementIds = new List<int>();

			foreach (DrawingItem item in drawingItems)
			{
				if (item.Entities != null)
				{
					// Writes each entity and returns the new ids; unsupported entity types yield
					// no id.
					List<int> ids = CollectEntityHandles(item.Entities);
					if (ids.Count > 0)
					{
						for (int j = 0; j < ids.Count; j++)
						{
							entityIds.Add(ids[j]);
							// Progress is reported per id within this item, so the bar restarts
							// for each item. A false result means the work was cancelled.
							if (!instance.UpdateProgressAndCheckCancelled(j, ids.Count, ((WriteFileAsync)instance).ComposingEntitiesText, bw, workerEvent, false))
								return;
						}

						string joined = string.Empty;
						// The joined text goes into this item's record, while the same ids are
						// also kept in entityIds for the aggregated record below.
						TokenReader.Join(ids, ref joined);

						string record = string.Empty;
						BeginRecord(StringTable.Get(-510224545), ref record);
						// The format receives the item's label, its description and the joined
						// ids.
						string body = string.Format(StringTable.Get(-510226820), item.label, item.Description, joined);
						record += body;
						record += TokenReader.EndOfLine;
						GetWriter().WriteLine(record);
						instance.UpdateProgressTo100(((WriteFileAsync)instance).ComposingEntitiesText, bw);
					}
				}

				if (item.Elements != null)
				{
					// Each element gets a geometry record plus a record that references it; the
					// referencing ids are returned.
					List<int> ids = WriteEntityRefs(item.Elements);
					if (ids.Count > 0)
					{
						for (int l = 0; l < ids.Count; l++)
						{
							elementIds.Add(ids[l]);
							if (!instance.UpdateProgressAndCheckCancelled(l, ids.Count, ((WriteFileAsync)instance).ComposingEntitiesText, bw, workerEvent, false))
								return;
						}

						string joined = string.Empty;
						TokenReader.Join(ids, ref joined);

						string record = string.Empty;
						BeginRecord(StringTable.Get(-510224545), ref record);
						string body = string.Format(StringTable.Get(-510226820), item.label, item.Description, joined);
						record += body;
						record += TokenReader.EndOfLine;
						GetWriter().WriteLine(record);
						instance.UpdateProgressTo100(((WriteFileAsync)instance).ComposingEntitiesText, bw);
					}
				}
			}

			// Element ids from every item go into one set record bound to a single context, and
			// one representation then wraps that set.
			if (elementIds.Count > 0)
			{
				// The context id is obtained once and referenced from both the set record and the
				// representation record.
				int contextId = UnitHelper.WriteContext(linearUnits, angularUnits);
				List<int> setIds = new List<int>();

				string joined = string.Empty;
				string setRecord = string.Empty;
				TokenReader.Join(elementIds, ref joined);
				int setId = BeginRecord(StringTable.Get(-510223877), ref setRecord);
				setRecord = setRecord + joined + StringTable.Get(-510142168);
				string contextRef = StringTable.Get(-510154053) + Convert.ToString(contextId);
				setRecord += contextRef;
				setRecord += TokenReader.EndOfLine;
				GetWriter().WriteLine(setRecord);

				// The set id is registered through RegisterId under a fixed name before the
				// representation is written.
				RegisterId(setId, StringTable.Get(-510187883));
				setIds.Add(setId);

				string representationRecord = string.Empty;
				BeginRecord(StringTable.Get(-510222781), ref representationRecord);
				string setJoined = string.Empty;
				TokenReader.Join(setIds, ref setJoined);
				representationRecord = representationRecord + setJoined + StringTable.Get(-510142168);
				contextRef = StringTable.Get(-510154053) + Convert.ToString(contextId);
				representationRecord += contextRef;
				representationRecord += TokenReader.EndOfLine;
				GetWriter().WriteLine(representationRecord);
			}

			// Entity ids from all items form one record, which WriteRepresentation then wraps with
			// its own context.
			if (entityIds.Count > 0)
			{
				string joined = string.Empty;
				string record = string.Empty;
				List<int> recordIds = new List<int>();
				TokenReader.Join(entityIds, ref joined);
				int recordId = BeginRecord(StringTable.Get(-510226858), ref record);
				record += joined;
				record += TokenReader.EndOfLine;
				GetWriter().WriteLine(record);
				recordIds.Add(recordId);
				WriteRepresentation(ref recordIds, linearUnits, angularUnits);
			}

			// Groups are written in a separate pass after the aggregated records, so their ids
			// come later in the numbering.
			foreach (DrawingItem item in drawingItems)
			{
				if (item.Groups != null)
				{
					// Only block groups without annotations and CurveTarget entries produce ids
					// here.
					List<int> ids = WriteEntities(item.Groups, linearUnits, angularUnits);
					if (ids.Count > 0)
					{
						string joined = string.Empty;
						TokenReader.Join(ids, ref joined);

						string record = string.Empty;
						BeginRecord(StringTable.Get(-510224545), ref record);
						string body = string.Format(StringTable.Get(-510226820), item.label, item.Description, joined);
						record += body;
						record += TokenReader.EndOfLine;
						GetWriter().WriteLine(record);
						instance.UpdateProgressTo100(((WriteFileAsync)instance).ComposingEntitiesText, bw);
					}
				}
			}
		}
	}

	private void PrepareDimensionSets()
	{
		if (dimensionSets == null || dimensionSets.Count < 1)
			return;

		foreach (DimensionSet dimensionSet in dimensionSets)
		{
			dimensionSet.Prepare();
		}
	}

	private void WriteCarrierGroups()
	{
		if (carrierGroups == null || carrierGroups.Count < 1)
			return;

		foreach (List<Carrier> carriers in carrierGroups)
		{
			CompositeCurveRecord.WriteCarriers(carriers);
		}
	}

	/// <summary>
	/// Walks only the top level of items. Assemblies contribute their Items and composite surfaces
	/// their Children; other item types are skipped.
	/// </summary>
	private void CollectHandles(linearUnitsType linearUnits, angularUnitsType angularUnits)
	{
		if (items == null)
			return;

		foreach (ItemBase item in items)
		{
			AssemblyRecord assembly = item as AssemblyRecord;
			if (assembly != null)
			{
				AddHandles(assembly.Items);
			}
			else
			{
				CompositeSurfaceEntity composite = item as CompositeSurfaceEntity;
				if (composite != null)
				{
					AddHandles(composite.Children);
				}
			}
		}
	}

	/// <summary>
	/// Adds each non-null handle once, checking Contains, so a handle shared by several items is
	/// not duplicated.
	/// </summary>
	private void AddHandles(List<ItemBase> itemList)
	{
		foreach (ItemBase item in itemList)
		{
			if (item.handle != null && !drawingItems.Contains(item.handle))
			{
				drawingItems.Add(item.handle);
			}
		}
	}

	/// <summary>
	/// Returns the ids of all written entities in order. For a block group without annotations,
	/// each contour is written and a context is then requested with the group's ids so far. For
	/// example, with contour ids 12 and 20, the first call sees [12] and the second [12, 20].
	/// Annotated groups and other types add nothing.
	/// </summary>
	public List<int> WriteEntities(List<ItemBase> entities, linearUnitsType linearUnits, angularUnitsType angularUnits)
	{
		List<int> entityIds = new List<int>();
		List<int> scratch = new List<int>();
		List<int> result = new List<int>();

		foreach (ItemBase entity in entities)
		{
			// Cleared per entity, so each context call sees only the current entity's ids.
			entityIds.Clear();
			scratch.Clear();

			if (entity is BlockGroup)
			{
				BlockGroup group = (BlockGroup)entity;
				if (group.GetAnnotations().Count == 0)
				{
					int id = -1;
					if (group.Contours.Count > 0)
					{
						foreach (Contour contour in group.Contours)
						{
							// Write returns the new entity id through id; it stays -1 when the
							// group has no contours.
							contour.Write(group.GetLabel(), scratch, ref id, linearUnits, angularUnits);
							entityIds.Add(id);
							result.Add(id);
							currentId = UnitHelper.WriteContext(entityIds, contextTable, false, group.LinearUnits, group.AngularUnits);
						}
					}

					// A first component of -1 marks an absent vector throughout this class. The
					// link refers to the last contour written, or to -1 if there were none.
					if (group.vector[0] != -1d)
					{
						int reportId = ReportWriter.WriteVectorReport(group.vector);
						LinkVector(reportId, id);
					}
				}
			}
			else if (entity is CurveTarget)
			{
				CurveTarget curve = (CurveTarget)entity;
				int id = -1;
				curve.Write(string.Empty, scratch, ref id);
				entityIds.Add(id);
				result.Add(id);
				// Unlike block groups, the curve's context uses the units passed in rather than
				// units of its own.
				currentId = UnitHelper.WriteContext(entityIds, linearUnits, angularUnits);

				if (curve.vector[0] != -1d)
				{
					int reportId = ReportWriter.WriteVectorReport(curve.vector);
					LinkVector(reportId, id);
				}
			}
		}

		return result;
	}

	/// <summary>
	/// The foreach casts each entry to Element2, so any other item type throws
	/// InvalidCastException. Each geometry record is written before the record that references it,
	/// and the returned list holds the referencing ids.
	/// </summary>
	public List<int> WriteEntityRefs(IList<ItemBase> entities)
	{
		StreamWriter streamWriter = GetWriter();
		List<int> ids = new List<int>();

		foreach (Element2 element in entities)
		{
			int geometryId = 0;
			WriteElementGeometry(ref geometryId, element);

			string record = string.Empty;
			int id = BeginRecord(StringTable.Get(-510228056), ref record);
			string name = StringTable.Get(-510228087) + Convert.ToString(geometryId);
			string body = string.Format(StringTable.Get(-510228070), name, geometryId);

			if (element.vector[0] != -1d)
			{
				int reportId = ReportWriter.WriteVectorReport(element.vector);
				// The link record takes an id after the element record's id but reaches the stream
				// before the element record line.
				LinkVector(reportId, id);
			}

			record += body;
			streamWriter.WriteLine(record);
			ids.Add(id);
		}

		return ids;
	}

	/// <summary>
	/// Dispatches on runtime type and the first match wins, so a type deriving from an earlier one
	/// in the chain takes that earlier branch. Each handled entity writes itself and returns its
	/// record id.
	/// </summary>
	public List<int> CollectEntityHandles(List<ItemBase> entities)
	{
		int id = 0;
		List<int> ids = new List<int>();

		foreach (ItemBase entity in entities)
		{
			int reportId = -1;
			// The scaled report is written before the entity, so its id is lower than the
			// entity's; the link record follows the entity.
			if (entity.vector[0] != -1d)
				reportId = ReportWriter.WriteScaledVectorReport(entity.vector, 0.5);

			if (entity is CoordinateVector)
			{
				id = CoordinateVector.WritePoint((entity as CoordinateVector).GetValues());
			}
			else if (entity is BoundedCurve)
			{
				id = (entity as BoundedCurve).WriteRecord();
			}
			else if (entity is BjjSource)
			{
				id = (entity as BjjSource).Write();
			}
			else if (entity is FdgSource)
			{
				id = (entity as FdgSource).Write();
			}
			else if (entity is CompositeCurveRecord)
			{
				// Composite curves are flattened into carriers and then written through the same
				// routine used for carrier groups.
				List<Carrier> carriers = new List<Carrier>();
				(entity as CompositeCurveRecord).CollectCarriers(ref carriers);
				id = CompositeCurveRecord.WriteCarriers(carriers);
			}
			else if (entity is ChildNode)
			{
				id = (entity as ChildNode).Write();
			}
			else if (entity is BlockEntity)
			{
				id = (entity as BlockEntity).Write();
			}
			else if (entity is PatternEntity)
			{
				id = (entity as PatternEntity).WriteRecord();
			}
			else if (entity is TextEntity)
			{
				id = (entity as TextEntity).Write();
			}
			else if (entity is ArcTarget)
			{
				id = (entity as ArcTarget).Write();
			}
			else if (entity is PlaneDefinition2)
			{
				id = (entity as PlaneDefinition2).PrintSummary();
			}
			else if (entity is BlockTarget)
			{
				id = (entity as BlockTarget).Write();
			}
			else
			{
				// Unrecognised types contribute no id.
				continue;
			}

			if (entity.vector[0] != -1d)
				LinkVector(reportId, id);
			ids.Add(id);
		}

		return ids;
	}

	/// <summary>
	/// Runs three passes over the block groups. The first writes each group's geometry and records
	/// ids by label. The second writes annotation placements, links annotations that reference
	/// plain groups, and writes one representation per annotated group. The third links annotations
	/// that reference other annotated groups, which needs both representations from the second
	/// pass.
	/// </summary>
	private void WriteBlockGroups(linearUnitsType linearUnits, angularUnitsType angularUnits, WorkUnit instance, BackgroundWorker bw, DoWorkEventArgs workerEvent)
	{
		Hashtable groupsByName = new Hashtable();
		foreach (BlockGroup group in blocks)
		{
			// Hashtable.Add throws on a duplicate key, so group labels must be unique.
			groupsByName.Add(group.GetLabel(), group);
		}

		// Pruning can replace or shorten blocks through the ref argument, so the list may be empty
		// afterwards.
		DrawingImporter.PruneEmptyGroups(ref blocks, groupsByName);
		if (blocks == null || blocks.Count < 1)
			return;

		List<int> scratch = new List<int>();
		int lastId = -1;
		int entityId = -1;
		bool hasAnnotations = false;

		// hasAnnotations is true when any group has annotations. It is passed to every context
		// call and decides whether plain groups are registered.
		foreach (BlockGroup group in blocks)
		{
			if (group.GetAnnotations().Count > 0)
			{
				hasAnnotations = true;
				break;
			}
		}

		int count = blocks.Count;

		for (int m = 0; m < count; m++)
		{
			BlockGroup group = blocks[m];
			List<int> ids = new List<int>();

			// Annotated groups write every contour and profile, even empty ones, and keep their
			// own items record under annotatedGroupIds.
			if (group.GetAnnotations().Count > 0)
			{
				annotatedGroupNames.Add(group.GetLabel());

				if (group.Contours.Count > 0)
				{
					foreach (Contour contour in group.Contours)
					{
						contour.Write(group.GetLabel(), scratch, ref lastId, linearUnits, angularUnits);
						entityId = lastId;
						ids.Add(entityId);
						if (contour.vector[0] != -1d)
						{
							int reportId = ReportWriter.WriteVectorReport(contour.vector);
							LinkVector(reportId, entityId);
						}
					}
				}

				if (group.Profiles.Count > 0)
				{
					foreach (CurveTarget profile in group.Profiles)
					{
						profile.Write(group.GetLabel(), scratch, ref lastId);
						entityId = lastId;
						ids.Add(entityId);
						if (profile.vector[0] != -1d)
						{
							int reportId = ReportWriter.WriteVectorReport(profile.vector);
							LinkVector(reportId, entityId);
						}
					}
				}

				if (ids.Count > 0)
				{
					currentId = UnitHelper.WriteContext(ids, contextTable, hasAnnotations, group.LinearUnits, group.AngularUnits);
					// Placement id 0 is passed for the group's own items record.
					WriteItemsRecord(currentId, 0, ids, linearUnits, angularUnits);
					if (!annotatedGroupIds.Contains(group.GetLabel()))
					{
						annotatedGroupIds.Add(group.GetLabel(), currentId);
					}
				}
			}
			else
			{
				if (group.Contours.Count > 0)
				{
					foreach (Contour contour in group.Contours)
					{
						// Plain groups skip contours with no boundary curves and profiles with no
						// segments.
						if (contour.Boundary.GetCurves().Count > 0)
						{
							contour.Write(group.GetLabel(), scratch, ref lastId, linearUnits, angularUnits);
							entityId = lastId;
							ids.Add(entityId);
							if (contour.vector[0] != -1d)
							{
								int reportId = ReportWriter.WriteVectorReport(contour.vector);
								LinkVector(reportId, entityId);
							}
						}
					}
				}

				if (group.Profiles.Count > 0)
				{
					foreach (CurveTarget profile in group.Profiles)
					{
						if (profile.Segments.Count > 0)
						{
							profile.Write(group.GetLabel(), scratch, ref lastId);
							entityId = lastId;
							ids.Add(entityId);
							if (profile.vector[0] != -1d)
							{
								int reportId = ReportWriter.WriteVectorReport(profile.vector);
								LinkVector(reportId, entityId);
							}
						}
					}
				}

				if (ids.Count > 0)
				{
					// A flagged group only reserves an id here instead of requesting a context.
					// Either way, this id becomes the id of the items record written when the
					// group is first instanced.
					if (!group.GetIsFlagged())
						currentId = UnitHelper.WriteContext(ids, contextTable, hasAnnotations, group.LinearUnits, group.AngularUnits);
					else
						currentId = NextId();

					if (!groupIds.Contains(group.GetLabel()))
					{
						groupIds.Add(group.GetLabel(), currentId);
						if (!groupEntityIds.Contains(currentId))
						{
							groupEntityIds.Add(currentId, ids);
							// WriteInstanceRelation later looks up this id in registryTable when
							// an annotation instances the group, so registration is needed here.
							if (hasAnnotations)
							{
								RegisterId(currentId, group.GetLabel());
							}
						}
					}
				}

				// Contours with openings are written a second time and tied to a new
				// representation at the identity placement (origin, Z axis, X reference
				// direction). lastId then holds the id from that second write.
				foreach (Contour contour in group.Contours)
				{
					if (contour.Openings.Count > 0)
					{
						contour.Write(group.GetLabel(), scratch, ref lastId, linearUnits, angularUnits);

						double[] origin = new double[3];
						double[] axis = new double[] { 0d, 0d, 1d };
						double[] refDirection = new double[] { 1d, 0d, 0d };
						List<int> placementIds = new List<int>();
						int placementId = WritePlacement(origin, axis, refDirection);
						placementIds.Add(placementId);
						currentId = WriteRepresentation(ref placementIds, linearUnits, angularUnits);

						int recordId = NextId();
						string record = StringTable.Get(-510154053) + Convert.ToString(recordId) + StringTable.Get(-510146169);
						string body = string.Format(StringTable.Get(-510227977), group.GetLabel(), currentId, lastId);
						record += body;
						GetWriter().WriteLine(record);
					}
				}

				// Progress is reported only for plain groups, because the call sits in the else
				// branch. Cancellation returns before the later passes run.
				if (!instance.UpdateProgressAndCheckCancelled(m, count, ((WriteFileAsync)instance).ComposingBlocksText, bw, workerEvent, false))
					return;
			}
		}

		// Second pass; it needs groupIds, groupEntityIds and annotatedGroupNames as the first pass
		// filled them.
		for (int n = 0; n < count; n++)
		{
			BlockGroup group = blocks[n];

			if (group.GetAnnotations().Count > 0)
			{
				List<int> placementIds = new List<int>();

				foreach (ObjectInfo info in group.GetAnnotations())
				{
					string text = string.Empty;
					double[] targetOrigin = new double[3];
					double[] targetAxis = new double[3];
					double[] targetRefDirection = new double[3];
					double[] origin = new double[3];
					double[] axis = new double[3];
					double[] refDirection = new double[3];

					// The text returned by GetCoordinates is replaced by info.Text, which names
					// the group this annotation places.
					info.GetCoordinates(ref text, ref origin, ref axis, ref refDirection, ref targetOrigin, ref targetAxis, ref targetRefDirection);
					text = info.Text;

					int placementId = WritePlacement(origin, axis, refDirection);
					placementIds.Add(placementId);
					int targetPlacementId = WritePlacement(targetOrigin, targetAxis, targetRefDirection);
					// The transform record references the target placement and the annotation's
					// own placement.
					int transformId = WriteItemTransform(placementId, targetPlacementId);

					bool nested = false;
					foreach (string name in annotatedGroupNames)
					{
						if (name == text)
						{
							// The key joins parent label, child label and transform id with one
							// separator. The third pass rebuilds this exact string to recover the
							// transform.
							string key = string.Concat(new object[] { group.GetLabel(), StringTable.Get(-510146121), text, StringTable.Get(-510146121), transformId });
							nestedInstanceKeys.Add(transformId, key);
							nested = true;
							break;
						}
					}

					if (!nested)
					{
						// The text must name a plain group present in groupIds; a missing label
						// unboxes null and throws.
						int groupId = (int)groupIds[text];
						instanceMap.Add(transformId, groupId);
						// The group's items record is written only on first use, with the id
						// reserved in the first pass and the target placement of that first
						// annotation.
						if (MarkUsed(text))
						{
							List<int> entityIds = (List<int>)groupEntityIds[groupId];
							WriteItemsRecord(groupId, targetPlacementId, entityIds, info.LinearUnits, info.AngularUnits);
						}
					}
				}

				// Because labels are unique, this body runs once for each annotated group.
				foreach (string name in annotatedGroupNames)
				{
					if (name == group.GetLabel())
					{
						string label = group.GetLabel();
						// The representation collects every annotation placement written for this
						// group above.
						int representationId = WriteRepresentation(ref placementIds, group.LinearUnits, group.AngularUnits);

						if (annotatedGroupIds.Contains(group.GetLabel()))
						{
							int itemsId = (int)annotatedGroupIds[group.GetLabel()];
							int recordId = NextId();
							string record = StringTable.Get(-510154053) + Convert.ToString(recordId) + StringTable.Get(-510146169);
							string body = string.Format(StringTable.Get(-510227977), group.GetLabel(), representationId, itemsId);
							record += body;
							GetWriter().WriteLine(record);
						}

						representationIds.Add(group.GetLabel(), representationId);
						RegisterId(representationId, label);

						for (int q = 0; q < group.GetAnnotations().Count; q++)
						{
							string text = group.GetAnnotations()[q].Text;
							bool nested = false;
							foreach (string otherName in annotatedGroupNames)
							{
								if (otherName == text)
								{
									nested = true;
									break;
								}
							}

							if (!nested)
							{
								int groupId = (int)groupIds[text];
								// Takes and removes the first transform mapped to this group, so
								// two annotations of the same group consume two different
								// transforms. Which transform goes with which annotation follows
								// the Hashtable's enumeration order.
								int transformId = FindInstanceKey(groupId);
								instanceMap.Remove(transformId);
								int linkId = WriteTransformLink(representationId, groupId, transformId);
								WriteInstanceRelation(linkId, representationId, groupId, group.GetAnnotations()[q].GetDescription());
							}
						}
					}
				}
			}

			// Unlike the first pass, progress here counts every group.
			if (!instance.UpdateProgressAndCheckCancelled(n, count, ((WriteFileAsync)instance).ComposingEntitiesText, bw, workerEvent, false))
				return;
		}

		instance.UpdateProgressTo100(((WriteFileAsync)instance).ComposingEntitiesText, bw);

		// Third pass: links nested annotated groups using the parent and child representation ids
		// from the second pass.
		foreach (BlockGroup group in blocks)
		{
			if (group.GetAnnotations().Count > 0)
			{
				for (int r = 0; r < group.GetAnnotations().Count; r++)
				{
					string text = group.GetAnnotations()[r].Text;
					foreach (string name in annotatedGroupNames)
					{
						if (name == text)
						{
							int transformId = -1;
							// The matching key is removed just before the break, so the
							// enumeration does not continue after the change. transformId stays -1
							// when no key matches.
							foreach (int key in nestedInstanceKeys.Keys)
							{
								string stored = (string)nestedInstanceKeys[key];
								string expected = string.Concat(new object[] { group.GetLabel(), StringTable.Get(-510146121), name, StringTable.Get(-510146121), key });
								if (stored == expected)
								{
									transformId = key;
									nestedInstanceKeys.Remove(key);
									break;
								}
							}

							// Both labels must have a representation; a missing one unboxes null
							// and throws.
							int parentId = (int)representationIds[group.GetLabel()];
							int childId = (int)representationIds[name];
							int linkId = WriteTransformLink(parentId, childId, transformId);
							WriteInstanceRelation(linkId, parentId, childId, group.GetAnnotations()[r].GetDescription());
						}
					}
				}
			}
		}
	}

	private void WriteGroupProduct(BlockGroup group)
	{
		StreamWriter streamWriter = GetWriter();
		if (streamWriter == null)
			return;

		string body;

		string productRecord = string.Empty;
		int productId = BeginRecord(StringTable.Get(-510225925), ref productRecord);
		body = StringTable.Get(-510225954);
		productRecord += body;
		streamWriter.WriteLine(productRecord);

		string formationRecord = string.Empty;
		int formationId = BeginRecord(StringTable.Get(-510228172), ref formationRecord);
		body = string.Format(StringTable.Get(-510228209), productId);
		formationRecord += body;
		streamWriter.WriteLine(formationRecord);

		string contextRecord = string.Empty;
		int contextId = BeginRecord(StringTable.Get(-510228198), ref contextRecord);
		body = string.Format(StringTable.Get(-510228209), productId);
		contextRecord += body;
		streamWriter.WriteLine(contextRecord);

		string definitionRecord = string.Empty;
		int definitionId = BeginRecord(StringTable.Get(-510226374), ref definitionRecord);
		string names = StringTable.Get(-510195909) + group.GetLabel() + StringTable.Get(-510197562) + group.GetLabel() + StringTable.Get(-510195909);
		body = string.Format(StringTable.Get(-510226419), names, formationId);
		definitionRecord += body;
		streamWriter.WriteLine(definitionRecord);

		string shapeRecord = string.Empty;
		int shapeId = BeginRecord(StringTable.Get(-510226328), ref shapeRecord);
		body = string.Format(StringTable.Get(-510225491), definitionId);
		shapeRecord += body;
		streamWriter.WriteLine(shapeRecord);

		string relationRecord = string.Empty;
		int relationId = BeginRecord(StringTable.Get(-510225548), ref relationRecord);
		body = string.Format(StringTable.Get(-510225590), shapeId, contextId);
		relationRecord += body;
		streamWriter.WriteLine(relationRecord);

		string usageRecord = string.Empty;
		int usageId = BeginRecord(StringTable.Get(-510225748), ref usageRecord);
		body = string.Format(StringTable.Get(-510225780), relationId);
		usageRecord += body;
		streamWriter.WriteLine(usageRecord);

		double[] origin = new double[3];
		double[] axis = new double[] { 0d, 0d, 1d };
		double[] refDirection = new double[] { 1d, 0d, 0d };
		List<int> placementIds = new List<int>();
		int placementId = WritePlacement(origin, axis, refDirection);
		placementIds.Add(placementId);
		int representationId = WriteRepresentation(ref placementIds, group.LinearUnits, group.AngularUnits);

		string linkRecord = string.Empty;
		BeginRecord(StringTable.Get(-510222629), ref linkRecord);
		body = string.Format(StringTable.Get(-510222991), usageId, representationId);
		linkRecord += body;
		GetWriter().WriteLine(linkRecord);
	}

	/// <summary>
	/// Returns the first transform id mapped to groupId in the table's enumeration order, or -1
	/// when none remains.
	/// </summary>
	private int FindInstanceKey(int groupId)
	{
		foreach (int key in instanceMap.Keys)
		{
			if ((int)instanceMap[key] == groupId)
				return key;
		}
		return -1;
	}

	/// <summary>
	/// Writes a relationship between the registry entries of parent and child, wraps it, then
	/// writes a record joining the transform link and the wrapper. Both ids need registryTable
	/// entries from RegisterId, or the unboxing fails. Always returns true.
	/// </summary>
	private bool WriteInstanceRelation(int linkId, int parentId, int childId, string description)
	{
		int parentRegistry = (int)registryTable[parentId];
		int childRegistry = (int)registryTable[childId];
		int relationshipId = WriteRelationship(parentRegistry, childRegistry, description);
		int wrapperId = WriteWrapper(relationshipId);

		int recordId = NextId();
		string record = StringTable.Get(-510154053) + Convert.ToString(recordId) + StringTable.Get(-510146169);
		string body = string.Format(StringTable.Get(-510228104), linkId, wrapperId);
		record += body;
		GetWriter().WriteLine(record);
		return true;
	}

	/// <summary>
	/// This writer and the two after it each allocate one id, write one line and return that id.
	/// They build the same prefix as BeginRecord but add no record-name token.
	/// </summary>
	private int WriteWrapper(int relationshipId)
	{
		int recordId = NextId();
		string record = StringTable.Get(-510154053) + Convert.ToString(recordId) + StringTable.Get(-510146169);
		string body = string.Format(StringTable.Get(-510228303), relationshipId);
		record += body;
		GetWriter().WriteLine(record);
		return recordId;
	}

	private int WriteRelationship(int firstId, int secondId, string description)
	{
		int recordId = NextId();
		string record = StringTable.Get(-510154053) + Convert.ToString(recordId) + StringTable.Get(-510146169);
		string body = string.Format(StringTable.Get(-510228251), description, firstId, secondId);
		record += body;
		GetWriter().WriteLine(record);
		return recordId;
	}

	private int WriteTransformLink(int parentId, int childId, int transformId)
	{
		int recordId = NextId();
		string record = StringTable.Get(-510154053) + Convert.ToString(recordId) + StringTable.Get(-510146169);
		// The format receives child, parent and transform, in that order.
		string body = string.Format(StringTable.Get(-510228422), childId, parentId, transformId);
		record += body;
		GetWriter().WriteLine(record);
		return recordId;
	}

	/// <summary>
	/// Returns true the first time a plain group name is seen, so its items record is written once;
	/// annotated names always return false. For example, the first call with a given plain name
	/// returns true and any later call with it returns false.
	/// </summary>
	private bool MarkUsed(string name)
	{
		bool found = false;

		foreach (string annotatedName in annotatedGroupNames)
		{
			if (annotatedName == name)
				return false;
		}

		if (usedNames == null)
		{
			usedNames = new List<string>();
			usedNames.Add(name);
			return true;
		}

		foreach (string usedName in usedNames)
		{
			if (usedName == name)
			{
				found = true;
				break;
			}
		}

		if (!found)
		{
			usedNames.Add(name);
			return true;
		}

		return false;
	}

	/// <summary>
	/// Requests a context for the units, then writes one representation record listing ids and that
	/// context. ids is passed by ref but not changed.
	/// </summary>
	private int WriteRepresentation(ref List<int> ids, linearUnitsType linearUnits, angularUnitsType angularUnits)
	{
		int contextId = -1;
		string record = string.Empty;
		contextId = UnitHelper.WriteContext(linearUnits, angularUnits);
		int recordId = BeginRecord(StringTable.Get(-510222781), ref record);

		string joined = string.Empty;
		TokenReader.Join(ids, ref joined);
		record = record + joined + StringTable.Get(-510142168);
		string contextRef = StringTable.Get(-510154053) + Convert.ToString(contextId);
		record += contextRef;
		record += TokenReader.EndOfLine;
		GetWriter().WriteLine(record);
		return recordId;
	}

	private void WriteTransformRecord(int recordId, int firstId, int secondId, linearUnitsType linearUnits, angularUnitsType angularUnits)
	{
		string record = StringTable.Get(-510154053) + Convert.ToString(recordId) + StringTable.Get(-510146169);
		int contextId = -1;
		contextId = UnitHelper.WriteContext(linearUnits, angularUnits);
		string body = string.Format(StringTable.Get(-510227572), firstId, secondId, contextId);
		record += body;
		GetWriter().WriteLine(record);
	}

	/// <summary>
	/// Uses the caller's recordId instead of allocating one. References are separated between items
	/// with none after the last, so ids [5, 9] give prefix and 5, separator, prefix and 9.
	/// </summary>
	private void WriteItemsRecord(int recordId, int placementId, List<int> ids, linearUnitsType linearUnits, angularUnitsType angularUnits)
	{
		string refs = string.Empty;

		for (int i = 0; i < ids.Count; i++)
		{
			string part;
			// The Count == 1 case is already covered by the last-index test; an empty list leaves
			// refs empty.
			if (ids.Count == 1 || i == ids.Count - 1)
				part = StringTable.Get(-510154053) + Convert.ToString(ids[i]);
			else
				part = StringTable.Get(-510154053) + Convert.ToString(ids[i]) + StringTable.Get(-510142168);
			refs += part;
		}

		string record = StringTable.Get(-510154053) + Convert.ToString(recordId) + StringTable.Get(-510146169);
		int contextId = -1;
		contextId = UnitHelper.WriteContext(linearUnits, angularUnits);
		string body = string.Format(StringTable.Get(-510227505), placementId, refs, contextId);
		record += body;
		GetWriter().WriteLine(record);
	}

	/// <summary>
	/// Writes the point and both directions first so the placement record, numbered after them, can
	/// reference their ids.
	/// </summary>
	private int WritePlacement(double[] origin, double[] axis, double[] refDirection)
	{
		int pointId = CoordinateVector.WritePoint(origin);
		int axisId = 0;
		WriteDirection(axis, ref axisId);
		int refDirectionId = 0;
		WriteDirection(refDirection, ref refDirectionId);

		string record = string.Empty;
		int recordId = BeginRecord(StringTable.Get(-510228738), ref record);

		List<int> ids = new List<int>();
		ids.Add(pointId);
		ids.Add(axisId);
		ids.Add(refDirectionId);

		string joined = string.Empty;
		TokenReader.Join(ids, ref joined);
		// The first and last characters of the joined text are removed before it goes into the
		// record, so Join must return at least two characters.
		joined = joined.Remove(0, 1);
		joined = joined.Remove(joined.Length - 1, 1);

		record += joined;
		record += TokenReader.EndOfLine;
		GetWriter().WriteLine(record);
		return recordId;
	}

	/// <summary>
	/// Needs at least three components. Values use the invariant culture so the decimal separator
	/// does not follow the machine's locale.
	/// </summary>
	private void WriteDirection(double[] direction, ref int directionId)
	{
		double x = direction[0];
		double y = direction[1];
		double z = direction[2];
		directionId = NextId();

		string line = string.Format(StringTable.Get(-510228663), new object[]
		{
			directionId,
			x.ToString(StringTable.Get(-510225183), CultureInfo.InvariantCulture.NumberFormat),
			y.ToString(StringTable.Get(-510225183), CultureInfo.InvariantCulture.NumberFormat),
			z.ToString(StringTable.Get(-510225183), CultureInfo.InvariantCulture.NumberFormat)
		});
		GetWriter().WriteLine(line);
	}

	/// <summary>
	/// The whole line comes from the template, with the target placement placed before the
	/// placement.
	/// </summary>
	private int WriteItemTransform(int placementId, int targetPlacementId)
	{
		int recordId = -1;
		StreamWriter streamWriter = GetWriter();
		recordId = NextId();
		string line = string.Format(StringTable.Get(-510227711), recordId, targetPlacementId, placementId);
		streamWriter.WriteLine(line);
		return recordId;
	}

	/// <summary>
	/// setId comes from the context call in WriteElements. Nothing is written when there are no
	/// link ids.
	/// </summary>
	private void WriteElementSet(List<int> ids, ref int setId)
	{
		StreamWriter streamWriter = GetWriter();

		if (ids.Count > 0)
		{
			string joined = string.Empty;
			string record = string.Empty;
			TokenReader.JoinPlain(ids, ref joined);
			BeginRecord(StringTable.Get(-510219297), ref record);
			string body = string.Format(StringTable.Get(-510227634), joined, setId);
			record += body;
			record += TokenReader.EndOfLine;
			streamWriter.WriteLine(record);
		}
	}

	/// <summary>
	/// Writes the element records first, then a context over all element ids that also yields
	/// setId, then a set of the vector link ids that refers to it.
	/// </summary>
	private void WriteElements(linearUnitsType linearUnits, angularUnitsType angularUnits, WorkUnit instance, BackgroundWorker bw, DoWorkEventArgs workerEvent)
	{
		if (elements == null || elements.Count < 1)
			return;

		List<int> linkIds = new List<int>();
		List<int> elementIds = new List<int>();
		int setId = -1;

		WriteElementRecords(ref elementIds, ref linkIds, instance, bw, workerEvent);
		currentId = UnitHelper.WriteContext(elementIds, ref setId, linearUnits, angularUnits);
		WriteElementSet(linkIds, ref setId);
	}

	private void WriteElementRecords(ref List<int> elementIds, ref List<int> linkIds, WorkUnit instance, BackgroundWorker bw, DoWorkEventArgs workerEvent)
	{
		StreamWriter streamWriter = GetWriter();
		int count = elements.Count;

		for (int i = 0; i < count; i++)
		{
			Element2 element = elements[i];
			int geometryId = 0;
			WriteElementGeometry(ref geometryId, element);

			string record = string.Empty;
			int id = BeginRecord(StringTable.Get(-510228056), ref record);
			string name = StringTable.Get(-510228087) + Convert.ToString(geometryId);
			string body = string.Format(StringTable.Get(-510228070), name, geometryId);

			if (element.vector[0] != -1d)
			{
				int reportId = ReportWriter.WriteVectorReport(element.vector);
				int linkId = LinkVector(reportId, id);
				linkIds.Add(linkId);
			}

			// An owner item record is written only while drawingItems is empty, meaning no items
			// were set and CollectHandles added none. It refers to the element record id, whose
			// line follows just after.
			if (element.Owner != null && element.Owner.handle != null && drawingItems.Count == 0)
			{
				DrawingItem item = element.Owner.handle;
				string itemRecord = string.Empty;
				BeginRecord(StringTable.Get(-510224545), ref itemRecord);
				string itemBody = string.Format(StringTable.Get(-510227631), item.label, item.Description, id);
				itemRecord += itemBody;
				itemRecord += TokenReader.EndOfLine;
				streamWriter.WriteLine(itemRecord);
			}

			record += body;
			streamWriter.WriteLine(record);
			elementIds.Add(id);

			if (!instance.UpdateProgressAndCheckCancelled(i, count, ((WriteFileAsync)instance).ComposingText, bw, workerEvent, false))
				return;
		}

		instance.UpdateProgressTo100(((WriteFileAsync)instance).ComposingText, bw);
	}

	/// <summary>
	/// Returns 0 without consuming an id when there is no writer; otherwise returns the id of the
	/// record linking a vector report to an entity.
	/// </summary>
	private int LinkVector(int reportId, int entityId)
	{
		StreamWriter streamWriter = GetWriter();
		if (streamWriter == null)
			return 0;

		string record = string.Empty;
		int recordId = BeginRecord(StringTable.Get(-510219412), ref record);
		string body = string.Format(StringTable.Get(-510219450), reportId, entityId);
		record += body;
		record += TokenReader.EndOfLine;
		streamWriter.WriteLine(record);
		return recordId;
	}

	/// <summary>
	/// Lets the element write its own geometry first, then wraps that geometry id in a one-entry
	/// record whose id is returned through recordId.
	/// </summary>
	private void WriteElementGeometry(ref int recordId, Element2 element)
	{
		List<int> ids = new List<int>();
		int geometryId = 0;
		element.Write(ref geometryId);
		ids.Add(geometryId);

		string record = string.Empty;
		recordId = BeginRecord(StringTable.Get(-510227786), ref record);
		string joined = string.Empty;
		TokenReader.Join(ids, ref joined);
		record += joined;
		record += TokenReader.EndOfLine;
		GetWriter().WriteLine(record);
	}

	/// <summary>
	/// Consumes the next id and returns it. The record starts with the id prefix and entity name,
	/// and the caller appends the body. With the counter at 7 this returns 7 and the next call gets
	/// 8.
	/// </summary>
	internal static int BeginRecord(string entityName, ref string record)
	{
		int id = NextId();
		string prefix = StringTable.Get(-510154053) + Convert.ToString(id) + StringTable.Get(-510146169);
		record = prefix + entityName;
		return id;
	}

	internal static int NextId()
	{
		return nextId++;
	}

	/// <summary>
	/// The constructor sets drawingItems to an empty list, so the second check trips only if a
	/// setter passed null for it while every other source is also null.
	/// </summary>
	private bool CheckWriter()
	{
		if (writer == null)
		{
			errorMessage = StringTable.Get(-510227837);
			return false;
		}

		if (blocks == null && carrierGroups == null && dimensionSets == null && elements == null && items == null && drawingItems == null)
		{
			errorMessage = StringTable.Get(-510227821);
			return false;
		}

		return true;
	}

	private void WriteHeader(string _FileName, string _AssemblyName, string _AssemblyDescription)
	{
		ExportLog.WriteHeader(fileName, _FileName, _AssemblyName, _AssemblyDescription);
	}

	/// <summary>
	/// Keeps the index returned by the first registration, then registers the id again under that
	/// index.
	/// </summary>
	private void RegisterId(int id, string name)
	{
		registryIndex = IndexRegistry.Register(name, id, ref registryTable);
		IndexRegistry.Register(registryIndex, id);
	}

	internal static StreamWriter GetWriter()
	{
		return writer;
	}

	/// <summary>
	/// On a miss, TryGetValue sets value to 0 and false is returned.
	/// </summary>
	internal static bool TryGetForward(int key, ref int value)
	{
		if (forwardMap.TryGetValue(key, out value))
			return true;
		return false;
	}

	internal static bool TryGetReverse(int key, ref int value)
	{
		if (reverseMap.TryGetValue(key, out value))
			return true;
		return false;
	}
}
