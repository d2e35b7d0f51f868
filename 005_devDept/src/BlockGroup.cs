/*
 * Turns a table of translated entities into a flat list of BlockGroup records, and writes one
 * group's data out as text records. Each group holds meshes as Contour objects, curves as
 * CurveTarget profiles and loose Element2 items. BuildHierarchy handles a whole table at depth 0
 * in two passes, while CollectBlock handles one keyed entity at a given depth and label. Every new
 * group goes through InitializeBlock, which makes its label unique against a shared Hashtable and
 * records it in a shared count dictionary. CollectFragmentEdges and CollectArcVectors expand each
 * fragment or arc into edge, vertex and control-point lists. The Write methods emit records
 * through FileExporter's writer, always writing a record before the record that refers to its id.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using devDept.Geometry;

/// <summary>
/// Derives from ItemBase, from which it takes the vector and vectorLabel members. The build methods
/// overwrite those with a source entity's direction and label whenever that entity has hasVector
/// set.
/// </summary>
internal sealed class BlockGroup : ItemBase {
    /// <summary>
    /// Nesting level passed to InitializeBlock as degree; every group made by BuildHierarchy gets
    /// 0, while CollectBlock passes its caller's degree through unchanged.
    /// </summary>
    public int Depth;
    /// <summary>
    /// Loose elements that are not placed in a Contour: fragments of unmarked faces, arcs of
    /// dimension faces without fragments, and meshes that CollectFragmentEdges adds when their
    /// source is a WeightedEntity or FjsSource. WriteElementRecord writes exactly this list.
    /// </summary>
    internal List<Element2> Elements;
    internal List<ObjectInfo> Annotations;
    internal List<BlockGroup> Children;
    /// <summary>
    /// One Contour per mesh set; each holds the fragments' Element2 wrappers plus the deduplicated
    /// edge and vertex indexes that CollectFragmentEdges builds across that whole set.
    /// </summary>
    internal List<Contour> Contours;
    /// <summary>
    /// Curve groups; each CurveTarget here is built fresh from a source entity's arcs, not the
    /// source object itself, with control points filled in by CollectArcVectors.
    /// </summary>
    internal List<CurveTarget> Profiles;
    internal List<Contour> Boundaries;
    /// <summary>
    /// Set whenever an Extrusion is processed for this group, even one whose base face is null or
    /// yields no fragments.
    /// </summary>
    internal bool IsExtruded;
    internal TokenReader Header;
    /// <summary>
    /// Defaults of meters and radians come from the constructor; InitializeBlock replaces both with
    /// the units the caller passes in.
    /// </summary>
    internal linearUnitsType LinearUnits;
    internal angularUnitsType AngularUnits;
    /// <summary>
    /// Backs NextId; it belongs to each instance, so the numeric suffixes MakeLabelUnique appends
    /// to a non-blank label restart at 1 for every group.
    /// </summary>
    private int idCounter;
    /// <summary>
    /// Set only in BuildHierarchy's BlockItem branch, from the last entry of the supplied ArcEntity
    /// list whose eci is non-null.
    /// </summary>
    internal MeshStepData Metadata;
    private bool isFlagged;
    private string blockLabel;
    private string blockDescription;
    /// <summary>
    /// Only the five lists created here start empty; the other reference fields keep their default
    /// null. The -1.0 components mark a group with no direction copied from a source entity, and
    /// later code overwrites them only for a source that has hasVector set.
    /// </summary>
    public BlockGroup() {
        this.Elements = new List<Element2>();
        this.Annotations = new List<ObjectInfo>();
        this.Children = new List<BlockGroup>();
        this.Contours = new List<Contour>();
        this.Profiles = new List<CurveTarget>();
        this.vector = new double[3];
        this.vector[0] = -1.0;
        this.vector[1] = -1.0;
        this.vector[2] = -1.0;
        this.SetIsFlagged(false);
        this.LinearUnits = linearUnitsType.Meters;
        this.AngularUnits = angularUnitsType.Radians;
    }
    /// <summary>
    /// These accessors return the live lists rather than copies, so a caller that adds to the
    /// returned list changes this group directly.
    /// </summary>
    public List<Element2> GetElements() {
        return this.Elements;
    }
    public bool GetIsFlagged() {
        return this.isFlagged;
    }
    public void SetIsFlagged(bool value) {
        this.isFlagged = value;
    }
    public List<ObjectInfo> GetAnnotations() {
        return this.Annotations;
    }
    public List<BlockGroup> GetChildren() {
        return this.Children;
    }
    public List<Contour> GetContours() {
        return this.Contours;
    }
    public List<CurveTarget> GetProfiles() {
        return this.Profiles;
    }
    /// <summary>
    /// The label can differ from the partName passed to the build methods, since
    /// RegisterUniqueLabel appends suffixes until the label is unused.
    /// </summary>
    public string GetLabel() {
        return this.blockLabel;
    }
    public void SetLabel(string value) {
        this.blockLabel = value;
    }
    public string GetDescription() {
        return this.blockDescription;
    }
    public void SetDescription(string value) {
        this.blockDescription = value;
    }
    /// <summary>
    /// Creates one depth-0 group per entity that yields geometry and appends it to
    /// resultingDeepNames. The first pass handles BlockItem, CurveTarget, Extrusion and
    /// DimensionItem entities; the second turns each Face2 not marked by the first into its own
    /// group of loose elements. The passes must run in this order, because the second depends on
    /// the cna flags the first sets. The two name tables are shared by every group, so labels are
    /// unique across the whole result.
    /// </summary>
    internal static void BuildHierarchy(Hashtable translatedEntities, List<BlockGroup> resultingDeepNames, linearUnitsType linearUnitsType, angularUnitsType angularUnitsType, Dictionary<string, int> foundPartNameCounts, Hashtable partNamesNodesReferences, List<ArcEntity> alterStatusFromPartEntities) {
        // Keys are cast to int, so the table must be keyed by int ids; a value that is not an
        // ItemBase becomes null and matches no branch.
        foreach (int key in translatedEntities.Keys) {
            ItemBase entity = translatedEntities[key] as ItemBase;
            if (entity is BlockItem) {
                BlockItem blockItem = entity as BlockItem;
                Face2 face = blockItem.dwx;
                if (face != null) {
                    ((Face2)translatedEntities[blockItem.dwx.id]).cna = true;
                    Fragment[] fragments;
                    // cnf is overloaded on its out type: here it returns the face's mesh
                    // fragments, and in the CurveTarget branch the same call shape returns arcs.
                    face.cnf(out fragments);
                    if (fragments.Length != 0) {
                        BlockGroup layer = new BlockGroup();
                        // The group is initialized before geometry is added; its label starts from
                        // the entity's prefix, is made unique, and depth is 0.
                        BlockGroup.InitializeBlock(layer, 0, blockItem.prefix, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, blockItem.id);
                        resultingDeepNames.Add(layer);
                        // All fragments of the face share one Contour, so CollectFragmentEdges
                        // deduplicates edges and vertices across the whole face rather than per
                        // fragment.
                        Contour meshGroup = new Contour();
                        foreach (Fragment fragment in fragments) {
                            Element2 element = new Element2(fragment);
                            meshGroup.azd.Add(element);
                            BlockGroup.CollectFragmentEdges(fragment, element, meshGroup, layer);
                        }
                        layer.Contours.Add(meshGroup);
                        // Every matching entry overwrites Metadata, so the last ArcEntity with a
                        // non-null eci wins, and every BlockItem group in this call receives that
                        // same value.
                        foreach (ArcEntity arcEntity in alterStatusFromPartEntities) {
                            if (arcEntity.eci != null) {
                                layer.Metadata = arcEntity.eci;
                            }
                        }
                        // Without hasVector the group keeps the -1.0 components set by the
                        // constructor.
                        if (blockItem.hasVector) {
                            layer.vector[0] = blockItem.vector[0];
                            layer.vector[1] = blockItem.vector[1];
                            layer.vector[2] = blockItem.vector[2];
                            layer.vectorLabel = blockItem.vectorLabel;
                        }
                        // The handle's label becomes the description; the unique label set by
                        // InitializeBlock is not affected.
                        if (blockItem.handle != null) {
                            layer.SetDescription(blockItem.handle.label);
                        }
                    }
                }
            } else if (entity is CurveTarget) {
                CurveTarget curveTarget = entity as CurveTarget;
                Face2 face = curveTarget.dnd;
                if (face != null) {
                    Arc3[] arcs;
                    face.cnf(out arcs);
                    if (arcs.Length != 0) {
                        BlockGroup layer = new BlockGroup();
                        BlockGroup.InitializeBlock(layer, 0, curveTarget.prefix, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, curveTarget.id);
                        resultingDeepNames.Add(layer);
                        // A new CurveTarget collects Element2 wrappers of the face's arcs, and
                        // CollectArcVectors adds each arc's spline control points to its wrapper.
                        CurveTarget profile = new CurveTarget();
                        foreach (Arc3 arc in arcs) {
                            Element2 element = new Element2(arc);
                            profile.dne.Add(element);
                            BlockGroup.CollectArcVectors(arc, element, profile);
                        }
                        layer.Profiles.Add(profile);
                        if (curveTarget.hasVector) {
                            layer.vector[0] = curveTarget.vector[0];
                            layer.vector[1] = curveTarget.vector[1];
                            layer.vector[2] = curveTarget.vector[2];
                            layer.vectorLabel = curveTarget.vectorLabel;
                        }
                        if (curveTarget.handle != null) {
                            layer.SetDescription(curveTarget.handle.label);
                        }
                    }
                }
            } else if (entity is Extrusion) {
                Extrusion extrusion = entity as Extrusion;
                // Unlike the other branches, an Extrusion always gets a group, even without a base
                // face or textures; such a group holds one empty Contour.
                BlockGroup layer = new BlockGroup();
                BlockGroup.InitializeBlock(layer, 0, extrusion.prefix, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, extrusion.id);
                resultingDeepNames.Add(layer);
                Face2 baseGeometry = extrusion.cqx;
                layer.IsExtruded = true;
                List<ReferenceEntry> textures = extrusion.cqz;
                Contour meshGroup = new Contour();
                if (baseGeometry != null) {
                    Fragment[] meshes;
                    baseGeometry.cnf(out meshes);
                    if (meshes.Length != 0) {
                        foreach (Fragment meshModel in meshes) {
                            Element2 mesh = new Element2(meshModel);
                            meshGroup.azd.Add(mesh);
                            // CollectFragmentEdges fills mesh.eph, so it must run before the loop
                            // below reads eph; swapping them would leave azp without this mesh's
                            // edges.
                            BlockGroup.CollectFragmentEdges(meshModel, mesh, meshGroup, layer);
                            // Besides the shared edge index, the Contour's azp set receives each
                            // mesh, every edge in its eph and both end objects fqo and fqp of each
                            // edge.
                            meshGroup.azp.bcp().Add(mesh);
                            foreach (Carrier carrier in mesh.eph) {
                                meshGroup.azp.bco().Add(carrier);
                                meshGroup.azp.bcn().Add(carrier.fqo());
                                meshGroup.azp.bcn().Add(carrier.fqp());
                            }
                        }
                        // Direction and description are copied only when the base face yields
                        // fragments.
                        if (extrusion.hasVector) {
                            layer.vector[0] = extrusion.vector[0];
                            layer.vector[1] = extrusion.vector[1];
                            layer.vector[2] = extrusion.vector[2];
                            layer.vectorLabel = extrusion.vectorLabel;
                        }
                        if (extrusion.handle != null) {
                            layer.SetDescription(extrusion.handle.label);
                        }
                    }
                }
                // Each reference face's fragments also go into the same Contour, so their edges
                // are deduplicated against the base mesh, while a separate EdgeSet per reference
                // face is kept in azq.
                if (textures.Count > 0) {
                    foreach (ReferenceEntry texture in textures) {
                        Face2 referenceFace = texture.Reference;
                        if (referenceFace != null) {
                            EdgeSet tempMesh = new EdgeSet();
                            Fragment[] tempFragments;
                            referenceFace.cnf(out tempFragments);
                            if (tempFragments.Length != 0) {
                                foreach (Fragment tempFragment in tempFragments) {
                                    Element2 element = new Element2(tempFragment);
                                    meshGroup.azd.Add(element);
                                    BlockGroup.CollectFragmentEdges(tempFragment, element, meshGroup, layer);
                                    tempMesh.bcp().Add(element);
                                    foreach (Carrier carrier in element.eph) {
                                        tempMesh.bco().Add(carrier);
                                        tempMesh.bcn().Add(carrier.fqo());
                                        tempMesh.bcn().Add(carrier.fqp());
                                    }
                                }
                                meshGroup.azq.Add(tempMesh);
                            }
                        }
                    }
                }
                // The Contour is added even when neither the base face nor any reference produced
                // fragments.
                layer.Contours.Add(meshGroup);
            } else if (entity is DimensionItem) {
                DimensionItem node = entity as DimensionItem;
                if (node != null) {
                    List<ChildGroup> groups = node.cvf;
                    // A group is made whenever the dimension has any ChildGroup, even if none of
                    // its faces yields geometry.
                    if (groups.Count > 0) {
                        BlockGroup layer = new BlockGroup();
                        BlockGroup.InitializeBlock(layer, 0, node.prefix, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, node.id);
                        resultingDeepNames.Add(layer);
                        foreach (ChildGroup group in groups) {
                            if (group != null) {
                                List<Face2> faces = group.children;
                                if (faces != null && faces.Count > 0) {
                                    foreach (Face2 face in faces) {
                                        if (face != null) {
                                            Fragment[] fragments;
                                            // Both overloads of cnf are called; the arcs are used
                                            // only when the face has no fragments, and they become
                                            // loose elements without control-point expansion,
                                            // unlike the CurveTarget branch.
                                            face.cnf(out fragments);
                                            Arc3[] arcs;
                                            face.cnf(out arcs);
                                            if (fragments.Length != 0) {
                                                // One Contour per face here, not one per dimension,
                                                // so edges are deduplicated only within a face.
                                                Contour meshGroup = new Contour();
                                                foreach (Fragment fragment in fragments) {
                                                    Element2 element = new Element2(fragment);
                                                    meshGroup.azd.Add(element);
                                                    BlockGroup.CollectFragmentEdges(fragment, element, meshGroup, layer);
                                                }
                                                layer.Contours.Add(meshGroup);
                                            } else if (fragments.Length == 0) {
                                                foreach (Arc3 arc in arcs) {
                                                    Element2 element = new Element2(arc);
                                                    layer.Elements.Add(element);
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }
        // Second pass: each face the first pass did not mark gets its own group labeled with its
        // id as text, for example id 42 gives label 42 unless that is taken. Its fragments become
        // loose elements with no edge expansion.
        foreach (int key in translatedEntities.Keys) {
            ItemBase entity = translatedEntities[key] as ItemBase;
            if (entity is Face2) {
                Face2 face = (Face2)entity;
                if (!face.cna) {
                    Fragment[] fragments;
                    face.cnf(out fragments);
                    if (fragments.Length != 0) {
                        BlockGroup layer = new BlockGroup();
                        BlockGroup.InitializeBlock(layer, 0, face.id.ToString(), linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, face.id);
                        resultingDeepNames.Add(layer);
                        foreach (Fragment fragment in fragments) {
                            Element2 element = new Element2(fragment);
                            layer.Elements.Add(element);
                        }
                    }
                }
            }
        }
    }
    /// <summary>
    /// Builds groups for the single entity stored under currentKeyFromTranslatedEntities, labeling
    /// them from partName at depth degree, and adds them to resultingDeepNames. RangeSpecifier,
    /// ArcEntity, DimensionItem and GroupNode entities are handled; any other type adds nothing.
    /// The name tables are shared with the caller, so labels stay unique across calls.
    /// </summary>
    internal static void CollectBlock(Hashtable translatedEntities, ref List<BlockGroup> resultingDeepNames, ref List<ItemBase> resultingEntities, ref List<PairResolver> pairResolvers, int currentKeyFromTranslatedEntities, int degree, string partName, linearUnitsType linearUnitsType, angularUnitsType angularUnitsType, ref Dictionary<string, int> foundPartNameCounts, ref Hashtable partNamesNodesReferences) {
        ItemBase partEntity = translatedEntities[currentKeyFromTranslatedEntities] as ItemBase;
        // Local to this call and keyed by degree, which is constant within the call, so it only
        // lets later branches of the same call reuse the first group stored; nothing carries over
        // between calls.
        Hashtable tempPartNamesNodesReferences = new Hashtable();
        if (partEntity is RangeSpecifier) {
            RangeSpecifier range = partEntity as RangeSpecifier;
            if (range != null) {
                // A RangeSpecifier is handled in one of three ways, in order: its target node,
                // else its matched items, else the pair resolvers whose Primary has the same id.
                BlockItem targetNode = range.targetNode;
                List<ChildGroup> matchedItems = range.matchedItems;
                if (targetNode != null) {
                    BlockGroup singleBuildinga = new BlockGroup();
                    Face2 face = targetNode.dwx;
                    Contour meshGroup = new Contour();
                    if (face != null) {
                        Fragment[] meshes;
                        face.cnf(out meshes);
                        // If the target node's face yields fragments the group is filled,
                        // registered and the method returns; with no face or no fragments nothing
                        // is added and the method ends, because the placeholder below is reachable
                        // only when there is no target node.
                        if (meshes.Length != 0) {
                            foreach (Fragment meshModel in meshes) {
                                Element2 mesh = new Element2(meshModel);
                                meshGroup.azd.Add(mesh);
                                BlockGroup.CollectFragmentEdges(meshModel, mesh, meshGroup, singleBuildinga);
                            }
                            if (targetNode.hasVector) {
                                singleBuildinga.vector[0] = targetNode.vector[0];
                                singleBuildinga.vector[1] = targetNode.vector[1];
                                singleBuildinga.vector[2] = targetNode.vector[2];
                                singleBuildinga.vectorLabel = targetNode.vectorLabel;
                            }
                            if (targetNode.handle != null) {
                                singleBuildinga.SetDescription(targetNode.handle.label);
                            }
                            singleBuildinga.Contours.Add(meshGroup);
                            resultingDeepNames.Add(singleBuildinga);
                            // Initialization here comes after the group is filled and listed; the
                            // label it sets is not read while the geometry is collected.
                            BlockGroup.InitializeBlock(singleBuildinga, degree, partName, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, range.id);
                            return;
                        }
                    }
                } else {
                    // All faces of all matched items share one Contour, and the group is created
                    // even if none of those faces yields fragments.
                    if (matchedItems.Count != 0) {
                        BlockGroup singleBuildingb = new BlockGroup();
                        resultingDeepNames.Add(singleBuildingb);
                        BlockGroup.InitializeBlock(singleBuildingb, degree, partName, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, range.id);
                        Contour meshGroup = new Contour();
                        foreach (ChildGroup item in matchedItems) {
                            List<Face2> faces = item.children;
                            if (faces != null && faces.Count > 0) {
                                foreach (Face2 face in faces) {
                                    if (face != null) {
                                        Fragment[] meshes;
                                        face.cnf(out meshes);
                                        if (meshes.Length != 0) {
                                            foreach (Fragment meshModel in meshes) {
                                                Element2 mesh = new Element2(meshModel);
                                                meshGroup.azd.Add(mesh);
                                                BlockGroup.CollectFragmentEdges(meshModel, mesh, meshGroup, singleBuildingb);
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        singleBuildingb.Contours.Add(meshGroup);
                        return;
                    }
                    // Stays true unless some matching resolver produces geometry; a Label resolver
                    // only renames a surface and leaves it true.
                    bool unresolved = true;
                    foreach (PairResolver resolver in pairResolvers) {
                        if (resolver != null) {
                            RangeSpecifier primary = resolver.Primary;
                            // Resolvers are matched by the Primary's id rather than by reference;
                            // within one resolver, Source is used first, then Secondary, then
                            // Dimension, then Label.
                            if (primary != null && primary.id == range.id) {
                                ArcEntity source = resolver.Source;
                                ChildGroup secondary = resolver.Secondary;
                                DimensionItem dimension = resolver.Dimension;
                                LabelItem label = resolver.Label;
                                if (source != null) {
                                    // Reset for each matching resolver, so after the loop it lists
                                    // only the BlockItems with fragments from the last matching
                                    // resolver that has a Source.
                                    source.ecc = new List<ItemBase>();
                                    BlockGroup singleBuildingc = new BlockGroup();
                                    // A later matching resolver in this call reuses the group
                                    // stored under degree instead of registering another group
                                    // with a new label.
                                    if (tempPartNamesNodesReferences.Contains(degree)) {
                                        singleBuildingc = (BlockGroup)tempPartNamesNodesReferences[degree];
                                    } else {
                                        resultingDeepNames.Add(singleBuildingc);
                                        tempPartNamesNodesReferences.Add(degree, singleBuildingc);
                                        BlockGroup.InitializeBlock(singleBuildingc, degree, partName, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, range.id);
                                    }
                                    List<BlockItem> blockItems = source.ecj;
                                    List<Extrusion> extrusions = source.ecl;
                                    if (blockItems.Count > 0) {
                                        foreach (BlockItem blockItem in blockItems) {
                                            if (blockItem != null) {
                                                Face2 face = blockItem.dwx;
                                                // A Contour is added for every non-null BlockItem,
                                                // left empty when its face is null or yields no
                                                // fragments.
                                                Contour meshGroup = new Contour();
                                                if (face != null) {
                                                    Fragment[] meshes;
                                                    face.cnf(out meshes);
                                                    if (meshes.Length != 0) {
                                                        foreach (Fragment meshModel in meshes) {
                                                            Element2 mesh = new Element2(meshModel);
                                                            meshGroup.azd.Add(mesh);
                                                            BlockGroup.CollectFragmentEdges(meshModel, mesh, meshGroup, singleBuildingc);
                                                        }
                                                        if (blockItem.hasVector) {
                                                            singleBuildingc.vector[0] = blockItem.vector[0];
                                                            singleBuildingc.vector[1] = blockItem.vector[1];
                                                            singleBuildingc.vector[2] = blockItem.vector[2];
                                                            singleBuildingc.vectorLabel = blockItem.vectorLabel;
                                                        }
                                                        if (blockItem.handle != null) {
                                                            singleBuildingc.SetDescription(blockItem.handle.label);
                                                        }
                                                        unresolved = false;
                                                        source.ecc.Add(blockItem);
                                                    }
                                                }
                                                singleBuildingc.Contours.Add(meshGroup);
                                            }
                                        }
                                    }
                                    if (extrusions.Count > 0) {
                                        foreach (Extrusion extrusion in extrusions) {
                                            Face2 baseGeometry = extrusion.cqx;
                                            // IsExtruded is set before the base face is checked,
                                            // so it is true even when that face gives nothing.
                                            singleBuildingc.IsExtruded = true;
                                            // Only the single reference cqy is meshed here, and
                                            // only when the list cqz is non-empty; the entries of
                                            // cqz themselves are not read in this branch.
                                            ReferenceEntry firstTexture = extrusion.cqy;
                                            List<ReferenceEntry> textures = extrusion.cqz;
                                            Contour meshGroup = new Contour();
                                            if (baseGeometry != null) {
                                                Fragment[] meshes;
                                                baseGeometry.cnf(out meshes);
                                                if (meshes.Length != 0) {
                                                    foreach (Fragment meshModel in meshes) {
                                                        Element2 mesh = new Element2(meshModel);
                                                        meshGroup.azd.Add(mesh);
                                                        BlockGroup.CollectFragmentEdges(meshModel, mesh, meshGroup, singleBuildingc);
                                                        meshGroup.azp.bcp().Add(mesh);
                                                        foreach (Carrier carrier in mesh.eph) {
                                                            meshGroup.azp.bco().Add(carrier);
                                                            meshGroup.azp.bcn().Add(carrier.fqo());
                                                            meshGroup.azp.bcn().Add(carrier.fqp());
                                                        }
                                                    }
                                                    if (extrusion.hasVector) {
                                                        singleBuildingc.vector[0] = extrusion.vector[0];
                                                        singleBuildingc.vector[1] = extrusion.vector[1];
                                                        singleBuildingc.vector[2] = extrusion.vector[2];
                                                        singleBuildingc.vectorLabel = extrusion.vectorLabel;
                                                    }
                                                    if (extrusion.handle != null) {
                                                        singleBuildingc.SetDescription(extrusion.handle.label);
                                                    }
                                                    unresolved = false;
                                                }
                                            }
                                            if (textures.Count > 0) {
                                                Face2 referenceFace = firstTexture.Reference;
                                                if (referenceFace != null) {
                                                    EdgeSet tempMesh = new EdgeSet();
                                                    Fragment[] tempFragments;
                                                    referenceFace.cnf(out tempFragments);
                                                    if (tempFragments.Length != 0) {
                                                        foreach (Fragment tempFragment in tempFragments) {
                                                            Element2 element = new Element2(tempFragment);
                                                            tempMesh.bcp().Add(element);
                                                            meshGroup.azd.Add(element);
                                                            BlockGroup.CollectFragmentEdges(tempFragment, element, meshGroup, singleBuildingc);
                                                            foreach (Carrier carrier in element.eph) {
                                                                tempMesh.bco().Add(carrier);
                                                                tempMesh.bcn().Add(carrier.fqo());
                                                                tempMesh.bcn().Add(carrier.fqp());
                                                            }
                                                        }
                                                        meshGroup.azq.Add(tempMesh);
                                                    }
                                                }
                                            }
                                            singleBuildingc.Contours.Add(meshGroup);
                                        }
                                    }
                                } else if (secondary != null) {
                                    // This group is not stored under degree, so a later Source or
                                    // Dimension resolver makes a separate group; it is registered
                                    // only when the secondary has at least one face.
                                    BlockGroup singleBuildingd = new BlockGroup();
                                    List<Face2> faces = secondary.children;
                                    Contour meshGroup = new Contour();
                                    if (faces != null && faces.Count > 0) {
                                        foreach (Face2 face in faces) {
                                            if (face != null) {
                                                Fragment[] meshes;
                                                face.cnf(out meshes);
                                                if (meshes.Length != 0) {
                                                    foreach (Fragment meshModel in meshes) {
                                                        Element2 mesh = new Element2(meshModel);
                                                        meshGroup.azd.Add(mesh);
                                                        BlockGroup.CollectFragmentEdges(meshModel, mesh, meshGroup, singleBuildingd);
                                                    }
                                                    unresolved = false;
                                                }
                                            }
                                        }
                                        singleBuildingd.Contours.Add(meshGroup);
                                        resultingDeepNames.Add(singleBuildingd);
                                        BlockGroup.InitializeBlock(singleBuildingd, degree, partName, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, range.id);
                                    }
                                } else if (dimension != null) {
                                    BlockGroup singleBuildinge = new BlockGroup();
                                    if (tempPartNamesNodesReferences.Contains(degree)) {
                                        singleBuildinge = (BlockGroup)tempPartNamesNodesReferences[degree];
                                    } else {
                                        resultingDeepNames.Add(singleBuildinge);
                                        tempPartNamesNodesReferences.Add(degree, singleBuildinge);
                                        BlockGroup.InitializeBlock(singleBuildinge, degree, partName, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, range.id);
                                    }
                                    List<ChildGroup> groups = dimension.cvf;
                                    if (groups.Count > 0) {
                                        foreach (ChildGroup group in groups) {
                                            if (group != null) {
                                                List<Face2> faces = group.children;
                                                if (faces != null && faces.Count > 0) {
                                                    foreach (Face2 face in faces) {
                                                        if (face != null) {
                                                            Fragment[] meshes;
                                                            face.cnf(out meshes);
                                                            Arc3[] arcs;
                                                            face.cnf(out arcs);
                                                            // Faces with fragments become Contours; faces
                                                            // without fragments become a profile of their arcs,
                                                            // and unresolved is cleared in that case even when
                                                            // the arc list is empty.
                                                            if (meshes.Length != 0) {
                                                                Contour meshGroup = new Contour();
                                                                foreach (Fragment meshModel in meshes) {
                                                                    Element2 mesh = new Element2(meshModel);
                                                                    meshGroup.azd.Add(mesh);
                                                                    BlockGroup.CollectFragmentEdges(meshModel, mesh, meshGroup, singleBuildinge);
                                                                }
                                                                unresolved = false;
                                                                singleBuildinge.Contours.Add(meshGroup);
                                                            } else if (meshes.Length == 0) {
                                                                CurveTarget profile = new CurveTarget();
                                                                foreach (Arc3 arc in arcs) {
                                                                    Element2 curve2 = new Element2(arc);
                                                                    profile.dne.Add(curve2);
                                                                    BlockGroup.CollectArcVectors(arc, curve2, profile);
                                                                }
                                                                singleBuildinge.Profiles.Add(profile);
                                                                unresolved = false;
                                                            }
                                                        }
                                                    }
                                                }
                                            }
                                            // Copied after each ChildGroup's faces, so the last
                                            // group that has a vector sets this group's direction.
                                            if (group != null && group.vector != null) {
                                                singleBuildinge.vector[0] = group.vector[0];
                                                singleBuildinge.vector[1] = group.vector[1];
                                                singleBuildinge.vector[2] = group.vector[2];
                                                singleBuildinge.vectorLabel = group.vectorLabel;
                                            }
                                        }
                                    }
                                } else if (label != null) {
                                    // Only renames the surface to partName; no group is created
                                    // and unresolved keeps its value.
                                    CompositeSurfaceEntity surface = label.czw;
                                    if (surface != null) {
                                        surface.Label = partName;
                                    }
                                }
                            }
                        }
                    }
                    // The placeholder gets the -1.0 direction in a new array plus fixed strings
                    // for vectorLabel and description, so a range without geometry still appears
                    // in the result.
                    if (unresolved) {
                        BlockGroup singleBuildingf = new BlockGroup();
                        BlockGroup.InitializeBlock(singleBuildingf, degree, partName, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, range.id);
                        resultingDeepNames.Add(singleBuildingf);
                        singleBuildingf.vector = new double[3];
                        singleBuildingf.vector[0] = -1.0;
                        singleBuildingf.vector[1] = -1.0;
                        singleBuildingf.vector[2] = -1.0;
                        singleBuildingf.vectorLabel = StringTable.erk(-510228781);
                        singleBuildingf.SetDescription(StringTable.erk(-510228937));
                        return;
                    }
                }
            }
        } else if (partEntity is ArcEntity) {
            ArcEntity node = partEntity as ArcEntity;
            if (node != null) {
                // This group starts unregistered; whichever of the block, handle or extrusion
                // branches runs first registers it under degree, so those three share one group.
                BlockGroup singleBuildinga = new BlockGroup();
                List<BlockItem> blockItems = node.ecj;
                List<HandleItem> handles = node.ecm;
                List<Extrusion> extrusions = node.ecl;
                List<CurveTarget> otherCurves = node.eck;
                if (blockItems.Count > 0) {
                    if (tempPartNamesNodesReferences.Contains(degree)) {
                        singleBuildinga = (BlockGroup)tempPartNamesNodesReferences[degree];
                    } else {
                        resultingDeepNames.Add(singleBuildinga);
                        tempPartNamesNodesReferences.Add(degree, singleBuildinga);
                        BlockGroup.InitializeBlock(singleBuildinga, degree, partName, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, node.id);
                    }
                    foreach (BlockItem blockItem in blockItems) {
                        Contour meshGroup = new Contour();
                        if (blockItem != null) {
                            Face2 face = blockItem.dwx;
                            if (face != null) {
                                Fragment[] meshes;
                                face.cnf(out meshes);
                                if (meshes.Length != 0) {
                                    foreach (Fragment meshModel in meshes) {
                                        Element2 mesh = new Element2(meshModel);
                                        meshGroup.azd.Add(mesh);
                                        BlockGroup.CollectFragmentEdges(meshModel, mesh, meshGroup, singleBuildinga);
                                    }
                                    // Here the direction goes on each Contour rather than on the
                                    // group, while the group's description is overwritten by each
                                    // later BlockItem that has a handle.
                                    if (blockItem.hasVector) {
                                        meshGroup.vector = new double[3];
                                        meshGroup.vector[0] = blockItem.vector[0];
                                        meshGroup.vector[1] = blockItem.vector[1];
                                        meshGroup.vector[2] = blockItem.vector[2];
                                        meshGroup.vectorLabel = blockItem.vectorLabel;
                                    }
                                    if (blockItem.handle != null) {
                                        singleBuildinga.SetDescription(blockItem.handle.label);
                                    }
                                }
                            }
                        }
                        // Added for every list entry, including null ones, which leaves an empty
                        // Contour.
                        singleBuildinga.Contours.Add(meshGroup);
                    }
                }
                // Handles register the group only when no group exists yet for this depth within
                // this call.
                if (handles.Count > 0) {
                    if (!tempPartNamesNodesReferences.Contains(degree)) {
                        resultingDeepNames.Add(singleBuildinga);
                        tempPartNamesNodesReferences.Add(degree, singleBuildinga);
                        BlockGroup.InitializeBlock(singleBuildinga, degree, partName, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, node.id);
                    }
                }
                if (extrusions.Count > 0) {
                    foreach (Extrusion extrusion in extrusions) {
                        if (extrusion != null) {
                            Contour meshGroup = new Contour();
                            if (tempPartNamesNodesReferences.Contains(degree)) {
                                singleBuildinga = (BlockGroup)tempPartNamesNodesReferences[degree];
                            } else {
                                resultingDeepNames.Add(singleBuildinga);
                                tempPartNamesNodesReferences.Add(degree, singleBuildinga);
                                BlockGroup.InitializeBlock(singleBuildinga, degree, partName, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, node.id);
                            }
                            Face2 baseGeometry = extrusion.cqx;
                            // Each extrusion's Contour gets its base fragments and every reference
                            // in cqz, as in BuildHierarchy; the group's vector is overwritten by
                            // each extrusion whose base yields fragments and that has one.
                            singleBuildinga.IsExtruded = true;
                            List<ReferenceEntry> textures = extrusion.cqz;
                            if (baseGeometry != null) {
                                Fragment[] meshes;
                                baseGeometry.cnf(out meshes);
                                if (meshes.Length != 0) {
                                    foreach (Fragment meshModel in meshes) {
                                        Element2 mesh = new Element2(meshModel);
                                        meshGroup.azd.Add(mesh);
                                        BlockGroup.CollectFragmentEdges(meshModel, mesh, meshGroup, singleBuildinga);
                                        meshGroup.azp.bcp().Add(mesh);
                                        foreach (Carrier carrier in mesh.eph) {
                                            meshGroup.azp.bco().Add(carrier);
                                            meshGroup.azp.bcn().Add(carrier.fqo());
                                            meshGroup.azp.bcn().Add(carrier.fqp());
                                        }
                                    }
                                    if (extrusion.hasVector) {
                                        singleBuildinga.vector[0] = extrusion.vector[0];
                                        singleBuildinga.vector[1] = extrusion.vector[1];
                                        singleBuildinga.vector[2] = extrusion.vector[2];
                                        singleBuildinga.vectorLabel = extrusion.vectorLabel;
                                    }
                                    if (extrusion.handle != null) {
                                        singleBuildinga.SetDescription(extrusion.handle.label);
                                    }
                                }
                            }
                            if (textures.Count > 0) {
                                foreach (ReferenceEntry texture in textures) {
                                    Face2 referenceFace = texture.Reference;
                                    if (referenceFace != null) {
                                        EdgeSet tempMesh = new EdgeSet();
                                        Fragment[] tempFragments;
                                        referenceFace.cnf(out tempFragments);
                                        if (tempFragments.Length != 0) {
                                            foreach (Fragment tempFragment in tempFragments) {
                                                Element2 element = new Element2(tempFragment);
                                                meshGroup.azd.Add(element);
                                                BlockGroup.CollectFragmentEdges(tempFragment, element, meshGroup, singleBuildinga);
                                                tempMesh.bcp().Add(element);
                                                foreach (Carrier carrier in element.eph) {
                                                    tempMesh.bco().Add(carrier);
                                                    tempMesh.bcn().Add(carrier.fqo());
                                                    tempMesh.bcn().Add(carrier.fqp());
                                                }
                                            }
                                            meshGroup.azq.Add(tempMesh);
                                        }
                                    }
                                }
                            }
                            singleBuildinga.Contours.Add(meshGroup);
                        }
                    }
                }
                // The curves go to the first group in the whole result list whose label equals
                // partName exactly, which may come from an earlier call; a group whose label got a
                // suffix does not match, and a new group is made instead.
                if (otherCurves.Count > 0) {
                    BlockGroup syncLayer = null;
                    foreach (BlockGroup layer in resultingDeepNames) {
                        if (layer.GetLabel() == partName) {
                            syncLayer = layer;
                            break;
                        }
                    }
                    if (syncLayer != null) {
                        singleBuildinga = syncLayer;
                    } else {
                        // This replaces singleBuildinga, so when the search fails the curves do
                        // not join the mesh group built earlier in this call.
                        singleBuildinga = new BlockGroup();
                        resultingDeepNames.Add(singleBuildinga);
                        BlockGroup.InitializeBlock(singleBuildinga, degree, partName, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, node.id);
                    }
                    foreach (CurveTarget path in otherCurves) {
                        if (path != null) {
                            CurveTarget pathe = new CurveTarget();
                            Face2 cont = path.dnd;
                            if (cont != null) {
                                Arc3[] tempCurves;
                                cont.cnf(out tempCurves);
                                if (tempCurves.Length != 0) {
                                    foreach (Arc3 tempCurve in tempCurves) {
                                        Element2 curve2 = new Element2(tempCurve);
                                        pathe.dne.Add(curve2);
                                        BlockGroup.CollectArcVectors(tempCurve, curve2, pathe);
                                    }
                                    if (path.hasVector) {
                                        pathe.vector = new double[3];
                                        pathe.vector[0] = path.vector[0];
                                        pathe.vector[1] = path.vector[1];
                                        pathe.vector[2] = path.vector[2];
                                        pathe.vectorLabel = path.vectorLabel;
                                    }
                                    if (path.handle != null) {
                                        singleBuildinga.SetDescription(path.handle.label);
                                    }
                                    // Only paths whose face yields arcs are recorded in ecc, but a
                                    // profile, possibly empty, is added for every non-null path.
                                    node.ecc.Add(path);
                                }
                            }
                            singleBuildinga.Profiles.Add(pathe);
                        }
                    }
                }
            }
        } else if (partEntity is DimensionItem) {
            DimensionItem node = partEntity as DimensionItem;
            if (node != null) {
                // All faces of all groups share one Contour and arcs are not read, unlike the
                // Dimension resolver case; the group is registered after filling and only when at
                // least one ChildGroup exists.
                BlockGroup singleBuildingb = new BlockGroup();
                Contour meshGroup = new Contour();
                List<ChildGroup> groups = node.cvf;
                if (groups.Count > 0) {
                    foreach (ChildGroup group in groups) {
                        if (group != null) {
                            List<Face2> faces = group.children;
                            if (faces != null && faces.Count > 0) {
                                foreach (Face2 face in faces) {
                                    if (face != null) {
                                        Fragment[] meshes;
                                        face.cnf(out meshes);
                                        if (meshes.Length != 0) {
                                            foreach (Fragment meshModel in meshes) {
                                                Element2 mesh = new Element2(meshModel);
                                                meshGroup.azd.Add(mesh);
                                                BlockGroup.CollectFragmentEdges(meshModel, mesh, meshGroup, singleBuildingb);
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                    singleBuildingb.Contours.Add(meshGroup);
                    resultingDeepNames.Add(singleBuildingb);
                    BlockGroup.InitializeBlock(singleBuildingb, degree, partName, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, node.id);
                    return;
                }
            }
        } else if (partEntity is GroupNode) {
            GroupNode node = partEntity as GroupNode;
            if (node != null) {
                List<CurveTarget> regions = node.Regions;
                if (regions.Count > 0) {
                    // Each non-null region gives one profile, empty if its face is null or has no
                    // arcs; the last region with a vector sets the group's direction.
                    BlockGroup singleBuildingc = new BlockGroup();
                    resultingDeepNames.Add(singleBuildingc);
                    BlockGroup.InitializeBlock(singleBuildingc, degree, partName, linearUnitsType, angularUnitsType, foundPartNameCounts, partNamesNodesReferences, node.id);
                    foreach (CurveTarget region in regions) {
                        if (region != null) {
                            CurveTarget profile = new CurveTarget();
                            Face2 face = region.dnd;
                            if (face != null) {
                                Arc3[] tempCurves;
                                face.cnf(out tempCurves);
                                if (tempCurves.Length != 0) {
                                    foreach (Arc3 tempCurve in tempCurves) {
                                        Element2 curve2 = new Element2(tempCurve);
                                        profile.dne.Add(curve2);
                                        BlockGroup.CollectArcVectors(tempCurve, curve2, profile);
                                    }
                                    if (region.hasVector) {
                                        singleBuildingc.vector[0] = region.vector[0];
                                        singleBuildingc.vector[1] = region.vector[1];
                                        singleBuildingc.vector[2] = region.vector[2];
                                        singleBuildingc.vectorLabel = region.vectorLabel;
                                    }
                                    if (region.handle != null) {
                                        singleBuildingc.SetDescription(region.handle.label);
                                    }
                                }
                            }
                            singleBuildingc.Profiles.Add(profile);
                        }
                    }
                }
            }
        }
    }
    /// <summary>
    /// Sets the label, renames it until it is unused in partNamesNodesReferences and registers the
    /// group there, then records the final label with the entity id in foundPartNameCounts. It
    /// throws when that final label is already a key there, which needs the label to be in
    /// foundPartNameCounts but absent from partNamesNodesReferences. Depth and units are set only
    /// after these checks.
    /// </summary>
    private static void InitializeBlock(BlockGroup layer, int degree, string partName, linearUnitsType linearUnitsType, angularUnitsType angularUnitsType, Dictionary<string, int> foundPartNameCounts, Hashtable partNamesNodesReferences, int id) {
        layer.SetLabel(partName);
        layer.RegisterUniqueLabel(partNamesNodesReferences);
        if (!foundPartNameCounts.ContainsKey(layer.GetLabel())) {
            foundPartNameCounts.Add(layer.GetLabel(), id);
        } else {
            throw new Exception(StringTable.erk(-510228981));
        }
        layer.Depth = degree;
        layer.LinearUnits = linearUnitsType;
        layer.AngularUnits = angularUnitsType;
    }
    /// <summary>
    /// Increments before returning, so the first call on a group gives 1, the second 2.
    /// </summary>
    internal int NextId() {
        this.idCounter++;
        return this.idCounter;
    }
    /// <summary>
    /// Expands one fragment into edges. For each binding in fto whose bij is a ListItem, every
    /// resolved record becomes a Carrier added to the element's eph, with its id in epi and its two
    /// end ids in fqm. Edges new to the Contour are indexed by id in azg and azs, their end
    /// vertices by id in azh and azt.
    /// </summary>
    private static void CollectFragmentEdges(Fragment meshModel, Element2 mesh, Contour meshGroup, BlockGroup layer) {
        // epc is replaced on each call, while eph and epi are appended to.
        mesh.epc = new List<List<Carrier>>();
        for (int i = 0; i < meshModel.fto.Count; i++) {
            List<Carrier> tempList = new List<Carrier>();
            List<bool> tempBool = new List<bool>();
            ListItem listItem = (meshModel.fto[i] as Binding).bij as ListItem;
            if (listItem != null) {
                ReferenceRecord[] tempLines;
                listItem.GetResolved(out tempLines, ref tempBool);
                foreach (ReferenceRecord tempLine in tempLines) {
                    Carrier tempLinea = new Carrier(tempLine);
                    mesh.epi.Add(tempLinea.fqn());
                    mesh.eph.Add(tempLinea);
                    tempLinea.fqm.Add(tempLinea.fqo().fwt());
                    tempLinea.fqm.Add(tempLinea.fqp().fwt());
                    // Vertices are checked only for new edges. If two fragments share edge 7, the
                    // first adds 7 and its ends to the Contour's indexes and the second skips
                    // them, yet both elements list 7 in eph and epi.
                    if (BlockGroup.IsNewEdge(tempLinea.fqn(), meshGroup)) {
                        meshGroup.azs().Add(tempLinea.fqn(), tempLinea);
                        meshGroup.azg.Add(tempLinea.fqn());
                        if (BlockGroup.IsNewVertex(tempLinea.fqo().fwt(), meshGroup)) {
                            meshGroup.azh.Add(tempLinea.fqo().fwt());
                            meshGroup.azt().Add(tempLinea.fqo().fwt(), tempLinea.fqo());
                        }
                        if (BlockGroup.IsNewVertex(tempLinea.fqp().fwt(), meshGroup)) {
                            meshGroup.azh.Add(tempLinea.fqp().fwt());
                            meshGroup.azt().Add(tempLinea.fqp().fwt(), tempLinea.fqp());
                        }
                    }
                    tempList.Add(tempLinea);
                }
            } else if ((mesh.epb is WeightedEntity || mesh.epb is FjsSource) && !layer.Elements.Contains(mesh)) {
                layer.AddElement(mesh);
            }
            // Added for every binding, empty when no ListItem was resolved, so epc[i] lines up
            // with fto[i].
            mesh.epc.Add(tempList);
        }
    }
    /// <summary>
    /// For each binding in cyp whose bij is a Spline, stores its control points in that binding's
    /// list in epe and their ids in epj. Other bindings get an empty list, so epe[i] matches
    /// cyp[i].
    /// </summary>
    private static void CollectArcVectors(Arc3 highLevelCurve, Element2 lowLevelCurve, CurveTarget linearPathGroup) {
        lowLevelCurve.epe = new List<List<CoordinateVector>>();
        for (int index = 0; index < highLevelCurve.cyp.Count; index++) {
            Binding binding = highLevelCurve.cyp[index] as Binding;
            List<CoordinateVector> tempCVar = new List<CoordinateVector>();
            Spline spline = binding.bij as Spline;
            if (spline != null) {
                CoordinateVector[] tempControlPoints;
                spline.fki(out tempControlPoints);
                foreach (CoordinateVector tempControlPoint in tempControlPoints) {
                    tempCVar.Add(tempControlPoint);
                    lowLevelCurve.epj.Add(tempControlPoint.id);
                }
            }
            lowLevelCurve.epe.Add(tempCVar);
        }
    }
    /// <summary>
    /// True when the edge id is not yet in azg; the empty-list test returns the same answer the
    /// Contains test would.
    /// </summary>
    private static bool IsNewEdge(int curveStart, Contour meshGroup) {
        if (meshGroup.azg.Count == 0) {
            return true;
        }

        if (meshGroup.azg.Contains(curveStart)) {
            return false;
        }

        return true;
    }
    /// <summary>
    /// Same rule as IsNewEdge applied to the vertex ids in azh.
    /// </summary>
    private static bool IsNewVertex(int curveEnd, Contour meshGroup) {
        if (meshGroup.azh.Count == 0) {
            return true;
        }

        if (meshGroup.azh.Contains(curveEnd)) {
            return false;
        }

        return true;
    }
    /// <summary>
    /// Called only from CollectFragmentEdges, which checks for duplicates first.
    /// </summary>
    private void AddElement(Element2 element) {
        this.Elements.Add(element);
    }
    /// <summary>
    /// Writes this group's element-id record, then one record whose fields are partName and that
    /// record's id; the loop bound of 1 gives one of each. refIndex ends as the id of the
    /// referencing record, and only that id is appended to entitiesIds.
    /// </summary>
    internal void WriteNamedRecords(string partName, ref List<int> entitiesIds, ref int refIndex) {
        List<int> randomNumbers = new List<int>();
        StreamWriter writer = FileExporter.GetWriter();
        int counter = 0;
        int numberOfRandomNumbersToReturn = 1;
        for (counter = 0; counter < numberOfRandomNumbersToReturn; ++counter) {
            int next1 = 0;
            this.WriteElementRecord(ref next1);
            randomNumbers.Add(next1);
        }
        foreach (int randomNumber in randomNumbers) {
            string lineToWrite = string.Empty;
            // BeginRecord returns the new record's id and starts lineToWrite; the formatted fields
            // are appended before the whole line is written.
            int id = FileExporter.BeginRecord(StringTable.erk(-510228910), ref lineToWrite);
            string str2 = string.Format(StringTable.erk(-510224772), (object)partName, (object)randomNumber);
            lineToWrite += str2;
            writer.WriteLine(lineToWrite);
            refIndex = id;
            entitiesIds.Add(id);
        }
    }
    /// <summary>
    /// Like WriteNamedRecords but also writes an empty record and passes its id as a third field,
    /// so three lines come out: element record, empty record, then the record that refers to both.
    /// </summary>
    internal void WriteIndexedRecords(string partName, ref List<int> entitiesIds, ref int refIndex) {
        List<int> randomNumbers = new List<int>();
        List<int> randomSegmentColors = new List<int>();
        StreamWriter writer = FileExporter.GetWriter();
        int counter = 0;
        int numberOfRandomNumbersToReturn = 1;
        for (counter = 0; counter < numberOfRandomNumbersToReturn; ++counter) {
            int next1 = 0;
            this.WriteElementRecord(ref next1);
            randomNumbers.Add(next1);
        }
        for (counter = 0; counter < numberOfRandomNumbersToReturn; ++counter) {
            int next2 = 0;
            this.WriteEmptyRecord(ref next2);
            randomSegmentColors.Add(next2);
        }
        foreach (int randomNumber in randomNumbers) {
            string lineToWrite = string.Empty;
            int id = FileExporter.BeginRecord(StringTable.erk(-510230103), ref lineToWrite);
            // randomSegmentColors[0] is used on each pass; with the loop bound of 1 it holds the
            // only value.
            string str2 = string.Format(StringTable.erk(-510230144), (object)partName, (object)randomNumber, (object)randomSegmentColors[0]);
            lineToWrite += str2;
            writer.WriteLine(lineToWrite);
            refIndex = id;
            entitiesIds.Add(id);
        }
    }
    /// <summary>
    /// Writes one record whose single value is 0, closed by the TokenReader.bwa terminator, and
    /// returns its id through refIndex.
    /// </summary>
    private void WriteEmptyRecord(ref int refIndex) {
        List<int> list = new List<int>();
        string lineToWrite = string.Empty;
        refIndex = FileExporter.BeginRecord(StringTable.erk(-510230041), ref lineToWrite);
        int numberOfRandomNumbersToReturn1 = 1;
        for (int index = 0; index < numberOfRandomNumbersToReturn1; ++index)
            list.Add(0);
        string str = string.Format(StringTable.erk(-510230024), (object)list[0]);
        lineToWrite += str;
        lineToWrite += TokenReader.bwa;
        FileExporter.GetWriter().WriteLine(lineToWrite);
    }
    /// <summary>
    /// Each element writes its own record through epo, which reports its id; TokenReader.bwf then
    /// formats those ids into one list record, so element records precede the list that refers to
    /// them. With no elements the record is still written, with an empty list.
    /// </summary>
    private void WriteElementRecord(ref int refIndex) {
        List<int> elementIds = new List<int>();
        List<Element2> elements = this.GetElements();
        int elementId = 0;
        foreach (Element2 element in elements) {
            element.epo(ref elementId);
            elementIds.Add(elementId);
        }
        string lineToWrite = string.Empty;
        refIndex = FileExporter.BeginRecord(StringTable.erk(-510224821), ref lineToWrite);
        string idList = string.Empty;
        TokenReader.bwf(elementIds, ref idList);
        lineToWrite += idList;
        lineToWrite += TokenReader.bwa;
        FileExporter.GetWriter().WriteLine(lineToWrite);
    }
    /// <summary>
    /// Renames until the label is non-blank and absent from the table, then adds it with this group
    /// as value. Renames stack on the current label: if Wall and its first suffixed form are both
    /// taken, the label becomes the suffix-1 form, then that plus a separator and 2.
    /// </summary>
    private void RegisterUniqueLabel(Hashtable partNamesNodesReferences) {
        while (partNamesNodesReferences.Contains(this.GetLabel()) || this.GetLabel().Trim() == string.Empty) {
            this.MakeLabelUnique();
        }
        partNamesNodesReferences.Add(this.GetLabel(), this);
    }
    /// <summary>
    /// A non-blank label gets this group's next NextId value; a blank one gets
    /// DrawingImporter.InstanceCount after incrementing it, a counter not tied to this group. The
    /// two branches append different separator strings, and the integer suffix's digits always make
    /// the label non-blank.
    /// </summary>
    private void MakeLabelUnique() {
        int suffix;
        if (this.GetLabel().Trim() != string.Empty) {
            suffix = this.NextId();
            this.SetLabel(string.Concat((object)this.GetLabel(), (object)StringTable.erk(-510230063), (object)suffix));
            return;
        }
        suffix = DrawingImporter.InstanceCount = DrawingImporter.InstanceCount + 1;
        this.SetLabel(string.Concat((object)this.GetLabel(), (object)StringTable.erk(-510230055), (object)suffix));
    }
    /// <summary>
    /// Formats four values: two fixed strings interleaved with the flag and the label.
    /// </summary>
    public override string ToString() {
        return string.Format(StringTable.erk(-510230230), new object[4] {
            StringTable.erk(-510230269),
            (object)this.GetIsFlagged(),
            StringTable.erk(-510159701),
            (object)this.GetLabel()
        });
    }
}
