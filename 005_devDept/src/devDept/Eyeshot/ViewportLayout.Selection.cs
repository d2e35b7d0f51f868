/*
 * Turns a screen selection region into selection changes for entities, labels and face sub-items
 * of the scene, and records what changed in a SelectionChangedEventArgs. The crossing and enclosed
 * queries build a frustum or screen polygon from the current viewport and test each entity of the
 * current list, returning indices into it. ApplySelectionToItems then adds or toggles selection
 * flags, gathers added and removed items, and can extend the change to group members. Face-level
 * picks go through ApplySelectionChanges, which turns picked triangles into face elements and
 * per-face state arrays. DrawForSelection renders the scene with a selection shader and per-kind
 * depth states and returns the map from drawn ids to items.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Labels;
using devDept.Geometry;

namespace devDept.Eyeshot
{
  #region ViewportLayout

	public partial class ViewportLayout : ViewportLayoutBase
	{
        /// <summary>
        /// Depth state set at the start of every selection pass and restored after labels are
        /// drawn; edge, face and vertex passes switch to SubItemDepthState instead.
        /// </summary>
        private const devDept.Graphics.depthStencilStateType SelectionDepthState = (devDept.Graphics.depthStencilStateType)393216;
        private const devDept.Graphics.depthStencilStateType SubItemDepthState = (devDept.Graphics.depthStencilStateType)425984;
        /// <summary>
        /// Depth state used only while labels are drawn for a label pick.
        /// </summary>
        private const devDept.Graphics.depthStencilStateType LabelDepthState = 0;
        /// <summary>
        /// Rasterizer state used only when a visible-only pick runs in wireframe display mode.
        /// </summary>
        private const devDept.Graphics.rasterizerStateType WireframeRasterizerState = 0;
        /// <summary>
        /// Shader bound once per selection pass, before any entity or label is drawn.
        /// </summary>
        private const devDept.Graphics.shaderType SelectionShader = (devDept.Graphics.shaderType)3;

        /// <summary>
        /// For face-level picking, first releases the sub-item selection of every previously
        /// selected face-selectable item, then re-picks faces on each face-selectable item in items
        /// alone. It applies the new per-face states and overwrites the added and removed lists of
        /// eventArgs. Items that are not IFaceSelectable are skipped in both loops.
        /// </summary>
        private void ApplySelectionChanges(Viewport vp, Rectangle selectionBox, bool firstOnly, bool invert, SelectionChangedEventArgs eventArgs, bool selectableOnly, selectionStatusType eventSelectionMode, List<SelectedItem> items, List<SelectedItem> previousItems, List<SelectedItem> otherItems)
        {
            List<SelectedItem> addedItems = new List<SelectedItem>();

            List<SelectedItem> removedItems = new List<SelectedItem>();

            // first loop to remove either all faces but the selected ones or all vertices but the selected ones
            // this ensures that followup selected ones are not deselected again afterwards
            for (int i = 0; i < previousItems.Count; ++i)
            {
                SelectedItem si = previousItems[i];

                // The sub-items returned for this item are reported as removed, and its selection
                // mode is reset so the second loop starts from a clean state.
                if (si.Item is IFaceSelectable)
                {
                    removedItems.AddRange(((Entity)si.Item).UpdateSubItemSelectionAndFilter(si.Parents, eventSelectionMode));
                    ((ISelectionModeResettable)si.Item).ResetSelectionMode();
                }
            }

            for (int i = 0; i < items.Count; i++)
            {
                var addedItem = items[i];

                if (!(addedItem.Item is IFaceSelectable)) continue;

                List<Entity> removedEntities = new List<Entity>();
                // The pick list holds just this one entity, so only its faces can be hit. A nested
                // item is wrapped with its parent chain and the layer, block and material
                // collections; a top-level item is passed directly.
                if (addedItem.Parents.Count > 0)
                    removedEntities.Add(new SelectedEntityWrapper(addedItem, Layers, Blocks, Materials));
                else
                    removedEntities.Add((Entity)addedItem.Item);

                SelectedItem[] finalSelection = null;
                SelectionInfoSubItems selectionInfoSubItems = null;
                SelectionInfoSubItemsArray selectionInfoSubItemsArray = null;

                // For a Solid3D the pick returns selected items directly. States live in two
                // holders: one array sized to Faces.Length for the outer faces, and one array per
                // inner shell built from Inners. Each holder is created on first use.
                if (addedItem.Item is Solid3D)
                {
                    finalSelection = ProcessSelectionInternal<Entity>(viewportCollection[ActiveViewport], selectionBox, firstOnly, removedEntities, SelectionKind.Face, false, false, false);

                    selectionInfoSubItems = SelectionInfoItemBase.New<SelectionInfoSubItems>(addedItem.Parents, addedItem.Item, null, ((Solid3D)addedItem.Item).GetFaceSelectionItems(), ((Solid3D)addedItem.Item).Faces.Length, null);

                    selectionInfoSubItemsArray = SelectionInfoItemBase.New<SelectionInfoSubItemsArray>(addedItem.Parents, addedItem.Item, null, ((Solid3D)addedItem.Item).GetSelectionItemArrays(), -1, ((Solid3D)addedItem.Item).Inners);

                    if (selectionInfoSubItems.SubItems == null)
                    {
                        selectionInfoSubItems.InitSubItems(((Solid3D)addedItem.Item).Faces.Length);
                    }

                    if (selectionInfoSubItemsArray.GetSubItemsArray() == null)
                    {
                        selectionInfoSubItemsArray.InitSubItemsArray(((Solid3D)addedItem.Item).Inners);
                    }
                }
                else if (addedItem.Item is IFaceSelectable)
                {
                    // For other face-selectable meshes the pick yields raw triangle indices, which
                    // GetSelectedFaces groups into face elements.
                    int[] selected = 
                        ProcessSelectionInternal<Entity>(viewportCollection[ActiveViewport], selectionBox, firstOnly, removedEntities, SelectionKind.Face, false, false, false,
                        out _);

                    finalSelection = GetSelectedFaces(eventSelectionMode, selected, addedItem).ToArray();

                    Mesh.FaceCollection faces = null;
                    List<SelectionInfoSubItems> siInfo = null;

                    // Solid and Mesh store their faces and per-face state lists under different
                    // members, so each is read through its own type.
                    if (addedItem.Item is Solid)
                    {
                        faces = ((Solid)addedItem.Item).Faces;
                        siInfo = ((Solid)addedItem.Item).GetAllNumberFacesOrTris();
                    }
                    else
                    {
                        faces = ((Mesh)addedItem.Item).Faces;
                        siInfo = ((Mesh)addedItem.Item).GetSubItemSelections();
                    }

                    selectionInfoSubItems = SelectionInfoItemBase.New<SelectionInfoSubItems>(addedItem.Parents, addedItem.Item, null, siInfo, faces.Count, null);
                }

                // States and the item's selection mode are updated only when the pick produced a
                // result.
                if (finalSelection != null)
                    UpdateItemSelectionMode(invert, selectableOnly, eventSelectionMode, otherItems, addedItem, finalSelection, selectionInfoSubItems, selectionInfoSubItemsArray, addedItems, removedItems);

                // Once sub-item states have been touched, the camera's cached inner selection
                // image is discarded.
                if (items.Count > 0 || previousItems.Count > 0)
                    vp.Camera.GetRenderState().SelectionImage.InnerSelectionImage = null;
            }

            // These assignments replace any lists already on eventArgs; they do not append to
            // them.
            eventArgs.AddedItems = addedItems;
            eventArgs.RemovedItems = removedItems;
        }

        /// <summary>
        /// Groups picked triangle indices into faces. It repeatedly takes the smallest pending
        /// triangle and finds the stored face element holding it, or grows a new face from it. It
        /// then removes that face's triangles from the pending list and emits one SelectedFace per
        /// face found. Example: picks [7,3,8] sort to [3,7,8]. A stored face [2,3,7] holds 3, so 3
        /// and 7 are removed and that face is emitted. Triangle 8 is handled on the next pass.
        /// </summary>
        private List<SelectedSubItem> GetSelectedFaces(selectionStatusType ehm, int[] selectedTris, SelectedItem addedItem)
        {
            var selectableItem = (IFaceSelectable)addedItem.Item;

            // The caller's array is copied so it is not changed, and sorted because both
            // BinarySearch calls below need ascending order.
            List<int> SelectedTris = new List<int>(selectedTris);

            SelectedTris.Sort();

            Mesh.FaceCollection faces;

            if (selectableItem is Solid)
            {
                // A missing face collection is created and tied to this control so that new face
                // elements can be added and compiled.
                if (((Solid)selectableItem).Faces == null)
                {
                    ((Solid)selectableItem).Faces = new Mesh.FaceCollection();
                    ((Solid)selectableItem).Faces.AssociateToEntity(this);
                }

                faces = ((Solid)selectableItem).Faces;
            }
            else if (selectableItem is Mesh)
            {
                if (((Mesh)selectableItem).Faces == null)
                {
                    ((Mesh)selectableItem).Faces = new Mesh.FaceCollection();
                    ((Mesh)selectableItem).Faces.AssociateToEntity(this);
                }

                faces = ((Mesh)selectableItem).Faces;
            }
            else
                throw new EyeshotException("Unknown mesh type");

            List<SelectedSubItem> selection = new List<SelectedSubItem>();

            // Each pass handles one face, seeded by the smallest triangle index still pending.
            while (SelectedTris.Count > 0)
            {
                List<int> result = null;

                if (faces != null && SelectedTris.Count > 0)
                {
                    for (int i = 0; i < faces.Count; ++i)
                    {
                        // This relies on each face element's triangle list being sorted. That
                        // holds for elements created here, because result is sorted before it is
                        // stored.
                        if (faces[i].Triangles.BinarySearch(SelectedTris[0]) >= 0)
                        {
                            result = faces[i].Triangles;
                            break;
                        }
                    }
                }

                if (result == null)
                {
                    // No stored face holds the seed triangle, so a face is grown from it using
                    // FaceSelectionAngle. It is sorted for the lookups below.
                    if (selectableItem is Solid)
                        result = ((Solid)selectableItem).GetFaceTriangles(SelectedTris[0], FaceSelectionAngle);
                    else
                        result = ((Mesh)selectableItem).GetFaceTriangles(SelectedTris[0], FaceSelectionAngle);

                    result.Sort();
                }

                if (result.Count > 0)
                {
                    // only getting rid of all triangles that constitute the face we've found (to prevent repeats) but don't add the rest to the face list
                    for (int j = 0; j < result.Count; ++j)
                    {
                        // Only triangles still pending are removed. Face triangles that were not
                        // picked are ignored, and the loop stops early once nothing is pending.
                        int entR = SelectedTris.BinarySearch(result[j]);
                        if (entR >= 0)
                            SelectedTris.RemoveAt(entR);
                        if (SelectedTris.Count == 0) break;
                    }

                    int res = result[0];

                    // Face elements are matched by their first, smallest triangle. For result
                    // [2,3,7] the lookup searches for an element whose Triangles[0] is 2.
                    int ind = FindFaceElementIndex(faces, res);
                    if (ind < 0)
                    {
                        // A face not yet stored is appended and compiled, so its index is the last
                        // position in the collection.
                        Mesh.FaceElement fe = new Mesh.FaceElement(result);

                        faces.Add(fe);

                        // we need to compile the face to be able to pick it
                        if (selectableItem is Solid)
                            ((Solid)selectableItem).CompileSelectedFace(renderContext, fe);
                        else
                            ((Mesh)selectableItem).CompileSelectedFace(renderContext, fe);

                        // we're selecting the last one
                        ind = faces.Count - 1;
                    }
                    // The selected face records the parent chain, the owning item and the index of
                    // the face element within the item's face collection.
                    var face = new SelectedFace(addedItem.Parents, addedItem.Item, ind);

                    selection.Add(face);

                }
            }

            return selection;
        }

        /// <summary>
        /// Applies the picked sub-item states, then sets the item's filter from the result. Face
        /// mode stays if any face is still selected; otherwise the item drops back to entity mode.
        /// </summary>
        private void UpdateItemSelectionMode(bool invert, bool selectableOnly, selectionStatusType eventSelectionMode, List<SelectedItem> otherItems, SelectedItem item, SelectedItem[] finalSelection, SelectionInfoSubItems selectionInfoSubItems, SelectionInfoSubItemsArray selectionInfoSubItemsArray, List<SelectedItem> addedItems, List<SelectedItem> removedItems)
        {
            ApplySubItemSelection(finalSelection, selectionInfoSubItems, selectionInfoSubItemsArray, invert, eventSelectionMode, selectableOnly, addedItems, removedItems);

            IFaceSelectable selectable = (IFaceSelectable)item.Item;

            // if something was left selected on the item then it is still in face selection mode
            if (selectable.IsAnyFaceSelected())
                selectable.SelectionMode = selectionFilterType.Face;
            else
                selectable.SelectionMode = selectionFilterType.Entity;
        }

        /// <summary>
        /// Sets or toggles eventSelectionMode on each picked sub-item and files it under added or
        /// removed according to the flag afterwards. With invert, a face that was already selected
        /// toggles off and is reported as removed. Every entry of finalSelection must be a
        /// SelectedSubItem.
        /// </summary>
        private void ApplySubItemSelection(SelectedItem[] finalSelection, SelectionInfoSubItems selectionInfoSubItems, SelectionInfoSubItemsArray selectionInfoSubItemsArray, bool invert, selectionStatusType eventSelectionMode, bool selectableOnly, List<SelectedItem> addedItems, List<SelectedItem> removedItems)
        {
            for (int i = 0; i < finalSelection.Length; i++)
            {
                SelectedSubItem subItem = (SelectedSubItem)finalSelection[i];
                int index = subItem.Index;
                SelectionState[] states = GetSubItemStates(subItem, selectionInfoSubItems, selectionInfoSubItemsArray);
                SetSubItemState(index, states, invert, eventSelectionMode, selectableOnly);

                if (states[index].HasFlag(eventSelectionMode))
                    addedItems.Add(subItem);
                else
                    removedItems.Add(subItem);
            }
        }

        /// <summary>
        /// Returns the state array that holds this sub-item. Without a shell array (the Mesh and
        /// Solid path), the single array is created or resized so that Index is in range; for
        /// example, Index 5 with no array gives a new array of 6. With a shell array, ShellIndex 0
        /// means the outer faces in SubItems, and ShellIndex n selects inner array n-1.
        /// </summary>
        private SelectionState[] GetSubItemStates(SelectedSubItem subItem, SelectionInfoSubItems selectionInfoSubItems, SelectionInfoSubItemsArray selectionInfoSubItemsArray)
        {
            if (selectionInfoSubItemsArray == null)
            {
                if (selectionInfoSubItems.SubItems == null)
                    selectionInfoSubItems.SubItems = new SelectionState[subItem.Index + 1];
                else if (selectionInfoSubItems.SubItems.Length <= subItem.Index + 1)
                    Array.Resize(ref selectionInfoSubItems.SubItems, subItem.Index + 1);
            }
            else if (((SelectedFace)subItem).ShellIndex > 0)
            {
                return selectionInfoSubItemsArray.GetSubItemsArray()[((SelectedFace)subItem).ShellIndex - 1];
            }

            return selectionInfoSubItems.SubItems;
        }

        /// <summary>
        /// Invert flips the flag for this index; otherwise the flag is only added, so a repeat pick
        /// leaves the face selected.
        /// </summary>
        private void SetSubItemState(int index, SelectionState[] states, bool invert, selectionStatusType eventSelectionMode, bool selectableOnly)
        {
            if (invert)
                states[index].ToggleFlag(eventSelectionMode);
            else
                states[index].AddFlag(eventSelectionMode);
        }

        /// <summary>
        /// Linear search comparing each face element's first triangle; returns -1 when none
        /// matches, which makes the caller append a new element.
        /// </summary>
        private int FindFaceElementIndex(EyeshotDisposableCollection<Mesh.FaceElement> faces, int triangle)
        {
            for (int i = 0; i < faces.Count; i++)
            {
                if (faces[i].Triangles[0] == triangle)
                    return i;
            }

            return -1;
        }

        /// <summary>
        /// Spreads a selection change to the other members of the entity's group. A GroupIndex of
        /// -1 means no group. For a nested item, group indices are read from the block named by the
        /// innermost parent, and entities come from that block.
        /// </summary>
        private void SelectGroupMembers(SelectedItem si, bool invert, List<SelectedItem> addedItems, List<SelectedItem> removedItems, selectionStatusType selectMode)
        {
            if (!(si.Item is Entity))
                return;

            Entity entity = (Entity)si.Item;

            if (entity.GroupIndex == -1)
                return;

            List<List<int>> groups = Groups;
            IList<Entity> entities = entityList;

            if (si.HasParents())
            {
                Block block = Blocks[si.Parents.Last().BlockName];
                groups = block.Groups;
                entities = block.Entities;
            }

            if (invert)
            {
                // In invert mode each other member is toggled on its own, so members can end up in
                // different states. Each is reported by its resulting Selected value.
                foreach (int index in groups[entity.GroupIndex])
                {
                    Entity member = entities[index];

                    if (member != entity)
                    {
                        member.GetSelectionInfo().Status.ToggleFlag(selectMode);

                        SelectedItem memberItem = new SelectedItem(si.Parents, member);

                        if (member.Selected)
                            addedItems.Add(memberItem);
                        else
                            removedItems.Add(memberItem);
                    }
                }
            }
            else
            {
                // In add mode every member gets the flag, the picked entity too, but only the
                // other members are reported as added; the picked entity was already listed by the
                // caller.
                foreach (int index in groups[entity.GroupIndex])
                {
                    Entity member = entities[index];

                    member.GetSelectionInfo().Status.AddFlag(selectMode);

                    if (member != entity)
                        addedItems.Add(new SelectedItem(si.Parents, member));
                }
            }
        }

        /// <summary>
        /// Selects the labels visible in the SelectionBox.
        /// </summary>
        /// <param name="selectionBox">SelectionBox</param>
        /// <param name="firstOnly">When true only the label that is the closest to the camera is selected.</param>
        /// <param name="invert">When true the selection state of the labels is inverted.</param>
        /// <param name="eventArgs">Selection results.</param>
        /// <param name="selectableOnly">Automatic selection applies only on selectable items.</param>
        public virtual void ProcessSelectionVisibleOnlyLabels(Rectangle selectionBox, bool firstOnly, bool invert, SelectionChangedEventArgs eventArgs, bool selectableOnly = true)
        {
            // Labels are picked through the label draw pass; every returned item is cast to Label,
            // so the pick must yield labels only.
            SelectedItem[] selected = ProcessSelectionInternal<Entity>(viewportCollection[ActiveViewport], selectionBox, firstOnly, entityList, SelectionKind.Label, selectableOnly, false, false);

            for (int i = 0; i < selected.Length; i++)
            {
                Label label = (Label)selected[i].Item;

                // With invert the label's state is flipped; otherwise it is forced on, and an
                // already selected label is reported as added again.
                if (invert)
                    label.Selected = !label.Selected;
                else
                    label.Selected = true;

                if (label.Selected)
                    eventArgs.AddedItems.Add(selected[i]);
                else
                    eventArgs.RemovedItems.Add(selected[i]);
            }
        }

        /// <summary>
        /// Selects entities crossing the SelectionBox.
        /// </summary>
        [Obsolete("Use the overload with the SelectionChangedEventArgs parameter.")]
        public virtual void ProcessSelection(Rectangle selectionBox, bool firstOnly, bool invert, out int[] added, List<int> removed, bool selectableOnly = true)
        {
            // The caller's removed indices are turned into items and seeded as the initial removed
            // list. After selection the event lists are converted back into the index outputs.
            SelectionChangedEventArgs eventArgs = new SelectionChangedEventArgs((SelectedItem[])null, SelectedItem.FromIndices(removed, GetCurrentEntities()).ToArray(), this);

            ProcessSelection(selectionBox, firstOnly, invert, eventArgs, selectableOnly);

            SetSelectionIndices(eventArgs, out added, removed);
        }

        /// <summary>
        /// Selects entities crossing the SelectionBox.
        /// </summary>
        /// <param name="selectionBox">SelectionBox</param>
        /// <param name="firstOnly">When true only the first entity found is selected.</param>
        /// <param name="invert">When true the selection state of the entities is inverted.</param>
        /// <param name="eventArgs">Selection results.</param>
        /// <param name="selectableOnly">Automatic selection applies only on selectable entities.</param>
        public virtual void ProcessSelection(Rectangle selectionBox, bool firstOnly, bool invert, SelectionChangedEventArgs eventArgs, bool selectableOnly = true)
        {
            // Indices refer to the current entity list and become items carrying the open block
            // stack as parents. The change is applied at entity level, since subObjects is false.
            int[] crossing = GetCrossingEntities(selectionBox, firstOnly, selectableOnly);

            ApplySelectionToItems(invert, SelectedItem.FromIndices(crossing, blockStack, GetCurrentEntities()), eventArgs, false);
        }

        private bool IsVisibleSelectionActive()
        {
            return IsVisibleBoxOrPickAction(ActionMode);
        }

        private static bool IsVisibleBoxOrPickAction(actionType action)
        {
            // Only the four "visible" actions qualify; box, pick and polygon selection by crossing
            // or enclosure do not.
            return action == actionType.SelectVisibleByBox || action == actionType.SelectVisibleByPick || action == actionType.SelectVisibleByPolygon || action == actionType.SelectVisibleByPickDynamic;
        }

        private bool IsFaceLevelFilter(selectionFilterType mode)
        {
            // A face, edge or vertex filter counts only during a visible-selection action;
            // otherwise whole entities are selected even when that filter is set.
            return (mode == selectionFilterType.Face || mode == selectionFilterType.Edge || mode == selectionFilterType.Vertex) && IsVisibleSelectionActive();
        }

        /// <summary>
        /// Applies a whole-item selection to each picked item. txm chooses toggle (true) or add
        /// (false). Pairs of added and removed lists are handed back through eventArgs. Under a
        /// face-level filter the flags are left untouched and every item is listed as added, so
        /// sub-item processing decides its own state.
        /// </summary>
        internal void ApplySelectionToItems(bool txm, IList<SelectedItem> finalSelection, SelectionChangedEventArgs eventArgs, bool subObjects)
        {
            SelectedItem si;

            selectionStatusType selectMode = SelectionState.FromBool(subObjects);

            var isFaceSelection = IsFaceLevelFilter(SelectionFilterMode);

            List<SelectedItem> addedItems = new List<SelectedItem>();

            // this is the list we're going to add to the Removed parameter in case we're selecting instead of deselecting
            List<SelectedItem> changedSelectedItems = new List<SelectedItem>(eventArgs.RemovedItems);

            for (int i = 0; i < finalSelection.Count; i++)
            {
                si = finalSelection[i];

                SelectionInfoItem selectionInfoItem = null;

                if (si.Item is Entity)
                    selectionInfoItem = ((Entity)si.Item).GetInnerSelectionInfo(si.Parents);
                else if (si.Item is Label)
                    selectionInfoItem = ((Label)si.Item).GetInnerSelectionInfo(si.Parents);
                else
                    throw new EyeshotException("Unknown selectable type.");

                // Only an item whose flags are exactly Temporary is cleared; an item that also
                // carries a real selection flag keeps it.
                if (!subObjects && selectionInfoItem.Status.Flags == selectionStatusType.Temporary)
                {
                    // removes temporary selection of object under mouse pointer
                    selectionInfoItem.Status.Flags = selectionStatusType.None;
                }

                if (txm)
                {
                    // based on the current selection we're either selecting or deselecting
                    if (si.Item.GetSelection(si.Parents) && !isFaceSelection)
                    {
                        changedSelectedItems.Add(si);
                    }
                    else
                    {
                        addedItems.Add(si);
                    }

                    if (!isFaceSelection)
                    {
                        selectionInfoItem.Status.ToggleFlag(selectMode);
                    }
                }
                else
                {
                    addedItems.Add(si);

                    if (!isFaceSelection)
                    {
                        selectionInfoItem.Status.AddFlag(selectMode);
                    }
                }

                // In assembly mode the change spreads to group members using the same toggle or
                // add rule and the same lists.
                if (AssemblySelectionMode == assemblySelectionType.Assembly && !isFaceSelection)
                {
                    SelectGroupMembers(si, txm, addedItems, changedSelectedItems, selectMode);
                }
            }

            eventArgs.UpdateListLists(addedItems, changedSelectedItems);
        }

        /// <summary>
        /// Gets all the entities crossing the SelectionBox.
        /// </summary>
        /// <param name="selectionBox">SelectionBox</param>
        /// <param name="selectableOnly">When true only selectable entities are considered.</param>
        /// <returns>The indices of the entities found.</returns>
        public int[] GetAllCrossingEntities(Rectangle selectionBox, bool selectableOnly = true)
        {
            // Same query with firstOnly off, so every crossing entity is returned.
            return GetCrossingEntities(selectionBox, false, selectableOnly);
        }

        /// <summary>
        /// Gets the entities crossing the SelectionBox.
        /// </summary>
        /// <param name="selectionBox">SelectionBox</param>
        /// <param name="firstOnly">When true only the first entity found is returned.</param>
        /// <param name="selectableOnly">When true only selectable entities are considered.</param>
        /// <returns>The indices of the entities found.</returns>
        protected virtual int[] GetCrossingEntities(Rectangle selectionBox, bool firstOnly, bool selectableOnly = true)
        {
            // Builds a selection frustum from the box and returns the list-order indices of
            // entities that cross it. firstOnly stops at the first match in list order, not the
            // nearest one. A null frustum yields an empty array.
            List<int> result = new List<int>();

            RegenerateLicense();

            Viewport viewport = GetCurrentViewport();

            Segment3D[] segments;
            PlaneEquation[] planes = viewport.GetSelectionFrustum(selectionBox, out segments);

            if (planes == null)
                return result.ToArray();

            IList<Entity> entities = GetCurrentEntities();

            FrustumParams frustumParams = new FrustumParams(planes, segments, viewport.CurrentDisplayMode, viewport.LineWeightFactor, (LinePattern)null, MaxPatternRepetitions, this, GetBlockTransformation());

            for (int i = 0; i < entities.Count; i++)
            {
                Entity ent = entities[i];
                Layer layer = layerCollection[ent.LayerName];

                if (layer.Visible && ent.Visible)
                {
                    // && binds tighter than ||, so this reads as: not selectableOnly, or a
                    // selectable entity on an unlocked layer. Hidden layers and entities are
                    // excluded either way.
                    if (!selectableOnly || ent.Selectable && !layer.Locked)
                    {
                        // The cheaper frustum test runs first, so IsCrossing only sees entities
                        // that are at least partly inside.
                        if (ent.IsInFrustum(frustumParams) && ent.IsCrossing(frustumParams))
                        {
                            result.Add(i);

                            if (firstOnly)
                                return result.ToArray();
                        }
                    }
                }
            }

            return result.ToArray();
        }

        /// <summary>
        /// The list that every returned index refers to: the scene entities when no block is open,
        /// else the entities of the block at the top of blockStack.
        /// </summary>
        internal IList<Entity> GetCurrentEntities()
        {
            if (blockStack == null || blockStack.Count == 0)
                return Entities;

            return Blocks[blockStack.Peek().BlockName].Entities;
        }

        /// <summary>
        /// Inside open blocks the transform is the product of every block reference's full
        /// transformation, starting from identity. At top level it is the entity list's current
        /// transformation.
        /// </summary>
        private Transformation GetBlockTransformation()
        {
            Transformation transformation;

            if (blockStack != null && blockStack.Count > 0)
            {
                transformation = new Identity();

                foreach (BlockReference br in blockStack)
                    transformation *= br.GetFullTransformation(Blocks);
            }
            else
            {
                transformation = Entities.CurrentTransformation;
            }

            return transformation;
        }

        /// <summary>
        /// Polygon counterpart of GetCrossingEntities. It uses the caller's viewport rectangle and
        /// IsSelectable for the layer and visibility checks, and returns indices into the current
        /// entity list.
        /// </summary>
        internal int[] GetCrossingEntitiesInPolygon(IList<Point2D> points, IList<Segment2D> segments, int[] viewportRect, double[] matrix, Point2D min, Point2D max, bool firstOnly)
        {
            List<int> result = new List<int>();

            RegenerateLicense();

            Viewport viewport = GetCurrentViewport();

            IList<Entity> entities = GetCurrentEntities();

            ScreenPolygonParams polygonParams = new ScreenPolygonParams(viewportRect, matrix, points, segments, min, max, viewport.CurrentDisplayMode, viewport.LineWeightFactor, this, GetBlockTransformation());

            for (int i = 0; i < entities.Count; i++)
            {
                Entity ent = entities[i];

                if (ent.IsSelectable(layerCollection) && ent.IsCrossingScreenPolygon(polygonParams))
                {
                    result.Add(i);

                    if (firstOnly)
                        return result.ToArray();
                }
            }

            return result.ToArray();
        }

        /// <summary>
        /// Selects entities fully enclosed in the SelectionBox.
        /// </summary>
        [Obsolete("Use the overload with the SelectionChangedEventArgs parameter.")]
        public virtual void ProcessSelectionEnclosed(Rectangle selectionBox, bool firstOnly, bool invert, out int[] added, List<int> removed)
        {
            SelectionChangedEventArgs eventArgs = new SelectionChangedEventArgs((SelectedItem[])null, SelectedItem.FromIndices(removed, GetCurrentEntities()).ToArray(), this);

            ProcessSelectionEnclosed(selectionBox, firstOnly, invert, eventArgs);

            SetSelectionIndices(eventArgs, out added, removed);
        }

        /// <summary>
        /// Selects entities fully enclosed in the SelectionBox.
        /// </summary>
        /// <param name="selectionBox">SelectionBox</param>
        /// <param name="firstOnly">When true only the first entity found is selected.</param>
        /// <param name="invert">When true the selection state of the entities is inverted.</param>
        /// <param name="eventArgs">Selection results.</param>
        public virtual void ProcessSelectionEnclosed(Rectangle selectionBox, bool firstOnly, bool invert, SelectionChangedEventArgs eventArgs)
        {
            // Enclosed indices are turned into items with no parent chain and then applied at
            // entity level.
            SelectedItem[] enclosed = SelectedItem.FromIndices(GetEnclosedEntityIndices(selectionBox, firstOnly), GetCurrentEntities()).ToArray();

            ApplySelectionToItems(invert, enclosed, eventArgs, false);
        }

        /// <summary>
        /// Gets all the entities fully enclosed in the SelectionBox.
        /// </summary>
        /// <param name="selectionBox">SelectionBox</param>
        /// <returns>The indices of the entities found.</returns>
        public int[] GetAllEnclosedEntities(Rectangle selectionBox)
        {
            return GetEnclosedEntityIndices(selectionBox, false);
        }

        private int[] GetEnclosedEntityIndices(Rectangle selectionBox, bool firstOnly)
        {
            List<int> result = new List<int>();

            RegenerateLicense();

            Segment3D[] segments;
            PlaneEquation[] planes = GetCurrentViewport().GetSelectionFrustum(selectionBox, out segments);

            if (planes == null)
                return result.ToArray();

            IList<Entity> entities = GetCurrentEntities();

            // Enclosure tests vertices only, so wireframe mode, no segments and zero line weight
            // are enough. An entity counts when it is in the frustum and all its vertices are
            // inside it.
            FrustumParams frustumParams = new FrustumParams(planes, null, displayType.Wireframe, 0f, (LinePattern)null, MaxPatternRepetitions, this, GetBlockTransformation());

            for (int i = 0; i < entities.Count; i++)
            {
                Entity ent = entities[i];

                if (ent.IsSelectable(layerCollection) && ent.IsInFrustum(frustumParams) && ent.AllVerticesInFrustum(frustumParams))
                {
                    result.Add(i);

                    if (firstOnly)
                        return result.ToArray();
                }
            }

            return result.ToArray();
        }

        internal int[] GetEnclosedEntitiesInPolygon(IList<Point2D> points, IList<Segment2D> segments, int[] viewportRect, double[] matrix, Point2D min, Point2D max, bool firstOnly)
        {
            List<int> result = new List<int>();

            RegenerateLicense();

            Viewport viewport = GetCurrentViewport();

            IList<Entity> entities = GetCurrentEntities();

            // The rectangle used here starts at the origin and takes the viewport's size.
            ScreenPolygonParams polygonParams = new ScreenPolygonParams(new int[] { 0, 0, viewport.Size.Width, viewport.Size.Height }, matrix, points, segments, min, max, viewport.CurrentDisplayMode, viewport.LineWeightFactor, this, GetBlockTransformation());

            for (int i = 0; i < entities.Count; i++)
            {
                Entity ent = entities[i];

                if (ent.IsSelectable(layerCollection) && ent.AllVerticesInScreenPolygon(polygonParams))
                {
                    result.Add(i);

                    if (firstOnly)
                        return result.ToArray();
                }
            }

            return result.ToArray();
        }

        /// <summary>
        /// Draws the scene into the selection buffer for one SelectionKind and returns the
        /// id-to-item map through itemsMap. Each pass is bracketed by BeginDrawForSelection and
        /// EndDrawForSelection. The shader, clipping, depth and rasterizer states are chosen before
        /// drawing, and the cull mode, layer lock and shader lock are restored afterwards.
        /// </summary>
        private void DrawForSelection<T>(Viewport viewport, IList<T> entities, displayType displayMode, SelectionKind kind, ref Dictionary<int, SelectedItem> itemsMap, bool selectableOnly, bool frustumCulling, bool processLocked) where T : Entity
        {
            renderContext.BeginDrawForSelection();

            devDept.Graphics.ShaderParameters shaderParams = new devDept.Graphics.ShaderParameters(renderContext)
            {
                ViewFrame = viewport.GetViewFrame(),
                Camera = viewport.Camera,
                ShadowMode = Rendered.ShadowMode,
                ShadowQuality = Rendered.RealisticShadowQuality
            };

            SetSelectionShaderParameters(kind, viewport, shaderParams);

            renderContext.SetLighting(false);
            renderContext.ClearColor(Color.White);

            // Edge, face and vertex picks are sub-item passes; they use their own depth state and
            // camera selection mode.
            bool subItems = kind == SelectionKind.Edge || kind == SelectionKind.Face || kind == SelectionKind.Vertex;

            renderContext.SetState(SelectionDepthState);
            renderContext.ClearDepthStencil(!subItems, true, 0);

            int viewportIndex = 0;

            renderContext.SetShader(SelectionShader, null, false);

            // Visible-entity and sub-item picks honour clipping planes and depth; other kinds
            // disable clipping so that hidden entities can still be hit.
            bool visibleOnly = kind == SelectionKind.VisibleEntity | subItems;

            // For polygon picks the stencil is drawn before entities and drawn again at the end of
            // the pass.
            if (currentAction == actionType.SelectVisibleByPolygon & visibleOnly)
                polygonSelector.DrawSelectionStencil(renderContext, viewport.Size, subItems);

            if (visibleOnly)
                renderContext.ProcessClippingPlanes(clippingPlanes, true);
            else
                renderContext.DisableClipPlanes();

            if (displayMode == displayType.Wireframe & visibleOnly)
                renderContext.SetState(WireframeRasterizerState);
            else
                ApplyRasterizerState(GetDisplayModeSettings(viewport.DisplayMode), false);

            if (kind == SelectionKind.Label)
            {
                // Labels draw under their own depth state, and the selection depth state is
                // restored right after.
                renderContext.SetState(LabelDepthState);
                itemsMap = viewport.DrawLabelsForSelection(viewportIndex);
                renderContext.SetState(SelectionDepthState);
            }
            else
            {
                // During a visible polygon pick the depth state set by the stencil draw is kept.
                if (currentAction != actionType.SelectVisibleByPolygon || !visibleOnly)
                    renderContext.SetState(subItems ? SubItemDepthState : SelectionDepthState);

                if (kind == SelectionKind.VisibleEntity)
                {
                    // Only visible-entity picks cull the list first, by frustum or by visibility
                    // as frustumCulling selects.
                    EntityBatch<T> batch = CreateSelectionDrawContext(FindViewportIndex(viewport), entities);

                    if (frustumCulling)
                        CullEntitiesInFrustum(batch, false);
                    else
                        CullVisibleEntities(batch, false);
                }

                if (kind == SelectionKind.Vertex)
                    SetupSelectedVertexPoints(viewport);

                renderContext.SetColorWireframe(Color.White, false);

                DrawForSelectionParams<T> drawParams = new DrawForSelectionParams<T>(this, viewport, SelectionLineWeightScaleFactor, entities, new GfxAttributesWire(Layers), shaderParams, new Identity(), null, selectableOnly, processLocked, subItems);

                // For picks that are not visible-only, the first layer is unlocked for drawing;
                // its lock flag is saved here and restored after the draw.
                bool wasLocked = Layers[0].Locked;

                if (!visibleOnly)
                    Layers[0].Locked = false;

                // Entity and enclosed picks always draw shaded, so the wireframe branch serves
                // only visible-entity and sub-item picks.
                if (kind == SelectionKind.Label || kind == SelectionKind.Entity || kind == SelectionKind.EnclosedEntity)
                    displayMode = displayType.Shaded;

                if (subItems)
                    SetCameraSelection(viewport.Camera, true);

                DrawForSelectionEntityDelegate callback;

                // The wireframe branch has no face callback, so a face pick in wireframe mode
                // falls through to SelectWireframe. Vertex picks lock shaders, and the lock is
                // released once drawing ends.
                if (displayMode == displayType.Wireframe)
                {
                    switch (kind)
                    {
                        case SelectionKind.Edge:
                            callback = SelectEdges;
                            break;
                        case SelectionKind.Vertex:
                            renderContext.LockShaders(true);
                            callback = SelectVertices;
                            break;
                        default:
                            callback = SelectWireframe;
                            break;
                    }

                    drawParams.GfxParams.Isocurves = Wireframe.ShowInternalWires;
                    drawParams.SelectionCallback = callback;

                    DrawWireframeForSelection(drawParams);
                }
                else
                {
                    switch (kind)
                    {
                        case SelectionKind.Face:
                            callback = SelectFaces;
                            break;
                        case SelectionKind.Edge:
                            callback = SelectEdges;
                            break;
                        case SelectionKind.Vertex:
                            callback = SelectVertices;
                            renderContext.LockShaders(true);
                            break;
                        default:
                            callback = SelectEntity;
                            break;
                    }

                    drawParams.SelectionCallback = callback;

                    // Nested drawing is used only for a visible pick made inside an open block
                    // that is not already an internal selection.
                    if (((GfxDrawForSelectionParams)drawParams.GfxParams).InternalSelection || blockStack == null || blockStack.Count == 0 || !visibleOnly)
                    {
                        DrawShadedForSelection(drawParams);
                    }
                    else
                    {
                        renderContext.SetColorWireframe(Color.White, false);
                        drawParams.internalSelection = true;
                        DrawNestedForSelection(drawParams);
                    }
                }

                if (subItems)
                    SetCameraSelection(viewport.Camera, false);

                Layers[0].Locked = wasLocked;

                // Ids written during drawing map back to the picked items; callers read the result
                // through itemsMap.
                itemsMap = ((GfxDrawForSelectionParams)drawParams.GfxParams).IdItemsMap;

                renderContext.LockShaders(false);
            }

            if (currentAction == actionType.SelectVisibleByPolygon)
                polygonSelector.DrawSelectionStencil(renderContext);

            renderContext.DisableClipPlanes();
            renderContext.UpdateConstantBufferPerFrame(null);

            // Any pass other than visible-entity marks the camera render state dirty after
            // drawing.
            if (kind != SelectionKind.VisibleEntity)
                viewport.Camera.GetRenderState().Dirty = true;

            renderContext.EndDrawForSelection();
        }

        /// <summary>
        /// Packs the entities, scene bounds, entity list box and layer collection into the batch
        /// that the culling calls consume.
        /// </summary>
        private EntityBatch<T> CreateSelectionDrawContext<T>(int viewportIndex, IList<T> entities) where T : Entity
        {
            return new EntityBatch<T>
            {
                EntityCount = viewportIndex,
                Bounds = sceneBounds,
                Entities2 = entities,
                MinPoint = entityList.BoxMin,
                MaxPoint = entityList.BoxMax,
                Layers2 = layerCollection,
                Selected = IsAnimationRunning
            };
        }
    }
    #endregion
}
