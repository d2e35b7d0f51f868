/*
 * Turns mouse picks, drag boxes and polygons in the active viewport into selection changes, and
 * keeps per-entity and per-sub-item selection flags in step with them. ApplyPickSelection and
 * HandleMouseSelection first call CollectRemovedItems, which clears the previous selection flags
 * and records the cleared items in a SelectionChangedEventArgs. They then derive a screen
 * rectangle or polygon from selectionStart/selectionEnd and pass it to a Process* method, and
 * finally hand the args to ProcessEventArgs. ProcessSelectionVisibleOnly adds a second pass,
 * ApplySelectionFilter, that reduces entity hits to faces, edges or vertices according to
 * SelectionFilterMode. The obsolete index-based overloads wrap the event-args versions by
 * converting entity indices to SelectedItem lists and back.
 */
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace devDept.Eyeshot
{
    #region ViewportLayout

    public partial class ViewportLayout : ViewportLayoutBase
    {
        #region Methods

        /// <summary>
        /// Handles a pick-style selection for the left or right mouse button. A non-empty
        /// fastSelectionBox is used as the pick rectangle as given; otherwise one is built around
        /// the selection point. Removed items are collected before the hit test, so the event args
        /// hold both the cleared old selection and the new hits.
        /// </summary>
        internal void ApplyPickSelection(MouseButtons mouseBtn,Rectangle fastSelectionBox)
        {
            var viewportBack = Viewports[ActiveViewport];
            if (mouseBtn == MouseButtons.Left || mouseBtn == MouseButtons.Right) // Selection
            {
                if (IsSelectByPickAction())
                {
                    // With multi-select active, invert is true and CollectRemovedItems leaves the
                    // existing selection in place, so new hits toggle or extend it instead of
                    // replacing it.
                    bool invert = IsMultiSelectActive();

                    SelectionChangedEventArgs eventArgs = new SelectionChangedEventArgs(this);

                    // Runs before the entity-count check, so even with an empty model the previous
                    // flags are cleared. In that case, unless the action is label picking, no
                    // event args are processed.
                    CollectRemovedItems(invert, viewportBack, eventArgs, false);

                    // Label picking does not depend on entities, so it proceeds even when
                    // entityList is empty.
                    if (entityList.Count > 0 || currentAction == actionType.SelectVisibleByPickLabel)
                    {
                        Point point;
                        Size size;
                        Point pointScreen;

                        GetSelectionBounds(out point, out pointScreen, out size);

                        // Every pick action uses a fixed square of PickBoxSize pixels instead of
                        // the dragged extent. These four actions are the only ones the switch
                        // below acts on.
                        if (currentAction == actionType.SelectByPick || currentAction == actionType.SelectVisibleByPickLabel || currentAction == actionType.SelectVisibleByPick || currentAction == actionType.SelectVisibleByPickDynamic)
                        {
                            size.Width = PickBoxSize;
                            size.Height = PickBoxSize;
                        }

                        switch (currentAction)
                        {
                            case actionType.SelectByPick:
                                {
                                    // The rectangle is centred on the point. For example, with a
                                    // pick size of 5 and a screen point of (100, 60), integer
                                    // division gives the rectangle (98, 58, 5, 5).
                                    if (fastSelectionBox.IsEmpty)
                                        fastSelectionBox = GetSelectionRectangle(viewportBack, point, size, true);
                                    switch (currentAction)
                                    {
                                        case actionType.SelectByPick:
                                            // firstOnly is true, so only the first hit under the
                                            // cursor is taken rather than every entity crossing
                                            // the box.
                                            ProcessSelection(fastSelectionBox, true, invert, eventArgs, true);

                                            ProcessEventArgs(eventArgs);

                                            break;
                                    }
                                }
                                break;
                            case actionType.SelectVisibleByPickDynamic:
                            case actionType.SelectVisibleByPick:
                            case actionType.SelectVisibleByPickLabel:

                                if (fastSelectionBox.IsEmpty)
                                    fastSelectionBox = GetSelectionRectangle(viewportBack, point, size, true);
                    
                                switch (currentAction)
                                {
                                    case actionType.SelectVisibleByPickDynamic:
                                    case actionType.SelectVisibleByPick:
                                        {
                                            // Dynamic and plain visible picking share one path.
                                            // Both restrict hits to visible entities and then
                                            // apply the selection filter mode inside
                                            // ProcessSelectionVisibleOnly.
                                            ProcessSelectionVisibleOnly(fastSelectionBox, true, invert, eventArgs, true, false);

                                            ProcessEventArgs(eventArgs);
                                            break;
                                        }
                                    case actionType.SelectVisibleByPickLabel:
                                        {
                                            // Labels do not go through ProcessEventArgs. The
                                            // viewport fires its own label selection event with
                                            // the same args.
                                            ProcessSelectionVisibleOnlyLabels(fastSelectionBox, true, invert, eventArgs, true);
                                            viewportBack.FireLabelSelectionChanged(eventArgs);
                                            break;
                                        }
                                }
                                break;
                        }
                    }

                    // Repaints whenever a pick action ran, whether or not anything changed.
                    Invalidate();
                }
            }
        }
        /// <summary>
        /// Clears the current selection flag from labels, entities, sub-items and, in leaf mode,
        /// block entities, and stores every item that had the flag in eventArgs.RemovedItems. When
        /// invert is true nothing is cleared and RemovedItems is set to an empty list.
        /// temporarySelection picks which status flag is looked for and cleared.
        /// </summary>
        private void CollectRemovedItems(bool invert, Viewport viewport, SelectionChangedEventArgs eventArgs, bool temporarySelection)
        {
            List<SelectedItem> removedItems = new List<SelectedItem>();

            selectionStatusType requiredStatus = SelectionState.FromBool(temporarySelection);

            if (!invert)
            {
                // In label mode only labels are touched. Every label is deselected, but only those
                // that carried the required flag are reported as removed.
                if (ActionMode == actionType.SelectVisibleByPickLabel)
                {
                    foreach (devDept.Eyeshot.Labels.Label label in viewport.Labels)
                    {
                        if (label.selectionInfo.status.HasFlag(requiredStatus))
                        {
                            removedItems.Add(new ViewportLayout.SelectedItem((ISelectableItem)label));
                        }
                        label.Selected = false;
                    }
                }
                else
                {
                    // Entities
                    IList<Entity> list = entityList;
                    // While editing inside a block, the block on top of blockStack replaces the
                    // top-level entity list as the set to clear.
                    if (blockStack != null && blockStack.Count > 0)
                    {
                        list = Blocks[blockStack.Peek().BlockName].Entities;
                    }

                    CollectSelectedEntities(list, requiredStatus, removedItems);

                    // Blocks
                    if (AssemblySelectionMode == ViewportLayout.assemblySelectionType.Leaf)
                    {
                        // In leaf assembly mode selections can live on entities inside any block
                        // definition, so every block's entity list is swept as well as the
                        // top-level list.
                        foreach (Block block in Blocks)
                        {
                            CollectSelectedEntities(block.Entities, requiredStatus, removedItems);
                        }
                    }
                }
            }

            // Assigned even when empty, so callers can read RemovedItems without a null check.
            eventArgs.RemovedItems = removedItems;
        }

        /// <summary>
        /// For each entity, reports the entity itself and each flagged sub-selection as removed
        /// items, then clears the entity's flag. Mesh, Solid and Solid3D carry extra sub-selection
        /// lists; Solid3D has four (faces, face arrays, edges, vertices), each scanned separately.
        /// </summary>
        private static void CollectSelectedEntities(IList<Entity> entityList, selectionStatusType requiredStatus, List<SelectedItem> removedItems)
        {
            for (int i = 0; i < entityList.Count; ++i)
            {
                Entity entity = entityList[i];

                if (entity.GetSelectionInfo().status.HasFlag(requiredStatus))
                {
                    removedItems.Add(new SelectedItem((ISelectableItem)entity));
                }

                // Per-instance selection info, each entry keyed by its Parents path, is reported
                // and cleared here for every entity type.
                CollectSelectionInfoItems(requiredStatus, entity, entity.GetSelectionInfoItems(), removedItems);

                if (entity is Mesh)
                {
                    CollectSelectionInfoItems(requiredStatus, entity, ((Mesh)entity).GetSubItemSelections(), removedItems);
                }
                else if (entity is Solid)
                {
                    CollectSelectionInfoItems(requiredStatus, entity, ((Solid)entity).triangleColor_CachedForWireframe, removedItems);
                }
                else if (entity is Solid3D)
                {
                    CollectSelectionInfoItems(requiredStatus, entity, ((Solid3D)entity).GetFaceSelectionItems(), removedItems);
                    CollectSelectionInfoItems(requiredStatus, entity, ((Solid3D)entity).GetSelectionItemArrays(), removedItems);
                    CollectSelectionInfoItems(requiredStatus, entity, ((Solid3D)entity).GetEdgeSelectionItems(), removedItems);
                    CollectSelectionInfoItems(requiredStatus, entity, ((Solid3D)entity).GetVertexSelectionItems(), removedItems);
                }

                // The instance info list is emptied only when no instance remains selected, so an
                // instance still holding the other status flag keeps its entry.
                if (!((ISelectableItem)entity).IsAnyInstanceSelected())
                {
                    entity.GetSelectionInfoItems().Clear();
                }

                // Cleared last, after the sub-item scans above, which is why those scans test the
                // same flag on the sub-items and not on the entity.
                entity.GetSelectionInfo().status.RemoveFlag(requiredStatus);

            }
        }

        /// <summary>
        /// Adds one removed item per flagged instance entry, carrying that entry's Parents path so
        /// the exact assembly occurrence is identified, and clears the flag on that entry.
        /// </summary>
        private static void CollectSelectionInfoItems(selectionStatusType requiredStatus, Entity entity, List<SelectionInfoItem> infoItems, List<SelectedItem> removedItems)
        {
            for (int i = 0; i < infoItems.Count; ++i)
            {
                if (infoItems[i].status.HasFlag(requiredStatus))
                {
                    removedItems.Add(new SelectedItem(infoItems[i].Parents, (ISelectableItem)entity));
                    infoItems[i].status.RemoveFlag(requiredStatus);
                }
            }
        }

        /// <summary>
        /// Adds one removed item for each flagged sub-item slot, so an instance with three flagged
        /// faces contributes three SelectedItem entries with the same Parents. The sub-item flags
        /// themselves are not cleared here.
        /// </summary>
        private static void CollectSelectionInfoItems(selectionStatusType requiredStatus, Entity entity, List<SelectionInfoSubItems> subInfoItemsList, List<SelectedItem> removedItems)
        {
            for (int i = 0; i < subInfoItemsList.Count; ++i)
            {
                var subInfoItems = subInfoItemsList[i].infoItems;
                // A null infoItems array means no sub-items were ever initialised for that
                // instance, so it is skipped.
                if (subInfoItems != null)
                {
                    for (int j = 0; j < subInfoItems.Length; ++j)
                    { 
                        if (subInfoItems[j].HasFlag(requiredStatus))
                        {
                            removedItems.Add(new SelectedItem(subInfoItemsList[i].Parents, (ISelectableItem)entity));
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Same as the single-array overload, but each instance holds an array of sub-item arrays.
        /// Null inner arrays are skipped, and every flagged slot in every inner array adds one
        /// removed item.
        /// </summary>
        private static void CollectSelectionInfoItems(selectionStatusType requiredStatus, Entity entity, List<SelectionInfoSubItemsArray> subInfoItemsArrayList, List<SelectedItem> removedItems)
        {
            for (int i = 0; i < subInfoItemsArrayList.Count; ++i)
            {
                var subInfoItemsArray = subInfoItemsArrayList[i].infoItemsArray;
                for (int a = 0; a < subInfoItemsArray.GetLength(0); a++)
                {
                    var subInfoItems = subInfoItemsArray[a];
                    if (subInfoItems != null)
                    {
                        for (int j = 0; j < subInfoItems.Length; ++j)
                        {
                            if (subInfoItems[j].HasFlag(requiredStatus))
                            {
                                removedItems.Add(new SelectedItem(subInfoItemsArrayList[i].Parents, (ISelectableItem)entity));
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Handles mouse release for zoom-window, box selection and polygon selection. Zoom window
        /// needs a left click and a drag with non-zero width and height. In either case
        /// selectionActive is reset so the rubber band stops drawing.
        /// </summary>
        private void HandleMouseSelection(MouseEventArgs e)
        {
            Viewport viewport = Viewports[ActiveViewport];

            if (e.Button == MouseButtons.Left)
            {
                if (currentAction == actionType.ZoomWindow)
                {
                    if (selectionStart.X != selectionEnd.X && selectionStart.Y != selectionEnd.Y)
                    {
                        ZoomWindow(selectionStart, selectionEnd);
                        Invalidate();
                    }
                    selectionActive = false;
                }
            }

            // && binds tighter than ||, so polygon actions enter this block for any mouse button,
            // while box actions need the left button.
            if (e.Button == MouseButtons.Left && IsSelectByBoxAction() || IsSelectByPolygonAction())
            {
                SelectionChangedEventArgs eventArgs = new SelectionChangedEventArgs(this);

                // While the object manipulator is active the release is not treated as a selection
                // and selectionActive is left as it was.
                if (!objectManipulator.isActive())
                {
                    bool invert = IsMultiSelectActive();

                    if (IsSelectByPolygonAction())
                    {
                        // Polygon points accumulate across several clicks. Removed items are
                        // collected and the selection run only when processPolygonAction returns
                        // true for this event.
                        if (polygonSelector.processPolygonAction(e, this, viewport))
                        {
                            CollectRemovedItems(invert, viewport, eventArgs, false);

                            switch (currentAction)
                            {
                                case actionType.SelectByPolygon:
                                    {
                                        ProcessSelectionByPolygon(polygonSelector.selectionPolygon, invert, eventArgs);
                                        ProcessEventArgs(eventArgs);
                                        break;
                                    }
                                case actionType.SelectByPolygonEnclosed:
                                    {
                                        ProcessSelectionByPolygonEnclosed(polygonSelector.selectionPolygon, invert, eventArgs);
                                        ProcessEventArgs(eventArgs);
                                        break;
                                    }
                                case actionType.SelectVisibleByPolygon:
                                    {
                                        ProcessSelectionByPolygonVisibleOnly(polygonSelector.selectionPolygon, invert, eventArgs);
                                        ProcessEventArgs(eventArgs);
                                        break;
                                    }
                            }
                        }

                        // selectionActive stays true while the polygon selector is still running,
                        // so the polygon keeps being drawn between clicks.
                        if (!polygonSelector.isRunning())
                        {
                            selectionActive = false;
                        }
                        // Returns so the box-selection code below never runs for a polygon action.
                        return;
                    }
                    else
                    {
                        // As in pick selection, the old selection is cleared before the
                        // entity-count check.
                        CollectRemovedItems(invert, viewport, eventArgs, false);

                        if (entityList.Count > 0)
                        {
                            Point point1, point2;
                            Size size;

                            // point1 is the top-left corner of the dragged box and size its
                            // extent, at least 1×1.
                            GetSelectionBounds(out point1, out point2, out size);

                            switch (currentAction)
                            {
                                case actionType.SelectVisibleByBox:
                                    {
                                        // Box rectangles are not centred: the viewport corner
                                        // point1 is converted to screen coordinates and used as
                                        // the top-left corner.
                                        var selectionRect = GetSelectionRectangle(viewport, point1, size, false);

                                        if (e.Button == MouseButtons.Left)
                                        {
                                            // firstOnly is false, so every visible entity crossing
                                            // the box is hit, not just the first.
                                            ProcessSelectionVisibleOnly(selectionRect, false, invert, eventArgs, true, false);
                                            ProcessEventArgs(eventArgs);
                                        }
                                        break;
                                    }
                                case actionType.SelectByBox:
                                    {
                                        var selectionRect = GetSelectionRectangle(viewport, point1, size, false);

                                        switch (currentAction)
                                        {
                                            case actionType.SelectByBox:
                                                {
                                                    if (e.Button == MouseButtons.Left)
                                                    {
                                                        ProcessSelection(selectionRect, false, invert, eventArgs, true);
                                                        ProcessEventArgs(eventArgs);
                                                    }
                                                    break;
                                                }
                                        }
                                        break;
                                    }
                                case actionType.SelectByBoxEnclosed:
                                    {
                                        var selectionRect = GetSelectionRectangle(viewport, point1, size, false);

                                        if (e.Button == MouseButtons.Left)
                                        {
                                            // Enclosed selection takes only items lying wholly
                                            // inside the box, as opposed to crossing it.
                                            ProcessSelectionEnclosed(selectionRect, false, invert, eventArgs);
                                            ProcessEventArgs(eventArgs);
                                        }
                                        break;
                                    }
                            }
                        }

                        // Reset after any box action, even when the model had no entities.
                        selectionActive = false;
                    }
                }
            }
        }

        /// <summary>
        /// Builds an ordered box from selectionStart and selectionEnd after OrderPointBounds, and
        /// clamps each side to at least 1 pixel. A click without drag (start equals end) therefore
        /// gives a 1×1 size, which keeps rectangle-based hit tests non-degenerate.
        /// </summary>
        private void GetSelectionBounds(out Point point1, out Point point2, out Size size)
        {
            point1 = new Point(selectionStart.X, selectionStart.Y);
            point2 = new Point(selectionEnd.X, selectionEnd.Y);

            OrderPointBounds(ref point1, ref point2);

            size = new Size(point2.X - point1.X, point2.Y - point1.Y);

            if (size.Width < 1)
                size.Width = 1;

            if (size.Height < 1)
                size.Height = 1;
        }

        /// <summary>
        /// Performs the selection processing that needs to be done when the selection by polygon action is performed and the mouse button has been released.
        /// Executes the selection using the polygon defined using MouseMove and MouseDown events and cursor positions during those events.
        /// Sets the new selected items adding them to the selection managed by Eyeshot and removes the those previously selected from the selection.
        /// </summary> 
        /// <param name="selectionPolygon">The polygonal selection area.</param>
        /// <param name="invert">Whether to consider the current selection for selection processing.</param>
        /// <param name="added">Container for selected indices that must be added to the selection managed by Eyeshot.</param> 
        /// <param name="removed">Container for indices of entities that need to be removed from selection.</param>        
        [Obsolete("Use the overload with the SelectionChangedEventArgs parameter.")]
        protected virtual void ProcessSelectionByPolygon(List<Point2D> selectionPolygon, bool invert, out int[] added, List<int> removed)
        {
            // Wraps the event-args overload: the caller's removed entity indices become
            // SelectedItems resolved against GetCurrentEntities, then SetSelectionIndices writes
            // the result back into added and removed.
            SelectionChangedEventArgs eventArgs = new SelectionChangedEventArgs(null, SelectedItem.getSelectedItemsFromEntityIndices(removed, GetCurrentEntities()).ToArray(), this);

            ProcessSelectionByPolygon(selectionPolygon, invert, eventArgs);

            SetSelectionIndices(eventArgs, out added, removed);
        }

        /// <summary>
        /// Performs the selection processing that needs to be done when the selection by polygon action is performed and the mouse button has been released.
        /// Executes the selection using the polygon defined using MouseMove and MouseDown events and cursor positions during those events.
        /// Sets the new selected items adding them to the selection managed by Eyeshot and removes the those previously selected from the selection.
        /// </summary>
        protected virtual void ProcessSelectionByPolygon(List<Point2D> selectionPolygon, bool invert, SelectionChangedEventArgs eventArgs)
        { 
            // All three polygon overloads forward identical arguments to
            // processPolygonCompletedSelection, so any difference between crossing, enclosed and
            // visible-only polygon selection is resolved inside the polygon selector.
            polygonSelector.processPolygonCompletedSelection(this, selectionPolygon, invert, eventArgs);
        }

        /// <summary>
        /// Performs the selection processing that needs to be done when the model elements (single entity, an element of the selected leaf assembly or a sub element) must be selected by polygon-fit operation.
        /// Executes the selection of all instances using the polygon defined using MouseMove and MouseDown events and cursor positions during those events.
        /// Sets the new selected items adding them to the selection managed by Eyeshot and removes the those previously selected from the selection.
        /// </summary>  
        /// <param name="selectionPolygon">The polygonal selection area.</param>
        /// <param name="invert">Whether to consider the current selection for selection processing.</param>
        /// <param name="added">Container for selected indices that must be added to the selection managed by Eyeshot.</param> 
        /// <param name="removed">Container for indices of entities that need to be removed from selection.</param>        
        [Obsolete("Use the overload with the SelectionChangedEventArgs parameter.")]
        protected virtual void ProcessSelectionByPolygonEnclosed(List<Point2D> selectionPolygon, bool invert, out int[] added, List<int> removed)
        {
            // Same index-to-item round trip as the crossing overload. removed must not be null or
            // SetSelectionIndices throws.
            SelectionChangedEventArgs eventArgs = new SelectionChangedEventArgs(null, SelectedItem.getSelectedItemsFromEntityIndices(removed, GetCurrentEntities()).ToArray(), this);

            ProcessSelectionByPolygonEnclosed(selectionPolygon, invert, eventArgs);

            SetSelectionIndices(eventArgs, out added, removed);
        }

        /// <summary>
        /// Performs the selection processing that needs to be done when the model elements (single entity, an element of the selected leaf assembly or a sub element) must be selected by polygon-fit operation.
        /// Executes the selection of all instances using the polygon defined using MouseMove and MouseDown events and cursor positions during those events.
        /// Sets the new selected items adding them to the selection managed by Eyeshot and removes the those previously selected from the selection.
        /// </summary>  
        protected virtual void ProcessSelectionByPolygonEnclosed(List<Point2D> selectionPolygon, bool invert, SelectionChangedEventArgs eventArgs)
        {
            polygonSelector.processPolygonCompletedSelection(this, selectionPolygon, invert, eventArgs);
        }

        /// <summary>
        /// Obsolete index-based wrapper for visible-only polygon selection, built the same way as
        /// the other two wrappers.
        /// </summary>
        [Obsolete("Use the overload with the SelectionChangedEventArgs parameter.")]
        protected virtual void ProcessSelectionByPolygonVisibleOnly(List<Point2D> selectionPolygon, bool invert, out int[] added, List<int> removed)
        {
            SelectionChangedEventArgs eventArgs = new SelectionChangedEventArgs(null, SelectedItem.getSelectedItemsFromEntityIndices(removed, GetCurrentEntities()).ToArray(), this);

            ProcessSelectionByPolygonVisibleOnly(selectionPolygon, invert, eventArgs);

            SetSelectionIndices(eventArgs, out added, removed);
        }

        protected virtual void ProcessSelectionByPolygonVisibleOnly(List<Point2D> selectionPolygon, bool invert, SelectionChangedEventArgs eventArgs)
        {
            polygonSelector.processPolygonCompletedSelection(this, selectionPolygon, invert, eventArgs);
        }

        /// <summary>
        /// Converts a viewport point to screen coordinates and builds a rectangle of the given size
        /// there. With centerToQuad the point becomes the centre, losing the odd pixel to integer
        /// division; otherwise it becomes the top-left corner.
        /// </summary>
        private Rectangle GetSelectionRectangle(Viewport viewport, Point viewportPosition, Size size, bool centerToQuad)
        {
            Point point = viewport.ViewportToScreen(viewportPosition); // Convert to screen coordinates

            return centerToQuad ? new Rectangle(point.X - size.Width / 2, point.Y - size.Height / 2, size.Width, size.Height) : new Rectangle(point.X, point.Y, size.Width, size.Height);
        }

        /// <summary>
        /// Converts the item containers and array in the manner accepted by ProcessSelection methods and related event arguments.
        /// </summary>
        internal void SetSelectionIndices(SelectionChangedEventArgs a, out int[] added, List<int> removed)
        {
            // Resolves the event's added and removed items to indices in this.Entities for the
            // legacy int-based API.
            added = SelectedItem.getSelectedItemsFromEntityIndices(a.AddedItems, this.Entities).ToArray();

            if (removed == null) throw new EyeshotException(Rosetta.Translate("De-selections item container cannot be null."));

            // Filled in place rather than replaced, so the caller's own list receives the removed
            // indices.
            removed.Clear();
            removed.AddRange(SelectedItem.getSelectedItemsFromEntityIndices(a.RemovedItems, this.Entities));
        }

        #region Process specific selection types

        /// <summary>
        /// Processes selection as visible elements only.
        /// Does not select faces/edges/vertices of different entities even if the quad is intersecting them (it will not consider intersections with entities precedent in depth either).
        /// </summary>
        /// <param name="selectionBox">The selection area.</param>
        /// <param name="firstOnly">Whether to perform an intersection (multiple hit test) or collision (first hit test).</param>
        /// <param name="invert">Whether to consider the current selection for selection processing.</param>
        /// <param name="eventArgs">An EventArgs that contains the change in selection.</param>
        /// <param name="selectableOnly">Whether to apply or not to consider in selection selectable and unselectable entities.</param> 
        /// <param name="temporarySelection">Whether the selection should be or not usable both for programmatic interaction with the user and to enable actions such as select, remove highlight and action execution, while not keeping it after the action is completed.</param> 
        public virtual void ProcessSelectionVisibleOnly(Rectangle selectionBox, bool firstOnly, bool invert, SelectionChangedEventArgs eventArgs, bool selectableOnly = true, bool temporarySelection = false)
        { 
            // Works on the active viewport only, regardless of which viewport's layout is
            // otherwise in use.
            Viewport viewport = viewportCollection[ActiveViewport]; 

            if (viewport.DisplayMode == displayType.Flat && SelectionFilterMode == selectionFilterType.Face)
            {
                // Flat display mode cannot resolve faces, so face filtering is rejected with an
                // exception before any picking happens.
                throw new EyeshotException(Rosetta.Translate("Flat shaded mode selection only supports entity selection."));
            }

            // The first pass always works at entity level on visible entities only. Sub-item
            // picking happens later in ApplySelectionFilter, and only for the entities hit here.
            var selList = doCommonPickOperations(viewport, selectionBox, firstOnly, Entities.getVisibleEntityList(), ViewportLayout.SelectionKind.Entity, selectableOnly, false, AssemblySelectionMode == assemblySelectionType.Leaf);

            // The cached inner selection image is dropped whenever the hit set may have changed:
            // on multiple hits, or on a single hit that differs from the last one. When nothing is
            // hit the cache and lastSelectedItem are kept.
            if (selList.Length > 1)
            {
                viewport.Camera.getActiveTransformCamera().SelectionImage.InnerSelectionImage = null;
                lastSelectedItem = null;
            }
            else if(selList.Length == 1 && !ReferenceEquals(selList[0], lastSelectedItem))
            {  
                viewport.Camera.getActiveTransformCamera().SelectionImage.InnerSelectionImage = null;
                lastSelectedItem = selList[0];
            }

            ApplySelectionToItems(invert, selList, eventArgs, temporarySelection);

            // The filter pass runs only when the selection actually changed, so an empty hit with
            // nothing removed leaves sub-item state untouched.
            if (eventArgs.AddedItems.Count > 0 || eventArgs.RemovedItems.Count > 0)
            {
                ApplySelectionFilter(viewport, selectionBox, firstOnly, invert, eventArgs, temporarySelection);
            }
        }

        /// <summary>
        /// Maps the filter mode to the pick kind; any mode other than Edge, Face or Vertex maps to
        /// Entity.
        /// </summary>
        private ViewportLayout.SelectionKind ToSelectionKind(selectionFilterType selectionFilterMode)
        {
            switch (selectionFilterMode)
            {
                case selectionFilterType.Edge:
                    return ViewportLayout.SelectionKind.Edge;
                case selectionFilterType.Face:
                    return ViewportLayout.SelectionKind.Face;
                case selectionFilterType.Vertex:
                    return ViewportLayout.SelectionKind.Vertex;
                default:
                    return ViewportLayout.SelectionKind.Entity;
            }
        }

        /// <summary>
        /// Refines an entity-level change to the active filter mode. Copies of the added and
        /// removed lists are taken first because the Edge and Vertex paths replace
        /// eventArgs.AddedItems and RemovedItems while these items are still needed.
        /// </summary>
        private void ApplySelectionFilter(Viewport viewport, Rectangle selectionBox, bool firstOnly, bool invert, SelectionChangedEventArgs eventArgs, bool temporarySelection)
        {
            List<SelectedItem> addedItems1;
            List<SelectedItem> removedItems1 = new List<SelectedItem>();
            addedItems1 = new List<SelectedItem>();

            foreach (var item in eventArgs.RemovedItems) removedItems1.Add(item);
            foreach (var item in eventArgs.AddedItems) addedItems1.Add(item);

            // For modes other than Entity and Face, the newly hit entities are pushed to the
            // viewport before the sub-item picks run against them.
            if (SelectionFilterMode != selectionFilterType.Entity && SelectionFilterMode != selectionFilterType.Face)
            {
                ApplySelectedEntities(viewport, addedItems1);
            }

            selectionStatusType newStatus = SelectionState.FromBool(temporarySelection);

            List<SelectedItem> initExisting = new List<SelectedItem>();

            switch (SelectionFilterMode)
            {
                // In entity mode, every added or removed item that supports it is switched back to
                // whole-entity selection mode; the event args stay at entity level.
                case selectionFilterType.Entity:
                    
                    foreach (var item in removedItems1)
                    {
                        if(item.Item is ISelectionModeResettable) ((ISelectionModeResettable)item.Item).SelectionMode = selectionFilterType.Entity;
                    }
                    foreach (var item in addedItems1)
                    {
                        if (item.Item is ISelectionModeResettable) ((ISelectionModeResettable)item.Item).SelectionMode = selectionFilterType.Entity;
                    }
                    break;
                case selectionFilterType.Face:

                    // initExisting starts empty here and in the Edge and Vertex cases.
                    ApplySelectionChanges(viewport, selectionBox, firstOnly, invert, eventArgs, temporarySelection, newStatus, addedItems1, removedItems1, initExisting);

                    // After face processing, items left with no selected face lose all
                    // per-instance face selection data.
                    ClearFaceSelections(eventArgs.AddedItems);
                    ClearFaceSelections(eventArgs.RemovedItems);

                    break;
                case selectionFilterType.Edge:
                    
                    // On return, eventArgs holds sub-item changes of type SelectedEdge in place of
                    // the entity-level lists.
                    ProcessSubItemSelection<SelectedEdge>(viewport, selectionBox, firstOnly, invert, eventArgs, temporarySelection, newStatus, addedItems1, removedItems1, initExisting, ViewportLayout.SelectionKind.Edge);

                    ClearUnselectedEdges(eventArgs.AddedItems);
                    ClearUnselectedEdges(eventArgs.RemovedItems);

                    break;
                case selectionFilterType.Vertex:
                    ProcessSubItemSelection<SelectedVertex>(viewport, selectionBox, firstOnly, invert, eventArgs, temporarySelection, newStatus, addedItems1, removedItems1, initExisting, ViewportLayout.SelectionKind.Vertex);
    
                    ClearUnselectedVertices(eventArgs.AddedItems);
                    ClearUnselectedVertices(eventArgs.RemovedItems);

                    break;
            }
        }

        /// <summary>
        /// Clears face selection for every instance of each face-selectable item that has no face
        /// selected; items with any selected face are left as they are.
        /// </summary>
        private static void ClearFaceSelections(IList<SelectedItem> selItems)
        {
            for (int i = 0; i < selItems.Count; i++)
            {
                SelectedItem it = selItems[i];
                if (it.Item is IFaceSelectable && !((IFaceSelectable)it.Item).IsAnyFaceSelected())
                {
                    ((IFaceSelectable)it.Item).ClearFacesSelectionForAllInstances();
                }
            }
        }

        /// <summary>
        /// Edge counterpart of ClearFaceSelections; only Solid3D items are considered.
        /// </summary>
        private static void ClearUnselectedEdges(IList<SelectedItem> selItems)
        {
            for (int i = 0; i < selItems.Count; i++)
            {
                SelectedItem it = selItems[i];
                if (it.Item is Solid3D && !((Solid3D)it.Item).IsAnyEdgeSelected())
                {
                    ((Solid3D)it.Item).ClearEdgesSelectionForAllInstances();
                }
            }
        }

        /// <summary>
        /// Vertex counterpart of ClearFaceSelections; only Solid3D items are considered.
        /// </summary>
        private static void ClearUnselectedVertices(IList<SelectedItem> selItems)
        {
            for (int i = 0; i < selItems.Count; i++)
            {
                SelectedItem it = selItems[i];
                if (it.Item is Solid3D && !((Solid3D)it.Item).IsAnyVertexSelected())
                {
                    ((Solid3D)it.Item).ClearVerticesSelectionForAllInstances();
                }
            }
        }

        /// <summary>
        /// Turns added items into entities for the viewport. Items reached through an assembly path
        /// are wrapped in SelectedEntityWrapper with the layout's layers, blocks and materials,
        /// while top-level items are used as they are.
        /// </summary>
        private void ApplySelectedEntities(Viewport viewport, List<SelectedItem> addedItems1)
        {
            if (addedItems1.Count > 0)
            {
                List<Entity> selectionAssembly = new List<Entity>();

                for (int i = 0; i < addedItems1.Count; i++)
                {
                    SelectedItem prev = addedItems1[i];
                    if (prev.HasParents())
                    {
                        selectionAssembly.Add(new SelectedEntityWrapper(prev, this.Layers, this.Blocks, this.Materials));
                    }
                    else
                    {
                        selectionAssembly.Add((Entity)(object)prev.Item);
                    }
                }
                AddSelectedItemsToViewport(viewport, selectionAssembly);
            }
        }

        /// <summary>
        /// Runs a second hit test for edges or vertices against each added Solid3D and returns the
        /// sub-item changes in eventArgs. Removed solids first report their flagged sub-items and
        /// have their selection mode reset. Added items that are not Solid3D produce no sub-item
        /// results, so they drop out of the event args.
        /// </summary>
        private void ProcessSubItemSelection<T>(Viewport viewport, Rectangle selectionBox, bool firstOnly, bool invert, SelectionChangedEventArgs eventArgs, bool temporarySelection, selectionStatusType requiredStatus, List<SelectedItem> addedItems, List<SelectedItem> removedItems, List<SelectedItem> initExisting, SelectionKind selectableType) where T : SelectedSubItem, new()
        {
            List<SelectedItem> subAddedItems = new List<SelectedItem>();
            List<SelectedItem> subRemovedItems = new List<SelectedItem>();

            for (int i = 0; i < removedItems.Count; i++)
            {
                SelectedItem exs = removedItems[i];
                if (exs.Item is Solid3D)
                {
                    Solid3D si = (Solid3D)exs.Item;

                    SelectionInfoSubItems sii = null;

                    // Looks up the sub-item record for this instance's Parents path in the edge or
                    // vertex list, depending on the kind being filtered.
                    if (selectableType == SelectionKind.Edge) sii = SelectionInfoItemBase.getSelectionInfoSubItems<SelectionInfoSubItems>(exs.Parents, si, null, si.GetEdgeSelectionItems()); else if (selectableType == SelectionKind.Vertex) sii = SelectionInfoItemBase.getSelectionInfoSubItems<SelectionInfoSubItems>(exs.Parents, si, null, si.GetVertexSelectionItems());

                    if (sii != null)
                    {
                        // Each flagged sub-item of the removed instance becomes a removed item of
                        // type T, numbered from offset 0.
                        subRemovedItems.AddRange(Solid3D.buildSelectedItems<T>(requiredStatus, exs.Parents, exs.Item, sii.infoItems, 0));
                    }

                    // The selection mode is reset even when no sub-item record was found for that
                    // path.
                    si.ResetSelectionMode();
                }
                else if (exs.Item is ISelectionModeResettable)
                {
                    ((ISelectionModeResettable)exs.Item).ResetSelectionMode();
                }
            }

            for (int l = 0; l < addedItems.Count; l++)
            {
                SelectedItem selItem = addedItems[l];

                if (selItem.Item is Solid3D)
                {
                    Solid3D msolid = (Solid3D)selItem.Item;

                    List<Entity> selectionAssembly = new List<Entity>();
                    // An item inside an assembly is wrapped so the hit test sees it placed through
                    // its parents; a top-level solid is tested directly.
                    if (selItem.Parents.Count > 0)
                    {
                        selectionAssembly.Add(new SelectedEntityWrapper(selItem, this.Layers, this.Blocks, this.Materials));
                    }
                    else
                    {
                        selectionAssembly.Add((Entity)(object)selItem.Item);
                    }

                    // Picks sub-items of this one solid only, with selectableOnly and leaf mode
                    // off, since the entity already passed the first pass.
                    var retVal = doCommonPickOperations(viewportCollection[ActiveViewport], selectionBox, firstOnly, selectionAssembly, selectableType, false, false, false);

                    SelectionInfoSubItems sii_r = null;
                    List<SelectionInfoSubItems> subItemsList;
                    int maxCount = 0;

                    if(selectableType== ViewportLayout.SelectionKind.Vertex)
                    {
                        // Finds or creates the vertex record for this instance, sized to the
                        // solid's vertex count; the else branch does the same for edges.
                        sii_r = SelectionInfoItemBase.prepareSelectionInfoSubItems<SelectionInfoSubItems>(selItem.Parents, msolid, null, msolid.GetVertexSelectionItems(), msolid.Vertices.Length, null);
                        subItemsList = msolid.GetVertexSelectionItems();
                        maxCount = msolid.Vertices.Length;
                    }
                    else
                    {
                        sii_r = SelectionInfoItemBase.prepareSelectionInfoSubItems<SelectionInfoSubItems>(selItem.Parents, msolid, null, msolid.GetEdgeSelectionItems(), msolid.Edges.Length, null);
                        subItemsList = msolid.GetEdgeSelectionItems();
                        maxCount = msolid.Edges.Length;
                    }


                    if (sii_r.infoItems == null)
                    {
                        // A record without slots gets one per edge or vertex, so the hit results
                        // below can be written by index.
                        sii_r.InitSubItems(maxCount);
                    }

                    // Merges the hits into the record and appends the resulting additions and
                    // removals to the shared sub-item lists.
                    ApplySubItemSelection(retVal, sii_r, null, invert, requiredStatus, temporarySelection, subAddedItems, subRemovedItems);

                    // The solid stays in edge or vertex mode while any instance has such a
                    // sub-item selected; otherwise it falls back to whole-entity mode.
                    if (SelectionInfoSubItems.hasSelectedSubItems<SelectionInfoSubItems>(subItemsList))
                    {
                        ((ISelectionModeResettable)msolid).SelectionMode = ToFilterMode(selectableType);
                    }
                    else
                    {
                        ((ISelectionModeResettable)msolid).SelectionMode = selectionFilterType.Entity;
                    }

                    // subAddedItems and subRemovedItems accumulate over the whole loop, so once
                    // any solid has produced a change the cached image is reset for each later
                    // solid as well.
                    if (subAddedItems.Count > 0 || subRemovedItems.Count > 0)
                    {
                        viewport.Camera.getActiveTransformCamera().SelectionImage.InnerSelectionImage = null;
                    }
                }
            }
            // The entity-level lists are replaced outright, so listeners see only sub-item changes
            // for edge and vertex filtering.
            eventArgs.AddedItems = subAddedItems;
            eventArgs.RemovedItems = subRemovedItems;
        }
        /// <summary>
        /// Maps the pick kind back to a filter mode; any kind other than Edge or Vertex, Entity
        /// included, maps to Face.
        /// </summary>
        private selectionFilterType ToFilterMode(SelectionKind selectableType)
        {
            switch (selectableType)
            {
                case SelectionKind.Edge:
                    return selectionFilterType.Edge;
                case SelectionKind.Vertex:
                    return selectionFilterType.Vertex;
                default:
                    return selectionFilterType.Face;
            }
        }
        #endregion

        #endregion
    }

    #endregion
}
