/*
 * Reads a drawing into a table of integer-keyed entities and then builds the views callers ask
 * for: carriers, elements, contours, dimension sets, drawings and a tree of labelled block groups.
 * Import must run first, because it creates the importer and fills the entity table that every
 * Get, Fill and Resolve method scans by type. Several getters build their list on first use and
 * keep it, so later calls return the same list. ResolveGroup builds block groups, links them with
 * ObjectInfo annotations, picks a root, copies the linked groups under it as children and prunes
 * empty groups. These steps share the groupsByLabel, groupIds and infosByDescription tables.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using devDept.Geometry;

namespace devDept.Eyeshot.Translators
{
	internal sealed partial class DrawingImporter
	{
		private List<string> headerEntries;

		private List<Carrier> carriers;

		private List<Element2> elements;

		private List<ItemBase> assemblyItems;

		private List<CacheLoaderBase> unitLoaders;

		private List<BlockGroup> blockGroups;

		private List<DimensionSet> dimensionSets;

		private List<List<Carrier>> compositeCurves;

		private List<BlockTarget> blockTargets;

		/// <summary>
		/// Created anew by each ImportCore call; its biu, biv, bis and bip members are read after
		/// the import, so it is null until Import runs.
		/// </summary>
		private Importer importer = null;

		/// <summary>
		/// Entity table filled by importer.biz, with int keys and values cast to ItemBase or to
		/// specific entity types. Hashtable enumeration order is unspecified, so every list built
		/// by scanning it follows that order, not id order.
		/// </summary>
		private Hashtable entities = null;

		/// <summary>
		/// Stays 1.0 unless ApplyLinearScale runs during import; it then holds the scale value
		/// written back by the linear units loader.
		/// </summary>
		public double LinearScale = 1.0;

		public double AngularScale = 1.0;

		/// <summary>
		/// Set to StringTable messages by ImportCore, SetHeader and ApplyRootUnits as the import
		/// progresses.
		/// </summary>
		private string status = string.Empty;

		private ItemBase rootItem;

		/// <summary>
		/// Created in the constructor because GetBlockGroups appends to it and passes it by ref to
		/// BlockGroup.CollectBlock.
		/// </summary>
		private List<PairResolver> pairResolvers;

		private List<ItemBase> rangeSpecifiers;

		private List<ObjectInfo> objectInfos;

		private List<OccurrenceCountEntity> occurrences;

		private List<ParentNode> parentNodes;

		private List<NodePair> nodePairs;

		private List<SideItem> sideItems;

		private List<MarkerItem> markers;

		private List<TagItem> tags;

		private List<BlockItem> blockItems;

		private List<Extrusion> extrusions;

		private List<CurveTarget> curveTargets;

		private List<HandleItem> handles;

		/// <summary>
		/// Stays null until SetTables supplies a list. After that, FillContours copies this list
		/// instead of building contours from the entities.
		/// </summary>
		private List<Contour> contours = null;

		internal List<DrawingItem> Drawings;

		private List<CellItem> cells;

		/// <summary>
		/// Maps a group label string to its BlockGroup. BlockGroup methods fill it by ref. It is
		/// used to find the group that owns an annotation and to choose the root, and labels of
		/// pruned groups are removed from it.
		/// </summary>
		private Hashtable groupsByLabel;

		/// <summary>
		/// Maps each registered ObjectInfo description to its ObjectInfo, so RegisterLabel can keep
		/// descriptions unique across all annotations.
		/// </summary>
		private readonly Dictionary<string, ObjectInfo> infosByDescription;

		public static int InstanceCount;

		/// <summary>
		/// Maps a group label to the integer id that annotation code compares with entity ids.
		/// RemoveUnusedIds drops labels that no longer appear in groupsByLabel.
		/// </summary>
		private Dictionary<string, int> groupIds;

		private linearUnitsType linearUnits;

		private angularUnitsType angularUnits;

		/// <summary>
		/// Null until ApplyOptions runs during import. ApplyRootUnits calls Comment on it, so
		/// options must be applied first.
		/// </summary>
		private RecordFields viewOptions = null;

		/// <summary>
		/// Lists left null here mean "not built yet" for the caching getters. Lists that later code
		/// appends to, or passes by ref, are created up front. InstanceCount is static, so
		/// constructing any instance resets it for all instances.
		/// </summary>
		public DrawingImporter()
		{
			importer = null;
			entities = null;
			carriers = null;
			elements = null;
			unitLoaders = null;
			blockGroups = null;
			assemblyItems = null;
			dimensionSets = null;
			rangeSpecifiers = new List<ItemBase>();
			pairResolvers = new List<PairResolver>();
			objectInfos = new List<ObjectInfo>();
			occurrences = null;
			parentNodes = null;
			nodePairs = null;
			sideItems = null;
			markers = null;
			tags = null;
			Drawings = null;
			DrawingImporter.InstanceCount = 0;
			groupsByLabel = new Hashtable();
			infosByDescription = new Dictionary<string, ObjectInfo>();
			DrawingImporter.InstanceCount = 0;
			cells = new List<CellItem>();
			groupIds = new Dictionary<string, int>();
		}

		/// <summary>
		/// Returns -1 until Import has created the importer.
		/// </summary>
		internal int GetFirstIndex()
		{
			if (importer != null)
			{
				return importer.biu;
			}
			return -1;
		}

		internal int GetSecondIndex()
		{
			if (importer != null)
			{
				return importer.biv;
			}
			return -1;
		}

		/// <summary>
		/// curveTargets is filled by GetBlockGroups or ResolveGroup, so one of them must run before
		/// this count is taken.
		/// </summary>
		public int CountRulers()
		{
			return curveTargets.Count;
		}

		public linearUnitsType GetLinearUnits()
		{
			return linearUnits;
		}

		public void SetLinearUnits(linearUnitsType units)
		{
			linearUnits = units;
		}

		public angularUnitsType GetAngularUnits()
		{
			return angularUnits;
		}

		public void SetAngularUnits(angularUnitsType units)
		{
			angularUnits = units;
		}

		public RecordFields GetViewOptions()
		{
			return viewOptions;
		}

		public void SetViewOptions(RecordFields options)
		{
			viewOptions = options;
		}

		public bool Import(WorkUnit workUnit, BackgroundWorker worker, DoWorkEventArgs args)
		{
			return ImportCore(workUnit, worker, args);
		}

		private void ApplyOptions(List<OptionItem> options)
		{
			RecordFields fields = new RecordFields(options);
			SetViewOptions(fields);
		}

		/// <summary>
		/// Builds the list on the first call only. The ref parameter is overwritten with the cached
		/// list rather than filled, so every caller gets the same list object.
		/// </summary>
		public void GetCarriers(ref List<Carrier> list)
		{
			if (carriers == null)
			{
				BuildCarriers();
			}
			list = carriers;
		}

		public void GetCompositeCurves(ref List<List<Carrier>> list)
		{
			if (compositeCurves == null)
			{
				BuildCompositeCurves();
			}
			list = compositeCurves;
		}

		public void GetBlockTargets(ref List<BlockTarget> list)
		{
			if (blockTargets == null)
			{
				BuildBlockTargets();
			}
			list = blockTargets;
		}

		/// <summary>
		/// Builds one Contour for each BlockItem entity. The contour is added even when the block
		/// has no face or no fragments, in which case it stays empty. For each non-null fragment an
		/// Element2 is tagged with a surface kind: the type tests run in order, the first match
		/// wins, and any other type becomes Unknown. Its loops are then collected into the shared
		/// contour. The built contours are not stored, so each call made before SetTables rebuilds
		/// them.
		/// </summary>
		public void FillContours(List<Contour> list)
		{
			if (contours != null)
			{
				list.AddRange(contours);
				return;
			}
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ItemBase item = entities[key] as ItemBase;
				if (item is BlockItem)
				{
					BlockItem block = item as BlockItem;
					Contour contour = new Contour();
					Face2 face = block.dwx;
					if (face != null)
					{
						face.cnf(out Fragment[] fragments);
						if (fragments.Length != 0)
						{
							Fragment[] array = fragments;
							foreach (Fragment fragment in array)
							{
								Element2 element = new Element2();
								if (fragment != null)
								{
									ItemBase surface = fragment.ftk;
									if (surface is MeasurementEntity)
									{
										element.epo(EntityKind.Plane);
									}
									else if (surface is Arc2)
									{
										element.epo(EntityKind.Cone);
									}
									else if (surface is Circle2)
									{
										element.epo(EntityKind.Cylinder);
									}
									else if (surface is PositionRecord)
									{
										element.epo(EntityKind.Sphere);
									}
									else if (surface is WeightedEntity)
									{
										element.epo(EntityKind.BSplineSurface);
									}
									else if (surface is FjsSource)
									{
										element.epo(EntityKind.Torus);
									}
									else if (surface is EkrSource)
									{
										element.epo(EntityKind.SurfaceOfLinearExtrusion);
									}
									else if (surface is ReferenceEntity2)
									{
										element.epo(EntityKind.OffsetSurface);
									}
									else if (surface is LinkedEntityReference)
									{
										element.epo(EntityKind.SurfaceOfRevolution);
									}
									else
									{
										element.epo(EntityKind.Unknown);
									}
									// The element is added before its loops are collected, which
									// keeps contour.azd in fragment order.
									contour.azd.Add(element);
									CollectLoops(fragment, element, contour);
								}
							}
						}
					}
					list.Add(contour);
				}
			}
		}

		/// <summary>
		/// Creates one loop for each entry of fragment.fto and adds it even when the entry's bij is
		/// not a ListItem. Loop i of element.epc therefore always matches entry i of fto. Every
		/// record becomes a Carrier whose fqn id goes into element.epi, repeats included. An edge
		/// and its end vertices are registered in the contour only the first time that id is seen.
		/// Example: two faces of one block share edge 7 with vertices 3 and 4. The first face
		/// registers 7, 3 and 4; the second finds 7 already present and skips both vertex checks,
		/// though its loop still holds its own Carrier.
		/// </summary>
		private void CollectLoops(Fragment fragment, Element2 element, Contour contour)
		{
			element.epc = new List<List<Carrier>>();
			for (int i = 0; i < fragment.fto.Count; i++)
			{
				List<Carrier> loop = new List<Carrier>();
				List<bool> flags = new List<bool>();
				ListItem listItem = (fragment.fto[i] as Binding).bij as ListItem;
				if (listItem != null)
				{
					listItem.GetResolved(out ReferenceRecord[] records, ref flags);
					ReferenceRecord[] array = records;
					foreach (ReferenceRecord record in array)
					{
						Carrier carrier = new Carrier(record);
						element.epi.Add(carrier.fqn());
						carrier.fqm.Add(carrier.fqo().fwt());
						carrier.fqm.Add(carrier.fqp().fwt());
						// This guard ensures each edge id reaches azs() and azg only once per
						// contour; the vertex guards do the same for azt() and azh.
						if (IsNewEdge(carrier.fqn(), contour))
						{
							contour.azs().Add(carrier.fqn(), carrier);
							contour.azg.Add(carrier.fqn());
							if (IsNewVertex(carrier.fqo().fwt(), contour))
							{
								contour.azh.Add(carrier.fqo().fwt());
								contour.azt().Add(carrier.fqo().fwt(), carrier.fqo());
							}
							if (IsNewVertex(carrier.fqp().fwt(), contour))
							{
								contour.azh.Add(carrier.fqp().fwt());
								contour.azt().Add(carrier.fqp().fwt(), carrier.fqp());
							}
						}
						loop.Add(carrier);
					}
				}
				element.epc.Add(loop);
			}
		}

		/// <summary>
		/// Linear scan of the ids already registered, so building a contour with n edges costs on
		/// the order of n squared comparisons. An empty list returns true, just as the loop would.
		/// </summary>
		private bool IsNewEdge(int id, Contour contour)
		{
			if (contour.azg.Count == 0)
			{
				return true;
			}
			foreach (int item in contour.azg)
			{
				if (item == id)
				{
					return false;
				}
			}
			return true;
		}

		private bool IsNewVertex(int id, Contour contour)
		{
			if (contour.azh.Count == 0)
			{
				return true;
			}
			foreach (int item in contour.azh)
			{
				if (item == id)
				{
					return false;
				}
			}
			return true;
		}

		public void SetTables(List<Contour> list)
		{
			contours = list;
		}

		/// <summary>
		/// Produces one carrier list for each CompositeCurveRecord, filled by its bkq method, in
		/// table enumeration order.
		/// </summary>
		private void BuildCompositeCurves()
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			compositeCurves = new List<List<Carrier>>();
			foreach (int key in keys)
			{
				ItemBase item = entities[key] as ItemBase;
				if (item is CompositeCurveRecord)
				{
					List<Carrier> curve = new List<Carrier>();
					(item as CompositeCurveRecord).bkq(ref curve);
					compositeCurves.Add(curve);
				}
			}
		}

		private void BuildBlockTargets()
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			blockTargets = new List<BlockTarget>();
			foreach (int key in keys)
			{
				ItemBase item = entities[key] as ItemBase;
				if (item is BlockTarget)
				{
					BlockTarget target = item as BlockTarget;
					blockTargets.Add(target);
				}
			}
		}

		/// <summary>
		/// Unlike the other getters, this rebuilds and replaces assemblyItems on every call. It
		/// keeps AssemblyRecord and CompositeSurfaceEntity entities in table order.
		/// </summary>
		public void GetAssemblyItems(ref List<ItemBase> list)
		{
			assemblyItems = new List<ItemBase>();
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ItemBase item = entities[key] as ItemBase;
				if (item is AssemblyRecord)
				{
					AssemblyRecord record = item as AssemblyRecord;
					assemblyItems.Add(record);
				}
				else if (item is CompositeSurfaceEntity)
				{
					CompositeSurfaceEntity surface = item as CompositeSurfaceEntity;
					assemblyItems.Add(surface);
				}
			}
			list = assemblyItems;
		}

		public void GetDimensionSets(ref List<DimensionSet> list)
		{
			if (dimensionSets == null)
			{
				BuildDimensionSets();
			}
			list = dimensionSets;
		}

		/// <summary>
		/// The whole entity table is handed to DimensionSet.art, which appends to the new list by
		/// ref.
		/// </summary>
		private void BuildDimensionSets()
		{
			dimensionSets = new List<DimensionSet>();
			DimensionSet.art(entities, ref dimensionSets);
		}

		public void GetElements(ref List<Element2> list)
		{
			if (elements == null)
			{
				BuildElements();
			}
			list = elements;
		}

		/// <summary>
		/// Builds block groups on the first call and caches them in blockGroups. The collection
		/// fields are recreated and refilled from the entities each time this block runs. When
		/// GroupEntity or HandleItem entities exist, the occurrence walk in BuildBlockGroups runs
		/// only if range specifiers or handles exist. Otherwise blockGroups stays null and the
		/// caller receives null. When no groups or handles exist but blocks, extrusions or curve
		/// targets do, BlockGroup.BuildHierarchy builds the groups from the whole table using the
		/// current units.
		/// </summary>
		public void GetBlockGroups(ref List<BlockGroup> list)
		{
			if (blockGroups == null)
			{
				occurrences = new List<OccurrenceCountEntity>();
				parentNodes = new List<ParentNode>();
				nodePairs = new List<NodePair>();
				sideItems = new List<SideItem>();
				markers = new List<MarkerItem>();
				tags = new List<TagItem>();
				blockItems = new List<BlockItem>();
				extrusions = new List<Extrusion>();
				curveTargets = new List<CurveTarget>();
				handles = new List<HandleItem>();
				List<ArcEntity> arcs = new List<ArcEntity>();
				Collect(ref blockItems);
				Collect(ref extrusions);
				Collect(ref curveTargets);
				CollectRangeSpecifiers(ref rangeSpecifiers);
				Collect(ref pairResolvers);
				Collect(ref occurrences);
				Collect(ref parentNodes);
				Collect(ref nodePairs);
				Collect(ref sideItems);
				Collect(ref markers);
				Collect(ref tags);
				Collect(ref handles);
				Collect(ref arcs);
				List<GroupEntity> groups = new List<GroupEntity>();
				Collect(ref groups);
				if (groups.Count > 0 || handles.Count > 0)
				{
					if (rangeSpecifiers.Count > 0 || handles.Count > 0)
					{
						BuildBlockGroups(occurrences);
					}
				}
				else if (blockItems.Count > 0 || extrusions.Count > 0 || curveTargets.Count > 0)
				{
					blockGroups = new List<BlockGroup>();
					BlockGroup.BuildHierarchy(entities, blockGroups, GetLinearUnits(), GetAngularUnits(), groupIds, groupsByLabel, arcs);
				}
			}
			list = blockGroups;
		}

		/// <summary>
		/// Walks link chains from each occurrence to its tags. The first path runs occurrence, then
		/// ParentNode (emu), then NodePair (FirstNode), then MarkerItem (dni), then TagItem (fiv).
		/// The second runs ParentNode, then SideItem (cys), then MarkerItem (dnk), then TagItem.
		/// Example: occurrence 10, parent 20 with emu.id 10, pair 30 with FirstNode.id 20, marker
		/// 40 with dni.id 30, and tag 50 with fiv.id 40 and fiw.id 60. The walk calls CollectBlock
		/// with target 60 and occurrence 10. The nested loops cost the product of the list sizes.
		/// </summary>
		private void BuildBlockGroups(List<OccurrenceCountEntity> list)
		{
			blockGroups = new List<BlockGroup>();
			foreach (OccurrenceCountEntity occurrence in list)
			{
				foreach (ParentNode parent in parentNodes)
				{
					if (parent == null || occurrence.id != parent.emu.id)
					{
						continue;
					}
					foreach (NodePair pair in nodePairs)
					{
						if (pair == null || parent.id != pair.FirstNode.id)
						{
							continue;
						}
						foreach (MarkerItem marker in markers)
						{
							if (marker != null && marker.dni != null && pair.id == marker.dni.id)
							{
								linearUnitsType units;
								int targetId;
								foreach (TagItem tag in tags)
								{
									if (tag != null && tag.fiv != null && marker.id == tag.fiv.id)
									{
										// The target id and units come from the first non-null of
										// fiy, fiw, fja and fjb. When none is set, CollectBlock
										// receives -1 and default units. Angular units are always
										// passed as Radians.
										targetId = -1;
										units = default(linearUnitsType);
										if (tag.fiy != null)
										{
											targetId = tag.fiy.id;
											cku(ref tag.fiy.ecd, ref units);
										}
										else if (tag.fiw != null)
										{
											targetId = tag.fiw.id;
											cku(ref tag.fiw.resolvedNode, ref units);
										}
										else if (tag.fja != null)
										{
											targetId = tag.fja.id;
											cku(ref tag.fja.cve, ref units);
										}
										else if (tag.fjb != null)
										{
											targetId = tag.fjb.id;
											cku(ref tag.fjb.Root, ref units);
										}
										BlockGroup.CollectBlock(entities, ref blockGroups, ref rangeSpecifiers, ref pairResolvers, targetId, occurrence.id, occurrence.prefix, units, angularUnitsType.Radians, ref groupIds, ref groupsByLabel);
									}
								}
							}
						}
					}
					// The side path checks only fiy, fiw and fja; a tag that holds only fjb yields
					// target -1 here.
					foreach (SideItem side in sideItems)
					{
						if (side == null || parent.id != side.cys.id)
						{
							continue;
						}
						foreach (MarkerItem marker in markers)
						{
							if (marker != null && marker.dnk != null && side.id == marker.dnk.id)
							{
								linearUnitsType units;
								int targetId;
								foreach (TagItem tag in tags)
								{
									if (tag != null && tag.fiv != null && marker.id == tag.fiv.id)
									{
										targetId = -1;
										units = default(linearUnitsType);
										if (tag.fiy != null)
										{
											targetId = tag.fiy.id;
											cku(ref tag.fiy.ecd, ref units);
										}
										else if (tag.fiw != null)
										{
											targetId = tag.fiw.id;
											cku(ref tag.fiw.resolvedNode, ref units);
										}
										else if (tag.fja != null)
										{
											targetId = tag.fja.id;
											cku(ref tag.fja.cve, ref units);
										}
										BlockGroup.CollectBlock(entities, ref blockGroups, ref rangeSpecifiers, ref pairResolvers, targetId, occurrence.id, occurrence.prefix, units, angularUnitsType.Radians, ref groupIds, ref groupsByLabel);
									}
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Collects the entity kinds fresh, then takes one of three paths. If GroupEntity entities
		/// exist, it builds, annotates, picks a root, links children and prunes. If there is at
		/// least one handle and more than one occurrence, it does the same using handle
		/// annotations. If only blocks, extrusions or curve targets exist, it builds, annotates and
		/// prunes, but leaves root unchanged. If none of these apply, neither root nor list is
		/// touched.
		/// </summary>
		public void ResolveGroup(ref BlockGroup root, ref List<BlockGroup> list)
		{
			List<GroupEntity> groups = new List<GroupEntity>();
			List<OccurrenceCountEntity> occurrenceList = new List<OccurrenceCountEntity>();
			List<HandleItem> handleList = new List<HandleItem>();
			blockItems = new List<BlockItem>();
			extrusions = new List<Extrusion>();
			curveTargets = new List<CurveTarget>();
			handleList = new List<HandleItem>();
			ObjectInfo rootInfo = new ObjectInfo();
			Collect(ref groups);
			Collect(ref occurrenceList);
			Collect(ref blockItems);
			Collect(ref extrusions);
			Collect(ref curveTargets);
			Collect(ref handleList);
			// Appends to the cells field; GetGroupLabel and DetectReversedLinks read it later.
			CollectCells();
			if (groups.Count > 0)
			{
				if (cells != null && cells.Count > 0)
				{
					List<TagItem> tagList = new List<TagItem>();
					CollectTagItems(tagList);
					// Sets the direction flag before annotation, because AddGroupAnnotations reads
					// importer.bis to decide which child of each group is annotated.
					importer.bis = DetectReversedLinks(groups, tagList);
				}
				GetBlockGroups(ref list);
				AddGroupAnnotations(groups, list, objectInfos, tags);
				// Must follow the annotation step. Annotating flags each owner group, and root
				// selection skips flagged groups, leaving a group no annotation points to.
				SelectRootLabel(rootInfo, list, groups);
				LinkChildren(ref root, rootInfo, list);
				// Pruning runs after linking, so the child copies under root are made before empty
				// groups and their labels are removed.
				PruneEmptyGroups(ref list, groupsByLabel);
				RemoveUnusedIds();
			}
			else if (handleList.Count > 0 && occurrenceList.Count > 1)
			{
				GetBlockGroups(ref list);
				AddHandleAnnotations(ref list, objectInfos, tags);
				SelectRootLabel(rootInfo, list, handleList);
				LinkChildren(ref root, rootInfo, list);
				PruneEmptyGroups(ref list, groupsByLabel);
				RemoveUnusedIds();
			}
			else if (blockItems.Count > 0 || extrusions.Count > 0 || curveTargets.Count > 0)
			{
				GetBlockGroups(ref list);
				AddGroupAnnotations(groups, list, objectInfos, tags);
				PruneEmptyGroups(ref list, groupsByLabel);
				RemoveUnusedIds();
			}
		}

		/// <summary>
		/// Only the first cell whose marker has a start item that is not any cell's end item
		/// decides the result; the outer break ends the scan there. That start's target id is then
		/// looked up through the tags. The first group whose childIds[1] equals it gives true, and
		/// the first whose childIds[0] equals it gives false. Example: with target 60, groups
		/// [(5,60)] give true and [(60,5)] give false. Every group visited before the decision must
		/// have exactly two child ids, or an exception is thrown.
		/// </summary>
		private bool DetectReversedLinks(List<GroupEntity> groups, List<TagItem> tagList)
		{
			bool reversed = false;
			if (cells != null)
			{
				foreach (CellItem cell in cells)
				{
					MarkerItem marker = cell.ezv;
					if (marker == null)
					{
						continue;
					}
					ReferencePair pair = marker.dnj;
					if (pair != null)
					{
						NodePair start = pair.startItem;
						if (start != null && !IsEndItem(start.id))
						{
							int targetId = FindTargetId(tagList, start.id);
							foreach (GroupEntity group in groups)
							{
								if (group.childIds == null || group.childIds.Count != 2)
								{
									throw new Exception(StringTable.erk(-510227283));
								}
								if (group.childIds[1] == targetId)
								{
									reversed = true;
									break;
								}
								if (group.childIds[0] == targetId)
								{
									break;
								}
							}
							break;
						}
					}
				}
			}
			return reversed;
		}

		/// <summary>
		/// Tags with a marker in fiv match through fiv.dni; tags without one match through the
		/// fiz.asv.enf.dni chain. The fiw id of the first match is returned, or -1 when no tag
		/// matches.
		/// </summary>
		private int FindTargetId(List<TagItem> list, int id)
		{
			int result = -1;
			foreach (TagItem item in list)
			{
				if (item.fiv != null)
				{
					if (item.fiv.dni != null && item.fiv.dni.id == id)
					{
						result = item.fiw.id;
						break;
					}
				}
				else if (item.fiz != null && item.fiz.asv != null && item.fiz.asv.enf != null && item.fiz.asv.enf.dni != null && item.fiz.asv.enf.dni.id == id)
				{
					result = item.fiw.id;
					break;
				}
			}
			return result;
		}

		/// <summary>
		/// True when id is the end item of the dnj pair of any cell's marker.
		/// </summary>
		private bool IsEndItem(int id)
		{
			bool result = false;
			if (cells != null)
			{
				foreach (CellItem item in cells)
				{
					MarkerItem marker = item.ezv;
					if (marker != null)
					{
						ReferencePair pair = marker.dnj;
						if (pair != null)
						{
							NodePair end = pair.endItem;
							if (end != null && id == end.id)
							{
								result = true;
								break;
							}
						}
					}
				}
			}
			return result;
		}

		/// <summary>
		/// Unused keys are gathered first and removed afterwards, because removing entries from a
		/// Dictionary while enumerating its keys throws InvalidOperationException.
		/// </summary>
		private void RemoveUnusedIds()
		{
			List<string> list = new List<string>();
			foreach (string key in groupIds.Keys)
			{
				if (!groupsByLabel.Contains(key))
				{
					list.Add(key);
				}
			}
			if (list.Count <= 0)
			{
				return;
			}
			foreach (string item in list)
			{
				groupIds.Remove(item);
			}
		}

		/// <summary>
		/// Replaces groups, through the ref parameter, with a new list of the groups that have
		/// content, and removes each dropped group's label from labels. When anything was dropped,
		/// annotations naming those labels are pruned too. A null or empty list is left as it is.
		/// </summary>
		public static void PruneEmptyGroups(ref List<BlockGroup> groups, Hashtable labels)
		{
			if (groups != null && groups.Count > 0)
			{
				bool removed = false;
				List<BlockGroup> list = new List<BlockGroup>();
				foreach (BlockGroup item in groups)
				{
					if (HasContent(item))
					{
						list.Add(item);
					}
					else
					{
						labels.Remove(item.GetLabel());
						removed = true;
					}
				}
				if (removed)
				{
					PruneDanglingAnnotations(list, labels);
				}
				groups = list;
			}
		}

		/// <summary>
		/// A group counts as having content if it has any annotation, contour, profile or element,
		/// or any non-null Boundaries.
		/// </summary>
		public static bool HasContent(BlockGroup group)
		{
			bool result = false;
			result = ((group.GetAnnotations().Count > 0 || group.GetContours().Count > 0 || group.GetProfiles().Count > 0 || group.GetElements().Count > 0 || group.Boundaries != null) ? true : false);
			return result;
		}

		/// <summary>
		/// Removes annotations whose text no longer names a label in labels. Groups emptied by this
		/// are then removed along with their labels, and the method repeats, since those removals
		/// can leave further annotations dangling. Example: A annotates B, B annotates C, and C was
		/// just pruned. Pass one removes B's link to C, which empties and removes B. Pass two
		/// removes A's link to B and removes A too if that was all it held. Each repeat removes at
		/// least one group, so the recursion ends. Only groups that held annotations are checked
		/// for emptiness.
		/// </summary>
		private static void PruneDanglingAnnotations(List<BlockGroup> list, Hashtable labels)
		{
			List<BlockGroup> emptied = new List<BlockGroup>();
			foreach (BlockGroup item in list)
			{
				if (item.GetAnnotations() != null && item.GetAnnotations().Count > 0)
				{
					List<ObjectInfo> dangling = new List<ObjectInfo>();
					foreach (ObjectInfo info in item.GetAnnotations())
					{
						if (!labels.Contains(info.GetText()))
						{
							dangling.Add(info);
						}
					}
					if (dangling.Count > 0)
					{
						foreach (ObjectInfo info in dangling)
						{
							item.GetAnnotations().Remove(info);
						}
					}
					if (!HasContent(item))
					{
						emptied.Add(item);
					}
				}
			}
			if (emptied.Count <= 0)
			{
				return;
			}
			foreach (BlockGroup group in emptied)
			{
				list.Remove(group);
				labels.Remove(group.GetLabel());
			}
			PruneDanglingAnnotations(list, labels);
		}

		/// <summary>
		/// Root becomes the group in list whose label equals rootInfo's text; if no label matches,
		/// root keeps the caller's value. Each of root's annotations naming a group in list adds
		/// one new BlockGroup under root.Children, carrying that group's label, annotations,
		/// elements, contours and vector. A label is added at most once. Children that carry
		/// annotations are expanded further by LinkNestedChildren.
		/// </summary>
		public void LinkChildren(ref BlockGroup root, ObjectInfo rootInfo, List<BlockGroup> list)
		{
			foreach (BlockGroup item in list)
			{
				if (item.GetLabel() == rootInfo.GetText())
				{
					root = item;
					root.vector = item.vector;
					break;
				}
			}
			foreach (ObjectInfo info in root.GetAnnotations())
			{
				foreach (BlockGroup source in list)
				{
					if (info.GetText() != source.GetLabel())
					{
						continue;
					}
					BlockGroup child = new BlockGroup();
					child.Annotations = source.GetAnnotations();
					child.Elements = source.GetElements();
					child.SetLabel(source.GetLabel());
					child.Contours = source.Contours;
					child.vector = source.vector;
					if (IsLabelAbsent(root.Children, child.GetLabel()))
					{
						root.Children.Add(child);
					}
					if (child.GetAnnotations().Count > 0)
					{
						LinkNestedChildren(child, list);
					}
				}
			}
		}

		/// <summary>
		/// Adds the groups named by parent's annotations as children, then adds the groups named by
		/// each child's annotations as that child's children, recursing from every grandchild that
		/// has annotations. Each level skips labels already present among the children it adds to.
		/// </summary>
		private void LinkNestedChildren(BlockGroup parent, List<BlockGroup> list)
		{
			foreach (ObjectInfo info in parent.GetAnnotations())
			{
				foreach (BlockGroup source in list)
				{
					if (info.GetText() != source.GetLabel())
					{
						continue;
					}
					BlockGroup child = new BlockGroup();
					child.Annotations = source.GetAnnotations();
					child.Elements = source.GetElements();
					child.SetLabel(source.GetLabel());
					child.Contours = source.Contours;
					child.vector = source.vector;
					if (IsLabelAbsent(parent.Children, child.GetLabel()))
					{
						parent.Children.Add(child);
					}
					foreach (ObjectInfo childInfo in child.GetAnnotations())
					{
						foreach (BlockGroup nestedSource in list)
						{
							if (childInfo.GetText() != nestedSource.GetLabel())
							{
								continue;
							}
							BlockGroup grandChild = new BlockGroup();
							grandChild.Annotations = nestedSource.GetAnnotations();
							grandChild.Elements = nestedSource.GetElements();
							grandChild.SetLabel(nestedSource.GetLabel());
							grandChild.Contours = nestedSource.Contours;
							grandChild.vector = nestedSource.vector;
							if (IsLabelAbsent(child.Children, grandChild.GetLabel()))
							{
								child.Children.Add(grandChild);
							}
							if (grandChild.GetAnnotations().Count > 0)
							{
								LinkNestedChildren(grandChild, list);
							}
						}
					}
				}
			}
		}

		private bool IsLabelAbsent(List<BlockGroup> list, string label)
		{
			foreach (BlockGroup item in list)
			{
				if (item.GetLabel() == label)
				{
					return false;
				}
			}
			return true;
		}

		/// <summary>
		/// With no GroupEntity entities, the last group in list supplies the label. Otherwise the
		/// label comes from the last unflagged group, in groupsByLabel order, that has annotations
		/// or contours. If no group qualifies, rootInfo keeps its text.
		/// </summary>
		private void SelectRootLabel(ObjectInfo rootInfo, List<BlockGroup> list, List<GroupEntity> groups)
		{
			if (groups.Count <= 0)
			{
				foreach (BlockGroup item in list)
				{
					rootInfo.Text = item.GetLabel();
				}
				return;
			}
			foreach (string key in groupsByLabel.Keys)
			{
				BlockGroup group = groupsByLabel[key] as BlockGroup;
				if (!group.GetIsFlagged() && (group.GetAnnotations().Count > 0 || group.GetContours().Count > 0))
				{
					rootInfo.Text = group.GetLabel();
				}
			}
		}

		/// <summary>
		/// Same as the group overload except that any unflagged group qualifies, whether or not it
		/// has annotations or contours.
		/// </summary>
		private void SelectRootLabel(ObjectInfo rootInfo, List<BlockGroup> list, List<HandleItem> handleList)
		{
			if (handleList.Count <= 0)
			{
				foreach (BlockGroup item in list)
				{
					rootInfo.Text = item.GetLabel();
				}
				return;
			}
			foreach (string key in groupsByLabel.Keys)
			{
				BlockGroup group = groupsByLabel[key] as BlockGroup;
				if (!group.GetIsFlagged())
				{
					rootInfo.Text = group.GetLabel();
				}
			}
		}

		/// <summary>
		/// For each tag whose arc fiy has handles, finds the group whose id in groupIds equals the
		/// arc id. For every handle it adds an annotation naming the group that owns the
		/// viewpoint's target arc. The coordinates are six arrays: origin, axis and direction from
		/// handle.dwu, then the same three from viewpoint.dfr. Each annotated owner group is
		/// flagged. Every group label in list must be a key of groupIds, or the Dictionary indexer
		/// throws KeyNotFoundException.
		/// </summary>
		private void AddHandleAnnotations(ref List<BlockGroup> list, List<ObjectInfo> infos, List<TagItem> tagList)
		{
			foreach (TagItem item in tagList)
			{
				ArcEntity arc = item.fiy;
				if (arc == null || arc.ecm.Count <= 0)
				{
					continue;
				}
				foreach (BlockGroup group in list)
				{
					if (groupIds[group.GetLabel()] != arc.id)
					{
						continue;
					}
					foreach (HandleItem handle in arc.ecm)
					{
						ObjectInfo info = new ObjectInfo();
						ViewpointItem viewpoint = handle.dwt;
						ArcEntity target = viewpoint.dfs;
						int order = -1;
						info.Text = FindOwnerLabel(target.id, tagList, ref order);
						info.Id = target.id;
						info.Order = order;
						info.SetDescription(target.prefix);
						// An empty prefix is replaced by the owner label, which RegisterLabel then
						// makes unique. A non-empty prefix is used as it is and is not registered.
						if (info.GetDescription().Trim() == string.Empty)
						{
							info.SetDescription(info.Text);
							info.SetDescription(RegisterLabel(ref info));
						}
						double[] origin = handle.dwu.fph.dkh();
						double[] axis = handle.dwu.fpi.efx;
						double[] direction = handle.dwu.fpj.efx;
						double[] targetOrigin = viewpoint.dfr.fph.dkh();
						double[] targetAxis = viewpoint.dfr.fpi.efx;
						double[] targetDirection = viewpoint.dfr.fpj.efx;
						info.SetCoordinates(origin, axis, direction, targetOrigin, targetAxis, targetDirection);
						group.Annotations.Add(info);
						infos.Add(info);
						BlockGroup owner = null;
						owner = groupsByLabel[info.Text] as BlockGroup;
						if (owner != null && !owner.GetIsFlagged())
						{
							owner.SetIsFlagged(true);
						}
					}
				}
			}
		}

		/// <summary>
		/// importer.bis selects which child of each GroupEntity gets the annotation. When false,
		/// the group matching childIds[0] annotates the owner of childIds[1], and the annotation's
		/// Order is the group's Depth. When true, the group matching childIds[1] annotates the
		/// owner of childIds[0]. In that case the annotation is added only when an owner label is
		/// found, Order is the owner id, and the coordinate triples are swapped so the annotated
		/// group's frame comes first. Any exception, such as from RegisterLabel or a missing
		/// groupIds key, ends the method quietly, and annotations already added are kept.
		/// </summary>
		private void AddGroupAnnotations(List<GroupEntity> groups, List<BlockGroup> list, List<ObjectInfo> infos, List<TagItem> tagList)
		{
			try
			{
				if (!importer.bis)
				{
					foreach (GroupEntity item in groups)
					{
						foreach (BlockGroup group in list)
						{
							int groupId = groupIds[group.GetLabel()];
							if (item.childIds[0] != groupId)
							{
								continue;
							}
							ObjectInfo info = new ObjectInfo();
							int order = -1;
							info.Text = FindOwnerLabel(item.childIds[1], tagList, ref order);
							info.Id = item.childIds[1];
							info.Order = group.Depth;
							// The description is the cell label of this GroupEntity, or the owner
							// label when that is blank. Unlike the handle path, it always goes
							// through RegisterLabel, so it is made unique even when it came from a
							// cell.
							info.SetDescription(GetGroupLabel(item.id));
							if (info.GetDescription().Trim() == string.Empty)
							{
								info.SetDescription(info.Text);
							}
							info.SetDescription(RegisterLabel(ref info));
							double[] origin = item.owner.fdz.fph.dkh();
							double[] axis = item.owner.fdz.fpi.efx;
							double[] direction = item.owner.fdz.fpj.efx;
							double[] targetOrigin = item.owner.fea.fph.dkh();
							double[] targetAxis = item.owner.fea.fpi.efx;
							double[] targetDirection = item.owner.fea.fpj.efx;
							info.SetCoordinates(origin, axis, direction, targetOrigin, targetAxis, targetDirection);
							group.Annotations.Add(info);
							infos.Add(info);
							BlockGroup owner = null;
							owner = groupsByLabel[info.Text] as BlockGroup;
							if (owner != null)
							{
								// Copies the owner's units onto the annotation before flagging, so
								// its coordinates are read in the owner group's units.
								info.AngularUnits = owner.AngularUnits;
								info.LinearUnits = owner.LinearUnits;
								if (!owner.GetIsFlagged())
								{
									owner.SetIsFlagged(true);
								}
							}
						}
						_ = item.patches.Count;
					}
				}
				if (!importer.bis)
				{
					return;
				}
				foreach (GroupEntity item in groups)
				{
					foreach (BlockGroup group in list)
					{
						int groupId = groupIds[group.GetLabel()];
						if (item.childIds[1] != groupId)
						{
							continue;
						}
						ObjectInfo info = new ObjectInfo();
						int order = -1;
						info.Text = FindOwnerLabel(item.childIds[0], tagList, ref order);
						if (!string.IsNullOrEmpty(info.Text))
						{
							info.Id = item.childIds[0];
							info.Order = order;
							info.SetDescription(GetGroupLabel(item.id));
							if (info.GetDescription().Trim() == string.Empty)
							{
								info.SetDescription(info.Text);
							}
							info.SetDescription(RegisterLabel(ref info));
							double[] origin = item.owner.fdz.fph.dkh();
							double[] axis = item.owner.fdz.fpi.efx;
							double[] direction = item.owner.fdz.fpj.efx;
							double[] targetOrigin = item.owner.fea.fph.dkh();
							double[] targetAxis = item.owner.fea.fpi.efx;
							double[] targetDirection = item.owner.fea.fpj.efx;
							info.SetCoordinates(targetOrigin, targetAxis, targetDirection, origin, axis, direction);
							group.Annotations.Add(info);
							infos.Add(info);
							BlockGroup owner = null;
							owner = groupsByLabel[info.Text] as BlockGroup;
							if (owner != null)
							{
								info.AngularUnits = owner.AngularUnits;
								info.LinearUnits = owner.LinearUnits;
								if (!owner.GetIsFlagged())
								{
									owner.SetIsFlagged(true);
								}
							}
						}
					}
				}
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// A tag matches by the first reference it holds, checked in the order fiw, fiy, fja, fjb.
		/// The owner occurrence is then reached through the marker's dni.FirstNode.emu or, failing
		/// that, dnk.cys.emu. Its id is written to ownerId and used to look up the group label by
		/// depth. The loop does not stop at a match, so the last matching tag wins. The result is
		/// null if no tag matches, and empty if the owner id matches no group's Depth.
		/// </summary>
		private string FindOwnerLabel(int id, List<TagItem> tagList, ref int ownerId)
		{
			string result = null;
			foreach (TagItem item in tagList)
			{
				ArcEntity arc = item.fiy;
				RangeSpecifier range = item.fiw;
				DimensionItem dimension = item.fja;
				GroupNode groupNode = item.fjb;
				bool matches;
				if (range != null)
				{
					matches = range.id == id;
				}
				else if (arc != null)
				{
					matches = arc.id == id;
				}
				else if (dimension != null)
				{
					matches = dimension.id == id;
				}
				else
				{
					matches = groupNode != null && groupNode.id == id;
				}
				if (!matches)
				{
					continue;
				}
				MarkerItem marker = item.fiv;
				if (marker == null)
				{
					continue;
				}
				NodePair pair = marker.dni;
				MarkerItem side = marker.dnk;
				if (pair != null)
				{
					ParentNode parent = pair.FirstNode;
					if (parent != null)
					{
						OccurrenceCountEntity occurrence = parent.emu;
						if (occurrence != null)
						{
							ownerId = occurrence.id;
							result = GetLabelByDepth(ownerId);
						}
					}
				}
				else if (side != null)
				{
					SideItem sideItem = side.cys;
					if (sideItem != null)
					{
						OccurrenceCountEntity occurrence = sideItem.emu;
						if (occurrence != null)
						{
							ownerId = occurrence.id;
							result = GetLabelByDepth(ownerId);
						}
					}
				}
			}
			return result;
		}

		/// <summary>
		/// Compares against Depth, so callers pass an occurrence id and the groups carry that id as
		/// their Depth. Returns the first match in groupsByLabel order, or an empty string.
		/// </summary>
		private string GetLabelByDepth(int depth)
		{
			string text = string.Empty;
			foreach (string key in groupsByLabel.Keys)
			{
				BlockGroup group = groupsByLabel[key] as BlockGroup;
				if (group != null && group.Depth == depth)
				{
					text = group.GetLabel();
					break;
				}
			}
			return text;
		}

		/// <summary>
		/// Appends, without clearing, every RangeSpecifier entity; GetBlockGroups passes the field
		/// that the constructor created.
		/// </summary>
		private void CollectRangeSpecifiers(ref List<ItemBase> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ItemBase item = entities[key] as ItemBase;
				if (item != null && item is RangeSpecifier)
				{
					list.Add(item);
				}
			}
		}

		/// <summary>
		/// Each Collect overload appends, without clearing, the entities of one type in table
		/// order. The ref parameter is never reassigned. Callers pass freshly created lists, except
		/// where an append is intended.
		/// </summary>
		private void Collect(ref List<BlockItem> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ItemBase item = entities[key] as ItemBase;
				if (item != null && item is BlockItem)
				{
					BlockItem block = (BlockItem)item;
					list.Add(block);
				}
			}
		}

		private void Collect(ref List<Extrusion> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ItemBase item = entities[key] as ItemBase;
				if (item != null && item is Extrusion)
				{
					Extrusion extrusion;
					if ((extrusion = (item as Extrusion)) != null)
					{
						list.Add(extrusion);
					}
				}
			}
		}

		private void Collect(ref List<CurveTarget> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ItemBase item = entities[key] as ItemBase;
				if (item != null && item is CurveTarget)
				{
					CurveTarget target = (CurveTarget)item;
					if (target != null)
					{
						list.Add(target);
					}
				}
			}
		}

		private void Collect(ref List<PairResolver> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ItemBase item = entities[key] as ItemBase;
				if (item != null && item is PairResolver)
				{
					PairResolver resolver = (PairResolver)item;
					list.Add(resolver);
				}
			}
		}

		private void Collect(ref List<OccurrenceCountEntity> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				OccurrenceCountEntity item;
				if ((item = (entities[key] as OccurrenceCountEntity)) != null)
				{
					list.Add(item);
				}
			}
		}

		private void Collect(ref List<HandleItem> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				HandleItem item;
				if ((item = (entities[key] as HandleItem)) != null)
				{
					list.Add(item);
				}
			}
		}

		private void Collect(ref List<ArcEntity> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ArcEntity item;
				if ((item = (entities[key] as ArcEntity)) != null)
				{
					list.Add(item);
				}
			}
		}

		private void Collect(ref List<TagItem> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				TagItem item;
				if ((item = (entities[key] as TagItem)) != null)
				{
					list.Add(item);
				}
			}
		}

		private void Collect(ref List<MarkerItem> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				MarkerItem item;
				if ((item = (entities[key] as MarkerItem)) != null)
				{
					list.Add(item);
				}
			}
		}

		private void Collect(ref List<SideItem> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				SideItem item;
				if ((item = (entities[key] as SideItem)) != null)
				{
					list.Add(item);
				}
			}
		}

		private void Collect(ref List<NodePair> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				NodePair item;
				if ((item = (entities[key] as NodePair)) != null)
				{
					list.Add(item);
				}
			}
		}

		private void Collect(ref List<ParentNode> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ParentNode item;
				if ((item = (entities[key] as ParentNode)) != null)
				{
					list.Add(item);
				}
			}
		}

		private void Collect(ref List<GroupEntity> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ItemBase item = entities[key] as ItemBase;
				if (item != null && item is GroupEntity)
				{
					GroupEntity group = (GroupEntity)item;
					list.Add(group);
				}
			}
		}

		/// <summary>
		/// Returns the same list object that ImportCore filled, or null before Import.
		/// </summary>
		public void GetDrawings(ref List<DrawingItem> list)
		{
			list = Drawings;
		}

		/// <summary>
		/// Returns false when importer.biz fails to fill the table, leaving Drawings unset. On
		/// success it resets the resolved state of every entity and keeps each DrawingItem from
		/// importer.bjb. Each drawing's children get the drawing as their handle, and ChildGroup
		/// children also receive its units. Options are applied before ApplyRootUnits because that
		/// method calls Comment on the view options. Lists cached by earlier getter calls are not
		/// cleared by a new import.
		/// </summary>
		private bool ImportCore(WorkUnit workUnit, BackgroundWorker worker, DoWorkEventArgs args)
		{
			bool result = false;
			status = StringTable.erk(-510227215);
			importer = new Importer();
			entities = new Hashtable();
			if (importer.biz(workUnit, worker, args, ref entities))
			{
				SetHeader(importer.bja());
				ResetEntities();
				Drawings = new List<DrawingItem>();
				foreach (ItemBase item in importer.bjb())
				{
					DrawingItem drawing = item as DrawingItem;
					if (drawing != null)
					{
						List<ItemBase> children = drawing.bva;
						if (children != null)
						{
							foreach (ItemBase child in children)
							{
								child.SetHandle(drawing);
								if (child is ChildGroup)
								{
									(child as ChildGroup).PropagateUnits(drawing);
								}
							}
						}
					}
					if (drawing != null)
					{
						Drawings.Add(drawing);
					}
				}
				ApplyOptions(importer.bjc());
				rootItem = importer.bip;
				ApplyRootUnits();
				result = true;
			}
			return result;
		}

		/// <summary>
		/// A null or empty list leaves the header unchanged. Otherwise status changes when the last
		/// entry does not contain a StringTable text.
		/// </summary>
		private void SetHeader(List<string> list)
		{
			if (list != null && list.Count > 0)
			{
				headerEntries = list;
				string text = headerEntries[headerEntries.Count - 1];
				if (text != null && !text.Contains(StringTable.erk(-510227261)))
				{
					status = StringTable.erk(-510227417);
				}
			}
		}

		/// <summary>
		/// The root item is tested as four types. The first non-null, in the order arc, dimension,
		/// range, group node, passes its prefix to the view options and supplies a container. From
		/// the container's cqi list the third entry supplies units when there are more than two
		/// entries, otherwise the second does. Example: five entries use items[2]; two entries use
		/// items[1]. A root of any other type only sets status.
		/// </summary>
		private void ApplyRootUnits()
		{
			Container container;
			GroupNode groupNode = rootItem as GroupNode;
			ArcEntity arc = rootItem as ArcEntity;
			DimensionItem dimension = rootItem as DimensionItem;
			RangeSpecifier range = rootItem as RangeSpecifier;
			if (arc != null || dimension != null || range != null || groupNode != null)
			{
				container = null;
				if (arc != null)
				{
					GetViewOptions().Comment(arc.prefix);
					container = arc.ecd as Container;
				}
				else if (dimension != null)
				{
					GetViewOptions().Comment(dimension.prefix);
					container = dimension.cve as Container;
				}
				else if (range != null)
				{
					GetViewOptions().Comment(range.prefix);
					container = range.resolvedNode as Container;
				}
				else if (groupNode != null)
				{
					GetViewOptions().Comment(groupNode.prefix);
					container = groupNode.Root as Container;
				}
				if (container == null)
				{
					return;
				}
				List<ItemBase> items = container.cqi;
				if (items != null)
				{
					if (items.Count > 2)
					{
						LoadUnits(items[2]);
						return;
					}
					LoadUnits(items[1]);
				}
			}
			else
			{
				status = StringTable.erk(-510227406);
			}
		}

		/// <summary>
		/// The loaders are replaced only when the item is a GroupSource, yet ApplyUnitScales runs
		/// for any non-null item.
		/// </summary>
		private void LoadUnits(ItemBase item)
		{
			if (item != null)
			{
				GroupSource source = item as GroupSource;
				if (source != null)
				{
					unitLoaders = new List<CacheLoaderBase>();
					source.fir(ref unitLoaders);
				}
				ApplyUnitScales();
			}
		}

		/// <summary>
		/// When several loaders pass a test, the last one wins. A loader is tested as angular only
		/// if it failed the linear test. The same scale variable goes to both calls, so the angular
		/// loader starts from whatever value cvu left in it, not from 1.0.
		/// </summary>
		private void ApplyUnitScales()
		{
			double scale = 1.0;
			CacheLoaderBase linearLoader = null;
			CacheLoaderBase angularLoader = null;
			int i = 0;
			while (i < unitLoaders.Count)
			{
				if (unitLoaders[i].__n25f6b74ff2997ddb4ec3caaf())
				{
					linearLoader = unitLoaders[i];
				}
				else if (unitLoaders[i].__n8b6ab54d1b7e380e802b16a7())
				{
					angularLoader = unitLoaders[i];
				}
				i++;
			}
			ApplyLinearScale(linearLoader, ref scale);
			ApplyAngularScale(angularLoader, ref scale);
		}

		private void ApplyAngularScale(CacheLoaderBase loader, ref double scale)
		{
			SetAngularUnits(loader.cvx(ref scale));
			AngularScale = scale;
		}

		private void ApplyLinearScale(CacheLoaderBase loader, ref double scale)
		{
			SetLinearUnits(loader.cvu(ref scale));
			LinearScale = scale;
		}

		/// <summary>
		/// Keys of ColorAssigner entries are gathered in the first pass, so those entries are reset
		/// again only after every ItemBase has been reset. An exception stops the reset where it
		/// occurred and is not passed on to ImportCore.
		/// </summary>
		private void ResetEntities()
		{
			try
			{
				List<int> list = new List<int>();
				foreach (int key in entities.Keys)
				{
					ItemBase item = entities[key] as ItemBase;
					ColorAssigner assigner = entities[key] as ColorAssigner;
					if (item != null)
					{
						item.ResetResolved();
					}
					if (assigner != null)
					{
						list.Add(key);
					}
				}
				foreach (int key in list)
				{
					ColorAssigner assigner = entities[key] as ColorAssigner;
					if (assigner != null)
					{
						assigner.ResetResolved();
					}
				}
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// Wraps each Fragment, Arc3 and ReferenceEntity entity in the matching Element2
		/// constructor. The first type test that succeeds decides which constructor is used.
		/// </summary>
		private void BuildElements()
		{
			elements = new List<Element2>();
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ItemBase item = entities[key] as ItemBase;
				if (item is Fragment)
				{
					Element2 element = new Element2(item as Fragment);
					elements.Add(element);
				}
				else if (item is Arc3)
				{
					Element2 element = new Element2(item as Arc3);
					elements.Add(element);
				}
				else if (item is ReferenceEntity)
				{
					Element2 element = new Element2(item as ReferenceEntity);
					elements.Add(element);
				}
			}
		}

		/// <summary>
		/// Creates one Carrier for each ReferenceRecord entity, in table order.
		/// </summary>
		private void BuildCarriers()
		{
			carriers = new List<Carrier>();
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ItemBase item = entities[key] as ItemBase;
				if (item is ReferenceRecord)
				{
					Carrier carrier = new Carrier(item as ReferenceRecord);
					carriers.Add(carrier);
				}
			}
		}

		/// <summary>
		/// Returns the dnj label of the marker in the first cell whose ezu group has this id.
		/// Returns an empty string when no cell matches or the marker lacks a pair, and callers
		/// then use the owner label instead.
		/// </summary>
		private string GetGroupLabel(int id)
		{
			string result = string.Empty;
			foreach (CellItem item in cells)
			{
				GroupEntity group = item.ezu;
				if (group != null && group.id == id)
				{
					MarkerItem marker = item.ezv;
					if (marker != null && marker.dnj != null)
					{
						result = marker.dnj.GetLabel();
						break;
					}
				}
			}
			return result;
		}

		private void CollectCells()
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ItemBase item = entities[key] as ItemBase;
				if (item == null || !(item is CellItem))
				{
					continue;
				}
				CellItem cell = item as CellItem;
				if (cell != null)
				{
					cells.Add(cell);
				}
			}
		}

		private void CollectTagItems(List<TagItem> list)
		{
			List<int> keys = entities.Keys.Cast<int>().ToList();
			foreach (int key in keys)
			{
				ItemBase item = (ItemBase)entities[key];
				if (item != null && item is TagItem)
				{
					TagItem tag = (TagItem)item;
					list.Add(tag);
				}
			}
		}

		/// <summary>
		/// Registers the description as it is when it is free and not blank. Otherwise
		/// RenameLabelUnique appends a StringTable separator and the existing entry's next sequence
		/// number, and that name is registered. Example: "Part" is taken, so a second "Part"
		/// becomes "Part", the separator and the number returned by NextSequence. A blank
		/// description cannot be renamed, so it reaches the throw, as does a renamed description
		/// that is also taken.
		/// </summary>
		internal string RegisterLabel(ref ObjectInfo info)
		{
			string result = string.Empty;
			if (!infosByDescription.ContainsKey(info.GetDescription()) && info.GetDescription().Trim() != string.Empty)
			{
				infosByDescription.Add(info.GetDescription(), info);
				result = info.GetDescription();
			}
			else
			{
				RenameLabelUnique(ref info);
				if (!infosByDescription.ContainsKey(info.GetDescription()) && info.GetDescription().Trim() != string.Empty)
				{
					infosByDescription.Add(info.GetDescription(), info);
					result = info.GetDescription();
				}
				else
				{
					throw new Exception(StringTable.erk(-510227437));
				}
			}
			return result;
		}

		/// <summary>
		/// Reached only when the description is blank or already a key, so the Dictionary indexer
		/// finds an entry. Blank descriptions are left unchanged.
		/// </summary>
		internal void RenameLabelUnique(ref ObjectInfo info)
		{
			string key = info.GetDescription();
			int sequence = -1;
			if (key.Trim() != string.Empty)
			{
				ObjectInfo existing = infosByDescription[key];
				if (existing != null)
				{
					sequence = existing.NextSequence();
					info.SetDescription(key + StringTable.erk(-510139966) + sequence.ToString());
				}
			}
		}
	}
}
