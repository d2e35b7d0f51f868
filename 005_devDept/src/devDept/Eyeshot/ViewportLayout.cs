/*
 * Handles licensing, model collections, entity grouping and teardown for the viewport layout
 * control. SubmitActivation and Unlock ask the licensing provider for a license and keep it in the
 * license field. ReadLicenseBounds then writes four values from that license's limit results into
 * control fields, and the status properties and file helpers read the same license field.
 * Collection setters clear the collection being replaced and make this control the owner of the
 * new one. Groups are index lists whose positions must match each entity's GroupIndex, and
 * GroupEntitiesIntoBlock moves entities into blocks recentred on their bounding boxes. Dispose and
 * OnHandleDestroyed send their cleanup through RunDisposeAction, which may run it on another
 * thread.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using devDept.Diagnostic;
using DeployLX.Licensing.v5;

namespace devDept.Eyeshot
{
    /// <summary>
    /// Provides the ability to build, display and analyze 3D models.
    /// </summary>
    public partial class ViewportLayout : ViewportLayoutBase
    {
        #region Methods

        /// <summary>
        /// Chooses the cursor container to return from waitCursorMode. In RegenOnly and
        /// RegenAndBoundingBox modes the wait cursor is applied through FormCursor and that call's
        /// result is returned. In any other mode the cursor is left alone and the value from
        /// GetPreviousCursor comes back.
        /// </summary>
        protected internal CursorContainer SetWaitCursor()
        {
            CursorContainer previousCursor = GetPreviousCursor();

            switch (waitCursorMode)
            {
                case waitCursorType.RegenOnly:
                case waitCursorType.RegenAndBoundingBox:
                    previousCursor = FormCursor(cursorType.Wait);
                    break;
            }

            return previousCursor;
        }

        /// <exclude/>
        public override bool PreFilterMessage(int msg, IntPtr lParam)
        {
            // Without a message filter there is nothing to forward, so the message passes on
            // untouched.
            if (messageFilter == null)
            {
                return false;
            }

            messageFilter.Process(msg, lParam, this);

            // Both paths return false, so the message is never consumed here; the filter only
            // observes it and normal dispatch continues.
            return false;
        }
        #endregion

		#region License Management

        #region Methods

        /// <summary>
        /// Gets an indication of whether the license is applied or not.
        /// </summary>
        /// <returns></returns>
        public bool HasLicense { get { return license != null; } }

        /// <summary>
        /// Gets an indication of whether the license is activated or not.
        /// </summary>
        /// <returns></returns>
        public bool IsActivated
        {
            get
            {
                // Reports false rather than failing when no license object is held yet.
                if (license == null) return false;
                return license.IsActivated();
            }
        }

        /// <summary>
        /// Gets an indication of whether the activation time has expired or not.
        /// </summary>
        /// <returns></returns>
        public bool IsTrialExpired
		{
			get
			{
                // While a license object is held this reports false. Otherwise it returns the flag
                // that the failure path of SubmitActivation sets when the provider reports an
                // invalid expiry date.
                if (license != null) return false;
                return trialExpired;
			}
		}

        /// <summary>
        /// Gets an indication of whether the licensed components are unlocked at design time or not.
        /// </summary>
        /// <returns></returns>
        public bool IsUnlockedAtDesignTime
        {
            get
            {
                // Reports false when no license object is held, otherwise asks the license itself.
                if (license == null) return false;
                return license.IsUnlockedAtDesignTime();
            }
        }

        /// <summary>
        /// Gets the serial number of the product edition.
        /// </summary>
        /// <returns></returns>
        public string SerialNumber { get { return license.GetSerial(); } }

        /// <summary>
        /// Gets the username of the license.
        /// </summary>
        /// <returns></returns>
        public string Username { get { return license.GetEmail(); } }

        /// <summary>
        /// Gets the organization of the license.
        /// </summary>
        /// <returns></returns>
        public string Organization { get { return license.GetCompany(); } }

        /// <summary>
        /// Gets the number of remaining days of the evaluation license.
        /// </summary>
        /// <returns></returns>
        public int DaysRemaining
		{
			get
			{
                // Rounds partial days up. With 36 hours left, 36 / 24 = 1.5 and the ceiling gives
                // 2. A license without a time limit gives 0. The license field is read directly,
                // so a license must be held.
                if (license.TimeRemaining() != null)
				{
                    return (int)Math.Ceiling(license.TimeRemaining().GetRemainingTimespan().TotalHours / 24.0);
				}
				else
				{
					return 0;	
				}
			}
		}

        /// <summary>
        /// Gets the total number of days of the evaluation license.
        /// </summary>
        /// <returns></returns>
        public int DaysTotal
		{
			get
			{
				if (license.TimeRemaining() != null)
				{
					// Unlike DaysRemaining this truncates: a 36-hour span has Days equal to 1, so
					// the two values can differ on partial days.
					return license.TimeRemaining().GetTimespan().Days;
				}
				else
				{
					return (0);	
				}
			}
		}

        /// <summary>
        /// Activates the license.
        /// </summary>
        /// <param name="sender"><see cref="Control"/></param>
        /// <param name="e"><see cref="EventArgs"/></param>
        public void Activate(Object sender, EventArgs e)
        {
            // Clears the provider's cached licenses, then submits with no identity fields and with
            // save and licensed both false. Outside design mode that makes SubmitActivation
            // request a demo context.
            SecureLicenseProvider.DisposeCachedLicenses();
            SubmitActivation(null, null, null, false, false);
        }

        /// <summary>
        /// Activates the license and save the settings on disk.
        /// </summary>
        /// <param name="sender"><see cref="Control"/></param>
        /// <param name="e"><see cref="EventArgs"/></param>
        /// <param name="name">Name field from DevDept.Eyeshot.License.txt file.</param>
        /// <param name="serialNumber">SerialNumber field from DevDept.Eyeshot.License.txt file. </param>
        /// <param name="organization">Additional string for identification (optional parameter).</param>
        /// <example>
		/// <code>
        /// viewportLayout1.Activate(this, EventArgs.Empty, "Your_name", "EyeshotCONTROL-WI-001234-Q", "Your_organization");
		/// </code>
		/// </example>
        public void Activate(Object sender, EventArgs e, string name, string serialNumber, string organization = null)
        {
            // Keeps the current cursor so it can be put back after the pause below.
            Cursor cur = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            // Runs two submissions. The first passes save and licensed as true and is bracketed by
            // clearing the provider cache before and after. The second follows a three-second
            // pause under the wait cursor and passes licensed as false. Both pass save as true, so
            // neither requests a demo context outside design mode.
            SecureLicenseProvider.DisposeCachedLicenses();
            SubmitActivation(name, serialNumber, organization, true, true);
            SecureLicenseProvider.DisposeCachedLicenses();
            Thread.Sleep(3000);
            Cursor.Current = cur;

            // The cursor is restored before this second call, so any delay during it shows the
            // caller's cursor.
            SubmitActivation(name, serialNumber, organization, true, false);
        }
        
        /// <summary>
        /// Deactivates the license.
        /// </summary>
        /// <param name="sender"><see cref="Control"/></param>
        /// <param name="e"><see cref="EventArgs"/></param>
        /// <remarks>If the license is valid it shows a message box in order to contact technical support and deactivate.</remarks>
        public void Deactivate(Object sender, EventArgs e)
        {
            // The message is shown only when a license object exists and the provider accepts it
            // as valid for this control type; otherwise the call does nothing.
            if (license != null && SecureLicenseProvider.IsLicenseValid(license, null, typeof(ViewportLayout), null))
            {
                string product, title, company;
                Version version;
                string edition;
                // Only the title is used, as the caption of the message box.
                ViewportLayout.GetAssembly(out product, out title, out company, out version, out edition);

                MessageBox.Show("To deactivate the application, please contact devDept Software: support@vendor.example", title, MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }

        /// <summary>
        /// Gets the Assembly of <see cref="ViewportLayout"/>.
        /// </summary>
        /// <param name="product">Product field of the AssemblyInfo.</param>
        /// <param name="title">Title field of the AssemblyInfo.</param>
        /// <param name="company">Company field of the AssemblyInfo.</param>
        /// <param name="version">Version field of the AssemblyInfo.</param>
        /// <param name="edition">Edition field of the AssemblyInfo.</param>
        /// <returns>The <see cref="Assembly"/> of the class.</returns>
        public static Assembly GetAssembly(out string product, out string title, out string company, out Version version, out string edition)
        {
            // Reads everything from the assembly that declares this control. Product, title and
            // company come from the standard assembly attributes, which are cast and dereferenced
            // directly, so each attribute must be present.
            Assembly asm = Assembly.GetAssembly(typeof(ViewportLayout));

            AssemblyName asmName = asm.GetName();
            version = asmName.Version;

            product = ((AssemblyProductAttribute)Attribute.GetCustomAttribute(asm, typeof(AssemblyProductAttribute))).Product;

            title = ((AssemblyTitleAttribute)Attribute.GetCustomAttribute(asm, typeof(AssemblyTitleAttribute))).Title;
            // Removes the demo suffix, so a title "X Activation Demo" becomes "X". The edition is
            // the fixed product code from GetLicenseProduct, not an assembly attribute.
            title = title.Replace(" Activation Demo", string.Empty);

            company = ((AssemblyCompanyAttribute)Attribute.GetCustomAttribute(asm, typeof(AssemblyCompanyAttribute))).Company;

            edition = GetLicenseProduct();

            return (asm);
        }

        internal static string GetVersionString(out string company)
        {
            string product;
            string title;
            Version assemblyVersion;
            string edition;
            string version;

            GetAssembly(out product, out title, out company, out assemblyVersion, out edition);
            version = assemblyVersion.Major.ToString();
            return (product + " - " + edition + " - " + version);
        }

        internal static string GetLicenseDescription(bool showVersion, bool showActivationDemo)
        {
            string product;
            string title;
            string company;
            Version version;
            string edition;

            GetAssembly(out product, out title, out company, out version, out edition);

			// Strips the dotted form of the demo suffix, which differs from the form GetAssembly
			// already removed.
			title = title.Replace(". Activation Demo", string.Empty);

            string toReturn = string.Format("{0} {1}", title, version);
            if (showVersion && !string.IsNullOrEmpty(company))
            {
                toReturn = string.Format("{0} ({1})", toReturn, company);
            }

            if (showActivationDemo)
            {
                toReturn += " Activation Demo";
            }

            return (toReturn);
        }

        /// <summary>
        /// Gets the location of the license file and shows it in a message box.
        /// </summary>
        /// <param name="sender"><see cref="Control"/></param>
        /// <param name="e"><see cref="EventArgs"/></param>
        /// <returns>The location of the license file.</returns>
        public string LicenseFileLocation(object sender, EventArgs e)
        {
            // Delegates with showMessage set to true.
            return LicenseFileLocation(sender, e, true);
        }

        /// <summary>
        /// Gets the location of the license file.
        /// </summary>
        /// <param name="sender"><see cref="Control"/></param>
        /// <param name="e"><see cref="EventArgs"/></param>
        /// <param name="showMessage">If true, the location is shown in a message box.</param>
        /// <returns>The location of the license file.</returns>
        public string LicenseFileLocation(object sender, EventArgs e, bool showMessage)
        {
            string location = string.Empty;

            string product, title, company;
            Version version;
            string edition;
            // The assembly data is read only to obtain the message box title.
            GetAssembly(out product, out title, out company, out version, out edition);

            // With no license the empty string is returned and no message appears, whatever
            // showMessage says.
            if (license != null)
            {
                location = license.GetUserSettings().GetFilePath();

                if (showMessage)
                {
                    MessageBox.Show(location, title, MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }

            return location;
        }

        /// <summary>
        /// Allows to delete the serialization file that contains the license informations.
        /// </summary>
        /// <param name="sender"><see cref="Control"/></param>
        /// <param name="e"><see cref="EventArgs"/></param>
        public void DeleteLicenseFile(object sender, EventArgs e)
        {
            // Goes through the license's user settings, so a license must be held; the two flags
            // are passed to the settings object unchanged.
            license.GetUserSettings().DeleteFile(false, true);
        }

        #endregion

        #region Events
        /// <summary>
        /// Occurs when the viewport bounding box has changed.
        /// </summary>
        public delegate void BoundingBoxChangedHandler(ViewportLayout sender);

        /// <summary>
        /// Occurs when the viewport bounding box has changed.
        /// </summary>
        [Description("Occurs when the scene bounding box has changed.")]
        [Category("ViewportLayout")]
        public event BoundingBoxChangedHandler BoundingBoxChanged
        {
            // Subscribers are kept in the boundingBoxChangedHandler field, which
            // RaiseBoundingBoxChanged invokes.
            add { boundingBoxChangedHandler += value; }
            remove { boundingBoxChangedHandler -= value; }
        }

        internal void RaiseBoundingBoxChanged()
        {
            // Does nothing without subscribers; each handler receives this control as sender.
            if (this.boundingBoxChangedHandler != null) this.boundingBoxChangedHandler(this);
        }

        #endregion

		#endregion

		#region Properties

        /// <summary>
        /// Read-only flags taken from controlData, hidden from the designer and not serialized.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public bool IsHardwareAccelerated
		{
			get
			{
				return controlData.isHardwareAccelerated;
			}
		}
		
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool IsAntiAliasingAvailable
		{
            get
            {
                return controlData.isFsaaAvailable;
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether the control should use the hardware acceleration or not.
        /// </summary>
        /// <returns></returns>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool ForceHardwareAcceleration
		{
			set
			{
				// Passes straight through to controlData, which holds the setting.
				controlData.ForceHardwareAcceleration = value;
			}

			get
			{
				return controlData.ForceHardwareAcceleration;
			}
		}

        /// <summary>
        /// Gets or sets the collection of entities of the viewport.
        /// </summary>
        /// <returns></returns>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public EntityList Entities
        {
            set
            {
                // The previous list is emptied before being replaced, so it does not keep its
                // entities.
                if (entityList != null) entityList.Clear();
                entityList = value;
                
                // A null value is accepted and leaves the control without entities. A non-null
                // list is owned by this control and told that its contents were reset from index
                // 0.
                if (entityList != null)
                {
                    entityList.Owner = this;
                    entityList.EntityChanged(entityList, null, CollectionChange.Reset, 0);
                }
            }

            get
            {
                return entityList;
            }
        }

        /// <summary>
        /// Gets or sets the collection of blocks of the viewport.
        /// </summary>
        /// <returns></returns>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public BlockKeyedCollection Blocks
        {
            set
            {
                // Same swap pattern as Entities, but the new value's Owner is set without a null
                // check, so the assigned collection must not be null.
                if (blockCollection != null) blockCollection.ClearAll();
                blockCollection = value;
                blockCollection.Owner = this;
            }

            get
            {
                return blockCollection;
            }
        }

        internal BlockKeyedCollection GetAllBlocks()
        {
            // Without scene blocks the control's own Blocks collection is returned itself, not a
            // copy, so changes to the result reach Blocks.
            if (GetSceneBlocks() == null)
                return Blocks;

            // Otherwise a new collection is seeded from Blocks and extended with the scene and
            // pending blocks, leaving all three sources as they were.
            BlockKeyedCollection all = new BlockKeyedCollection(Blocks);

            foreach (Block b in GetSceneBlocks())
            {
                all.Add(b);
            }

            foreach (Block b in GetPendingBlocks())
            {
                all.Add(b);
            }

            return all;
        }

        private List<string> GetAllBlockNames()
        {
            // Concatenates names in the order Blocks, scene, pending; a name present in more than
            // one collection appears more than once.
            var toReturn = new List<string>();

            toReturn.AddRange(Blocks.GetItemsDictionary().Keys);
            toReturn.AddRange(GetSceneBlocks().GetItemsDictionary().Keys);
            toReturn.AddRange(GetPendingBlocks().GetItemsDictionary().Keys);

            return toReturn;
        }

        internal BlockKeyedCollection GetSceneBlocks()
        {
            return sceneBlocks;
        }

        internal void SetSceneBlocks(BlockKeyedCollection collection)
        {
            sceneBlocks = collection;
        }

        internal BlockKeyedCollection GetPendingBlocks()
        {
            return pendingBlocks;
        }

        internal void SetPendingBlocks(BlockKeyedCollection collection)
        {
            pendingBlocks = collection;
        }

		/// <exclude />
        public BlockReference RemoveJittering(string blockName = null)
        {
            // Both overloads funnel into GroupEntitiesIntoBlock. This one builds a new block from
            // the current selection, named blockName or a generated unused name when blockName is
            // null or empty.
            return GroupEntitiesIntoBlock(blockName, null);
        }

        /// <exclude />
        public void RemoveJittering(BlockReference blockReference)
        {
            // This overload recentres the block that an existing reference points to, adding the
            // reference to Entities first if it is missing.
            GroupEntitiesIntoBlock(blockReference.BlockName, blockReference);
        }

        /// <summary>
        /// Two paths share one recentring pass. With a reference, the work covers its block and the
        /// blocks nested below it; without one, selected entities move into a new block referenced
        /// at the origin. Each collected block's entities are then shifted so their bounding box
        /// centre sits at the block origin. The references are moved back by the same amounts so
        /// the drawing keeps its place. Returns the reference, or null when there are no entities
        /// or nothing is selected.
        /// </summary>
        internal BlockReference GroupEntitiesIntoBlock(string blockName, BlockReference newBlockRef)
        {
            // Records whether the reference was added here, so that only then is it pushed to undo
            // at the end.
            bool entityAppended = false;

            if (newBlockRef != null)
            {
                // The reference's own block name overrides any blockName argument.
                blockName = newBlockRef.BlockName;

                if (!Entities.Contains(newBlockRef))
                {
                    Entities.Add(newBlockRef);
                    entityAppended = true;
                }
            }
            else
            {
                // Returns before naming anything, so an empty model adds no block.
                if (Entities.Count == 0)
                    return null;

                if (String.IsNullOrEmpty(blockName))
                {
                    // A null or empty name gets a generated unused one; an explicit name already
                    // in Blocks raises an exception instead of reusing that block.
                    blockName = UtilityEx.GetUnusedBlockName<Block>("Block", Blocks);
                }
                else if (Blocks.Contains(blockName))
                {
                    throw new EyeshotException(devDept.Eyeshot.Translators.Tags.InvalidBlock);
                }
            }

            var ids = new List<string>();

            if (newBlockRef != null)
            {
                // The top block goes first in ids, followed by the block ids that
                // GetNestedBlockIDs gathers from references inside it.
                Block blockOld = Blocks[blockName];

                ids.Add(blockName);

                foreach (Entity entity in blockOld.Entities)
                {
                    if (entity is BlockReference blockRef)
                    {
                        blockRef.GetNestedBlockIDs(Blocks, ids, true);
                    }
                }
            }
            else
            {
                // Collects indices of selected entities and clears their selection; selected
                // references also contribute their nested block ids.
                var selected = new List<int>();

                for (int i = 0; i < Entities.Count; i++)
                {
                    Entity entity = Entities[i];

                    if (entity.Selected)
                    {
                        selected.Add(i);
                        entity.Selected = false;

                        if (entity is BlockReference blockRef)
                        {
                            blockRef.GetNestedBlockIDs(Blocks, ids, true);
                        }
                    }
                }

                // With nothing selected the method returns before creating a block, so Blocks is
                // left unchanged.
                if (selected.Count == 0)
                    return null;

                var blockTmp = new Block(blockName);
                Blocks.Add(blockTmp);

                // Walks the selected indices from last to first so each RemoveEntityAt leaves the
                // indices still to be processed valid. Removing 2 before 5 would instead shift
                // entity 5 to position 4. The entities therefore enter the block in reverse index
                // order.
                for (int c2 = selected.Count - 1; c2 >= 0; c2--)
                {
                    int i = selected[c2];

                    blockTmp.Entities.Add(Entities[i]);
                    Entities.RemoveEntityAt(i);
                }

                // The new block is appended after the nested ids gathered above, whereas in the
                // reference path it comes first.
                ids.Add(blockName);

                // The new reference starts at the origin and is moved to the block's centre at the
                // end.
                newBlockRef = new BlockReference(0, 0, 0, blockName);
                Entities.Add(newBlockRef);
            }

            // Maps each recentred block name to the centre subtracted from its entities, for the
            // two compensating passes below.
            Dictionary<string, Point3D> correctionVectors = new Dictionary<string, Point3D>();
            // Stays at the origin when the top block has no entities, so the final translation
            // then moves nothing.
            Point3D newBlockReferenceCenter = Point3D.Origin;

            Point3D midTrCorrected;
            Point3D trVect;
            Point3D trVect_;

            foreach (string id in ids)
            {
                Block block = Blocks[id];

                // The extremes are seeded with limit values and then filled by UpdateMinMax from
                // the collected box corners.
                Point3D min = Point3D.MinValue;
                Point3D max = Point3D.MaxValue;

                List<Point3D> vertices = new List<Point3D>();

                // Don't translate the entities of empty blocks.
                if (block.Entities.Count != 0)
                {
                    foreach (Entity entity in block.Entities)
                    {
                        if (entity.Visible && Layers[entity.LayerName].Visible) //only visible entities are considered for the bounding box
                        {
                            // Entities without a computed box are left out of the measurement but
                            // are still translated below.
                            if (entity.BoxMin != null)
                            {
                                vertices.Add(entity.BoxMin);
                                vertices.Add(entity.BoxMax);
                            }
                        }
                    }

                    Utility.UpdateMinMax((Transformation)null, vertices, vertices.Count, max, min);

                    // Example: boxes spanning (2,0,0) to (6,4,0) give a centre of (4,2,0). Every
                    // entity of the block, visible or not, is then moved by (-4,-2,0), so the
                    // content sits around the block origin.
                    midTrCorrected = (max + min) / 2.0;

                    if (id == blockName)
                    {
                        newBlockReferenceCenter = midTrCorrected;
                    }

                    // Each id must occur once in ids, because Dictionary.Add throws on a repeated
                    // key.
                    correctionVectors.Add(id, midTrCorrected);

                    foreach (Entity entity in block.Entities)
                    {
                        trVect = midTrCorrected;
                        entity.Translate(-trVect.X, -trVect.Y, -trVect.Z);
                    }
                }
            }

            // Attribute insertion points of references to a recentred block are shifted by that
            // block's centre, as its content was. A point at (5,3,0) with centre (4,2,0) becomes
            // (1,1,0).
            foreach (string id in ids)
            {
                foreach (Entity entity in Blocks[id].Entities)
                {
                    if (entity is BlockReference blockRef)
                    {
                        if (blockRef.Attributes.Count > 0)
                        {
                            //let's translate the attribute insertion points from their absolute position to a local one
                            if (correctionVectors.ContainsKey(blockRef.BlockName))
                            {
                                trVect_ = correctionVectors[blockRef.BlockName];

                                foreach (KeyValuePair<string, AttributeReference> attrRefs in blockRef.Attributes)
                                {
                                    attrRefs.Value.InsertionPoint -= trVect_;
                                }
                            }
                        }
                    }
                }
            }

            // Nested references are compensated by combining their transformation with a
            // translation by the referenced block's centre, which puts the recentred content back
            // where it was. Only blocks that were themselves recentred are visited.
            foreach (string id in ids)
            {
                Block block = Blocks[id];

                if (correctionVectors.ContainsKey(id))
                {
                    foreach (Entity entity in block.Entities)
                    {
                        if (entity is BlockReference blockRef)
                        {
                            if (correctionVectors.ContainsKey(blockRef.BlockName))
                            {
                                trVect_ = correctionVectors[blockRef.BlockName];

                                blockRef.Transformation = blockRef.Transformation * new Translation(trVect_.X, trVect_.Y, trVect_.Z);
                            }
                        }
                    }
                }
            }

            // The top reference gets the same compensation using the top block's centre. It is
            // then marked for full regeneration and the entity list is regenerated.
            newBlockRef.Transformation = newBlockRef.Transformation * new Translation(newBlockReferenceCenter.X, newBlockReferenceCenter.Y, newBlockReferenceCenter.Z);
            newBlockRef.RegenMode = regenType.RegenAndCompile;
            Entities.Regen(null);

            // Only a reference appended by this method is recorded for undo; the reference built
            // for a new block was added through Entities.Add above.
            if (entityAppended)
            {
                Entities.AppendUndoable(newBlockRef);
            }

            return newBlockRef;
        }

        /// <summary>
        /// Gets the collection of materials defined for Viewport.
        /// </summary>
        /// <returns></returns>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public MaterialKeyedCollection Materials
		{
			set
			{
                // Same replace-and-own pattern as Blocks: the old collection is cleared and the
                // new one, which must not be null, is owned by this control.
                if (materialCollection != null) materialCollection.ClearAll();
                materialCollection = value;
                materialCollection.Owner = this;
            }

			get
			{
				return materialCollection;
			}
		}

		/// <summary>
        /// Gets or sets the collection of layers.
		/// </summary>
		/// <returns></returns>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public LayerKeyedCollection Layers
		{
			set
			{
                // Same replace-and-own pattern; the assigned layer collection must not be null.
                if (layerCollection != null) layerCollection.ClearAll();
                layerCollection = value;
                layerCollection.Owner = this;
            }

			get
			{
				return layerCollection;
			}
		}

        /// <summary>
        /// Gets or sets the collection of entity indices that define the groups.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public List<List<int>> Groups
        {
            // Each inner list holds the entity indices of one group. The group's position in the
            // outer list is the GroupIndex stored on those entities, so both must change together.
            get
            {
                return groupList;
            }

            set
            {
                // The list is taken as given; entity GroupIndex values are not updated to match
                // it.
                groupList = value;
            }
        }

        /// <summary>
        /// Group selected entities.
        /// </summary>
        public int GroupSelection()
        {
            // Starts from the index the new group would get if no group were dissolved; each group
            // dissolved below lowers it by one.
            int groupIndex = groupList.Count;

            List<int> entIndices;
            Entity ent;

            var selected = new List<int>();
            entIndices = new List<int>();

            // save entity indices
            for (int i = 0; i < entityList.Count; i++)
            {
                ent = entityList[i];
                if (ent.Selected)
                {
                    selected.Add(i);

                    // GroupIndex -1 means no group; any other group index is gathered once.
                    if (ent.GroupIndex != -1)
                    {
                        if (!entIndices.Contains(ent.GroupIndex)) entIndices.Add(ent.GroupIndex);
                    }
                }
            }

            // Sorted ascending so the loop can dissolve from the highest index down, keeping the
            // remaining indices valid as RemoveGroup shifts higher ones. Example: groups 0, 1 and
            // 2 with a selection touching 0 and 2. Group 2 goes first, then group 0, and
            // groupIndex drops from 3 to 1. Old group 1 becomes 0, and the new group lands at
            // index 1.
            entIndices.Sort();

            // remove existing groups
            for (int c2 = entIndices.Count - 1; c2 >= 0; c2--)
            {
                // Ungroup releases every member of the dissolved group, including members that
                // were not selected, which end up in no group.
                Ungroup(entIndices[c2]);
                groupIndex--;
            }

            // assign new group
            foreach (int i in selected)
            {
                entityList[i].GroupIndex = groupIndex;
            }

            // The selected indices become the group as they are; with nothing selected an empty
            // group is still added and its index returned.
            groupList.Add(selected);

            return groupIndex;
        }

        /// <summary>
        /// Ungroups the group with the specified index.
        /// </summary>
        public void Ungroup(int groupIndex)
        {
            // Members are released first, then RemoveGroup renumbers the other groups; groupIndex
            // must be a valid position in groupList.
            foreach (int entIndex in groupList[groupIndex])
            {
                entityList[entIndex].GroupIndex = -1;
            }

            RemoveGroup(groupIndex);
        }

        private void RemoveGroup(int groupIndex)
        {
            // Every entity in a later group has its GroupIndex lowered by one to match the shift
            // caused by RemoveAt: removing group 1 of groups 0 to 3 turns 2 and 3 into 1 and 2.
            for (int i = 0; i < groupList.Count; i++)
            {
                if (i != groupIndex)
                {
                    foreach (int entIndex in groupList[i])
                    {
                        if (entityList[entIndex].GroupIndex > groupIndex) entityList[entIndex].GroupIndex -= 1;
                    }
                }
            }

            groupList.RemoveAt(groupIndex);
        }

        /// <summary>
        /// Keeps groups consistent when the entity at idxMoved leaves the entity list. It is taken
        /// out of its group, an emptied group is dropped, and every stored index above it moves
        /// down one. Example: a group [2, 5, 7] losing entity 5 becomes [2, 6]. The entity's own
        /// GroupIndex is left as it was.
        /// </summary>
        internal void RemoveFromGroup(int idxMoved)
        {
            int groupIndex = entityList[idxMoved].GroupIndex;

            if (groupIndex != -1)
            {
                // A group index beyond groupList means groups and entities disagree, and an
                // exception naming both indices is raised.
                if (groupIndex >= groupList.Count)
                {
                    throw new EyeshotException("Error in MovingSelectedEntities. Entity idx: " + idxMoved + " Group idx: " + groupIndex);
                }

                groupList[groupIndex].Remove(idxMoved);

                // if the group becomes empty remove it
                if (groupList[groupIndex].Count == 0)
                {
                    RemoveGroup(groupIndex);
                }
            }

            // Runs whether or not the entity was grouped, since its removal shifts the indices of
            // all later entities.
            ShiftGroupIndices(idxMoved, -1);
        }

        internal void ShiftGroupIndices(int start, int offset)
        {
            // Adds offset to every stored entity index at or above start and leaves lower ones
            // alone; RemoveFromGroup uses an offset of -1 after a removal at start.
            for (int i = 0; i < groupList.Count; i++)
            {
                for (int j = 0; j < groupList[i].Count; j++)
                {
                    if (groupList[i][j] >= start) groupList[i][j] += offset;
                }
            }
        }

        /// <summary>
        /// Gets the <see cref="LineTypeKeyedCollection"/>.
        /// </summary>
        /// <returns></returns>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public LineTypeKeyedCollection LineTypes
        {
            set
            {
                // Same replace-and-own pattern; the assigned line type collection must not be
                // null.
                if (lineTypeCollection != null) lineTypeCollection.ClearAll();
                lineTypeCollection = value;
                lineTypeCollection.Owner = this;
            }

            get
            {
                return lineTypeCollection;
            }
        }

        /// <summary>
        /// Gets or sets the collection of text styles.
        /// </summary>
        /// <returns></returns>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public TextStyleKeyedCollection TextStyles
        {
            set
            {
                // Same replace-and-own pattern; the assigned text style collection must not be
                // null.
                if (textStyleCollection != null) textStyleCollection.ClearAll();
                textStyleCollection = value;
                textStyleCollection.Owner = this;
            }

            get
            {
                return textStyleCollection;
            }
        }
        #endregion

        #region Events
        /// <summary>
        /// Progress changed event handler.
        /// </summary>
        public delegate void ProgressChangedEventHandler(ViewportLayout sender, ProgressEventArgs e);

        /// <summary>
        /// Occurs when the read/write progress has changed.
        /// </summary>
        [Category("ViewportLayout")]
        [Description("Occurs when the read/write progress has changed.")]
        public event ViewportLayout.ProgressChangedEventHandler ProgressChanged
        {
            // Subscribers are kept in the progressChangedHandler field.
            add { progressChangedHandler += value; }
            remove { progressChangedHandler -= value; }
        }
        #endregion

        #region Methods

        /// <exclude/>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override bool IsDesignMode() { if (designMode) return (true); else return (false); }
		#endregion

		#region Instance Id

		/// <summary>
		/// Gets the Unique ID of the instance.
		/// </summary>
		public string InstanceId
		{
		    get
		    { 
		        // Returns the value that LogStartup assigns from controlData.
		        return instanceIdentifier; 
		    }
		}

		private void SetInstanceIdentifier(string value)
		{
		    instanceIdentifier = value;
		}

		private void LogStartup()
		{
		    // The id is taken from controlData before logging, so the info entry is tagged with
		    // this control's id. The entry is the license description with the company and without
		    // the demo suffix.
		    SetInstanceIdentifier(controlData.InstanceId);
            Logger.Instance.WriteHeader();
			Logger.Instance.Info(InstanceId, GetLicenseDescription(true, false));
		}
		#endregion

		#region Animation

		/// <summary>
		/// Matches the TimerCallback signature and ignores its state argument. It drops the regen
		/// timer and invalidates the control so it repaints; when the timer is already null only
		/// the invalidation happens.
		/// </summary>
		private void DisposeRegenTimer(object state)
		{
            if (regenTimer != null)
            {
                regenTimer.Dispose();
                regenTimer = null;
            }

            Invalidate();
		}
		#endregion

        internal bool ApplyToViewports(bool value)
        {
            // Pushes the scroll bar flag to each viewport but returns only the last viewport's
            // result; with a null or empty list it returns false.
            bool toReturn = false;

            if (Viewports != null)
            {
                foreach (Viewport viewport in Viewports)
                {
                    toReturn = viewport.SetScrollBarsNeedToBeShown(value);
                }
            }

            return toReturn;
        }

        /// <summary>
        /// Builds a licensing context for this instance and product, asks the provider for a
        /// license and reads its bounds into the control's fields. In design mode the context is
        /// non-demo and carries no restrictions. Otherwise a demo is requested when save is false
        /// and the licensed flag is passed on. Each non-empty name, organization and serial is
        /// added as a restriction.
        /// </summary>
        private void SubmitActivation(string name, string serialNumber, string organization, bool save, bool licensed)
        {
            LicenseContext2 context = new LicenseContext2(InstanceId, GetLicenseProduct());

            if (designMode)
            {
                context.SetDemo(false);
            }
            else
            {
                context.SetDemo(!save);
                context.IsLicensed = licensed;

                if (!String.IsNullOrEmpty(name))
                {
                    context.GetRestrictions().Add(Tags.Email, name);
                }

                if (!String.IsNullOrEmpty(organization))
                {
                    context.GetRestrictions().Add(Tags.Company, organization);
                }

                if (!String.IsNullOrEmpty(serialNumber))
                {
                    context.GetRestrictions().Add(Tags.Serial, serialNumber);
                }
            }

            // Failures from the provider and from ReadLicenseBounds both end in the catch; a
            // license created before the bounds check failed stays in the license field.
            try
            {
                license = SecureLicenseProvider.CreateLicense(null, typeof(ViewportLayout), context);
                ReadLicenseBounds(license, out boundsMinX, out boundsMinY, out boundsMaxX, out TiltAngle);
            }
            catch (Exception ex)
            {
                ILicenseOwner owner = ex as ILicenseOwner;
                // The null-conditional chain leaves trialExpired false unless the exception
                // carries license details whose tag code marks an invalid expiry date; the flag is
                // rewritten on every failure.
                trialExpired = owner?.GetErrorDetail()?.GetTagCode() == Tags.LicenceExpDateNotValid;
                // The failure is then reported with one fixed activation tag, whatever the
                // underlying cause.
                GenerateException(Tags.BoundToModel_Not_Activated);
            }
        }

        internal void RegenerateLicense()
        {
            // In the designer, with designTimeSkip set, the check is skipped entirely.
            if (ViewportLayoutBase.IsInDesignMode && designTimeSkip)
            {
                return;
            }

            VerifyLicense(license, typeof(ViewportLayout));
        }

        internal static void VerifyLicense(SecureLicense license, Type lockedType)
        {
            // A missing license fails at once with the invalid-serial tag.
            if (license == null) throw new EyeshotException(Tags.SerialNumber_Not_Valid);

            try
            {
                // Requests a fresh demo license for lockedType using the held license's serial as
                // its feature. The new license is discarded; only whether creation throws matters.
                // Any exception becomes one fixed runtime-registration error.
                LicenseContext2 context = new LicenseContext2();
                context.SetDemo(true);
                context.SetFeatures(new string[] { license.GetSerial() });

                SecureLicenseProvider.CreateLicense(null, lockedType, context);
            }
            catch (Exception)
            {
                throw new EyeshotException(Tags.SerialNumber_Registered_Run_Time);
            }
        }

        /// <exclude />
        public void Unlock(string serialNumber)
        {
            // Once the render context has a device context the license can no longer change, so
            // Unlock is refused.
            if (renderContext != null && renderContext.HasDeviceContext())
            {
                throw new EyeshotException(Tags.CannotChangeLicenseAfterRendering);
            }

            string errorHtml;
            // A rejected serial is reported through GenerateException with the tag chosen by
            // ValidateSerialNumber, and the method stops.
            if (!ValidateSerialNumber(serialNumber, out errorHtml))
            {
                GenerateException(errorHtml);
                return;
            }

            // With no license yet, a demo license is created with the serial as its feature, the
            // control is marked unlocked and bounds are read from the new license.
            if (license == null)
            {
                LicenseContext2 context = new LicenseContext2(InstanceId, GetLicenseProduct());
                context.SetDemo(true);
                context.SetFeatures(new string[] { serialNumber });

                license = SecureLicenseProvider.CreateLicense(null, typeof(ViewportLayout), context);
                FixControlSetupLog(false);
                licenseUnlocked = true;
                ReadLicenseBounds(license, out boundsMinX, out boundsMinY, out boundsMaxX, out TiltAngle);
                return;
            }

            // A held license with a trial limit is marked unlocked without creating a new one; the
            // serial is not applied to it.
            if (HasTimeLimit(license))
            {
                FixControlSetupLog(false);
                licenseUnlocked = true;
                return;
            }

            // Otherwise unlocking depends only on whether the held license was unlocked at design
            // time; the serial passed in is not used.
            if (license.IsUnlockedAtDesignTime())
            {
                licenseUnlocked = true;
            }
        }

        private bool HasTimeLimit(SecureLicense lic)
        {
            // True as soon as any limit is a TrialCheck; false for a license with no limits.
            foreach (Limit limit in lic.GetLimits())
            {
                if (limit is TrialCheck)
                {
                    return true;
                }
            }
            return false;
        }

        private bool HasCounterLimit(SecureLicense lic)
        {
            // Same scan as HasTimeLimit, looking for a CounterLimit.
            foreach (Limit limit in lic.GetLimits())
            {
                if (limit is CounterLimit)
                {
                    return true;
                }
            }
            return false;
        }

        private static bool ValidateSerialNumber(string sn, out string error)
        {
            // Returns true with an empty error, or false with the error tag that explains the
            // rejection.
            error = String.Empty;

            HashSet<string> v4authorSnMap = new HashSet<string>();
            HashSet<string> allnotPassedControlSnMap = new HashSet<string>();

            if (v4authorSnMap.Contains(sn))
            {
                error = Tags.SerialNumberisAuthorV4Serial;
                return false;
            }

            if (allnotPassedControlSnMap.Contains(sn))
            {
                error = Tags.OldControlSerialnumber;
                return false;
            }

            AssemblyName assemblyName = Assembly.GetAssembly(typeof(ViewportLayout)).GetName();

            // The third character of the serial must equal the last digit of this assembly's major
            // version. Major 11 gives "11" and '1', so a serial with '1' at index 2 passes. The
            // serial needs at least three characters for this index.
            if (sn[2] != assemblyName.Version.Major.ToString(CultureInfo.InvariantCulture).Last())
            {
                error = Tags.NotValidForReleaseVersion;
                return false;
            }

            return true;
        }

        internal static void ReadLicenseBounds(SecureLicense license, out double startX, out double startY, out double maxWidth, out double maxHeight)
        {
            // Out parameters alias the caller's variables, so the fields passed in are reset to
            // zero before any check can throw.
            startX = 0;
            startY = 0;
            maxWidth = 0;
            maxHeight = 0;

            string productCode = GetLicenseProduct();

            // The license must carry either the unlock-all code or this product's code; otherwise
            // activation is reported as missing.
            if (!license.GetProductCodes().Contains(Tags.UnlockAll) && !license.GetProductCodes().Contains(productCode))
            {
                throw new EyeshotException(Tags.BoundToModel_Not_Activated);
            }

            try
            {
                // The four values come from the license's limit results by tag and are parsed with
                // Utility.DoubleParse. A missing entry or unparsable text becomes one fixed
                // validation exception, and earlier outputs keep the values already parsed.
                startX = Utility.DoubleParse(license.GetLimitResults()[Tags.StartX]);
                startY = Utility.DoubleParse(license.GetLimitResults()[Tags.StartY]);
                maxWidth = Utility.DoubleParse(license.GetLimitResults()[Tags.MaxW]);
                maxHeight = Utility.DoubleParse(license.GetLimitResults()[Tags.MaxH]);
            }
            catch (Exception)
            {
                throw new EyeshotException(Tags.LimitationsNoValidateException);
            }
        }

        private static string GetLicenseProduct()
        {
            // A fixed tag shared by every instance; GetAssembly also reports it as the edition.
            return Tags.LookForModelName;
        }

        private void CreateObjectManipulator()
        {
            this.ObjectManipulator = new ObjectManipulator();
        }

        #region IDisposable Members

        protected override void Dispose(bool disposing)
        {
            // Logging brackets the disposal and is tagged with the instance id.
            Logger.Instance.Trace(InstanceId, "EyeshotControl disposing");

            // Managed parts are released only on explicit disposal; otherwise the call goes
            // straight to the base and the bookkeeping below.
            if (disposing)
            {
                if (components != null)
                    components.Dispose();

                // ReleaseResources may run on a separate thread, so disposal can return before it
                // finishes.
                RunDisposeAction(new DisposeAction(ReleaseResources));
            }

            base.Dispose(disposing);
            // instanceCount drops on every call, whether disposing is true or false.
            instanceCount--;
            Logger.Instance.Trace(InstanceId, "EyeshotControl disposed");

            // ConcurrentBag has no removal, so the static registry is replaced by a new bag
            // holding every other instance; Except also drops duplicate entries.
            UtilityEx.ViewportLayouts = new ConcurrentBag<ViewportLayout>(UtilityEx.ViewportLayouts.Except(new[] { this }));
        }

        private void RunDisposeAction(DisposeAction action)
        {
            // When the control is busy and ShouldDisposeAsync agrees, the action runs on a new
            // thread and this returns at once; otherwise it runs on the calling thread.
            if (IsBusy && ShouldDisposeAsync())
            {
                new Thread(() => action()).Start();
                return;
            }

            action();
        }

        internal void ReleaseResources()
        {
            StopAnimation();

            printDocument.PrintPage -= PrintPage;
            // release the memory of various objects
            BoundingBox.Dispose();
            if (entityList != null) entityList.Clear();

            DisposeHatches();

            if (layerCollection != null) layerCollection.Clear(null, false);
            if (materialCollection != null) materialCollection.Clear();
            if (lineTypeCollection != null) lineTypeCollection.Clear();
            if (textStyleCollection != null) textStyleCollection.Clear(false);
            if (texture != null) texture.Dispose();

            // Viewports are disposed one by one but the list itself is kept.
            for (int c2 = 0; c2 < Viewports.Count; c2++)
            {
                Viewports[c2].Dispose();
            }

            // if there is still a background job working...
            if (backgroundWorker.IsBusy)
            {
                // A running background job is asked to cancel, and this thread blocks on
                // workerDoneEvent until it is signalled; the worker handlers are unhooked only
                // after that wait.
                backgroundWorker.CancelAsync();
                workerDoneEvent.WaitOne();
            }

            backgroundWorker.DoWork -= workerDoWorkHandler;
            backgroundWorker.ProgressChanged -= workerProgressHandler;
            backgroundWorker.RunWorkerCompleted -= workerCompletedHandler;

            // Border images and the progress bar are disposed and their fields nulled, so a later
            // pass sees null and skips them.
            if (borderImageTop != null) borderImageTop.Dispose();
            if (borderImageRight != null) borderImageRight.Dispose();
            if (borderImageBottom != null) borderImageBottom.Dispose();
            if (borderImageLeft != null) borderImageLeft.Dispose();
            if (borderImageCenter != null) borderImageCenter.Dispose();
            borderImageTop = null;
            borderImageRight = null;
            borderImageBottom = null;
            borderImageLeft = null;
            borderImageCenter = null;

            if (progressBar != null) progressBar.Dispose();
            progressBar = null;

            if (license != null)
            {
                // The license is disposed and the field cleared, so HasLicense reports false
                // afterwards.
                license.Dispose();
                license = null;
            }

            // FreeCursors is virtual; the override below disposes this control's own cursors
            // before the base ones.
            FreeCursors();
        }

        /// <exclude />
        protected override void FreeCursors()
        {
            // Each cursor is disposed when present; the fields are not nulled here.
            if (myCursorPanning != null) { myCursorPanning.Dispose(); }
            if (myCursorRotating != null) { myCursorRotating.Dispose(); }
            if (myCursorZooming != null) { myCursorZooming.Dispose(); }
            if (myCursorZoomWindow != null) { myCursorZoomWindow.Dispose(); }
            if (ZoomPlusCursor != null) { ZoomPlusCursor.Dispose(); }
            base.FreeCursors();
        }

        #endregion

        internal bool IsRenderPending()
        {
            // Plain accessors for the renderPending flag.
            return renderPending;
        }

        internal void SetRenderPending(bool value)
        {
            renderPending = value;
        }

        #region Overrides

        /// <exclude />
		protected override void OnHandleDestroyed(System.EventArgs e)
		{
            // Handle resources go through the same route as disposal, so they may be freed on
            // another thread while the render state is reset here.
            RunDisposeAction(new DisposeAction(ReleaseHandleResources));
            ResetRenderState();

			base.OnHandleDestroyed(e);
		}

        private void ResetRenderState()
        {
            // The hover timer reference is dropped without being disposed, the layout error timer
            // is stopped and any interaction in progress is reset.
            hoverTimer = null;

            StopLayoutErrorCheckTimer();
            if (interactionState != null) interactionState.Reset();
        }

        #endregion
	}
}
