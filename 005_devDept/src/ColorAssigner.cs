/*
 * Links a target item to a position taken from the first of its source references. The constructor
 * reads the source and target ids from a CacheConfig. ResetResolved later looks them up in the
 * shared item table. If the target is one of the handled types, it fills the position from the
 * first source through impostaPunto and passes it, with a name, to the target's SetVector. A
 * source may carry an explicit 3D origin or only a named part, whose display name the string
 * overload of impostaPunto maps to a unit-cube corner.
 */
using System.Collections;
using System.Collections.Generic;

internal class ColorAssigner : ItemBase
{
    List<ItemReference> sources;
    ItemBase target;
    List<int> sourceIds;
    double[] position;
    ReferenceListEntity owner;
    /// <summary>
    /// Stays -1 only until the constructor replaces it with the value read from the config.
    /// </summary>
    int targetId = -1;

    /// <summary>
    /// X.esx with index 0 fills the source id list and X.esy(1, 0) supplies the target id; the
    /// position starts at -1 in every component.
    /// </summary>
    internal ColorAssigner(CacheConfig X, Hashtable HT)
        : base(X.esr, X.esq, string.Empty, HT)
    {
        sourceIds = new List<int>();
        X.esx(0, ref sourceIds);
        targetId = X.esy(1, 0);
        // The position is a field, so across ResetResolved calls it keeps whatever the last
        // successful lookup wrote.
        position = new double[3];
        position[0] = -1;
        position[1] = -1;
        position[2] = -1;
    }

    internal override void ResetResolved()
    {
        // A target id that is not found leaves any target from an earlier call in place, while the
        // source list is rebuilt from scratch every time.
        ItemBase valore = FindById(targetId, itemTable);
        if (valore != null)
        {
            target = valore;
        }

        sources = new List<ItemReference>();
        foreach (int j in sourceIds)
        {
            // An id that is not in the table, or whose item is not an ItemReference, is skipped.
            valore = FindById(j, itemTable);
            if (valore != null)
            {
                ItemReference ee = valore as ItemReference;
                if (ee != null) sources.Add(ee);
            }
        }
        if (target != null)
        {
            // Only the first matching branch of the if chain below runs, in the chain's order
            // rather than the order of these casts; a target of none of these types is left
            // untouched.
            BlockItem blockItem = target as BlockItem;
            Extrusion extrusion = target as Extrusion;
            CurveTarget curveTarget = target as CurveTarget;
            BjjSource bjjSource = target as BjjSource;
            BlockEntity blockEntity = target as BlockEntity;
            Fragment fragment = target as Fragment;
            BlockTarget blockTarget = target as BlockTarget;
            FdgSource fdgSource = target as FdgSource;
            PatternEntity patternEntity = target as PatternEntity;
            MeshTarget meshTarget = target as MeshTarget;
            ChildGroup childGroup = target as ChildGroup;
            BoundedCurve boundedCurve = target as BoundedCurve;
            CoordinateVector coordinateVector = target as CoordinateVector;
            ArcTarget arcTarget = target as ArcTarget;
            PlaneDefinition2 planeDefinition = target as PlaneDefinition2;
            MeshStepData meshStep = target as MeshStepData;
            Arc3 arc = target as Arc3;

            if (blockItem != null)
            {
                string Nome = string.Empty;
                // When impostaPunto returns false because there is no source, SetVector is not
                // called; every branch below follows this pattern.
                if (impostaPunto(ref position, ref Nome))
                {
                    blockItem.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (extrusion != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    extrusion.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (curveTarget != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    curveTarget.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (coordinateVector != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    // Unlike the other branches, this one also skips SetVector when any component
                    // is still -1, as happens when a named part matched no known corner or when no
                    // point was ever found.
                    if ((position[0] != -1) &&
                        (position[1] != -1) &&
                        (position[2] != -1))
                    {
                        coordinateVector.SetVector(position, Nome);
                        return;
                    }
                    else return;
                }
                else return;
            }
            else if (meshStep != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    meshStep.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (boundedCurve != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    boundedCurve.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (arcTarget != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    arcTarget.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (planeDefinition != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    planeDefinition.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (bjjSource != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    bjjSource.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (blockEntity != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    blockEntity.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (fragment != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    fragment.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (blockTarget != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    blockTarget.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (fdgSource != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    fdgSource.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (patternEntity != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    patternEntity.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (meshTarget != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    meshTarget.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (arc != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    arc.SetVector(position, Nome);
                    return;
                }
                else return;
            }
            else if (childGroup != null)
            {
                string Nome = string.Empty;
                if (impostaPunto(ref position, ref Nome))
                {
                    childGroup.SetVector(position, Nome);
                    return;
                }
                else return;
            }
        }
    }

    /// <summary>
    /// Uses only sources[0]; an empty source list returns false. Returns true even when no point
    /// was found, and then the position and name are left unchanged.
    /// </summary>
    private bool impostaPunto(ref double[] Posizione, ref string Argomento)
    {
        if (sources.Count == 0) return false;
        ItemReference entity = sources[0];
        // The source's own ResetResolved runs first, before any of its links below are read.
        entity.ResetResolved();
        OriginEntity punto3D = null;
        NamedEntry puntoPart = null;
        // Links are tried in a fixed priority: cpn, then cpo, then cpp; within cpn, axu wins over
        // axv. Only cpn and cpo can supply a named part, while cpp gives at most a 3D point.
        if (entity.cpn != null)
        {
            if (entity.cpn.bvf.fkj.axu != null)
            {
                // For axu the point and part sit one level deeper, under emr; axv holds them
                // directly.
                punto3D = entity.cpn.bvf.fkj.axu.emr.fgn;
                puntoPart = entity.cpn.bvf.fkj.axu.emr.fgo;
            }
            else if (entity.cpn.bvf.fkj.axv != null)
            {
                punto3D = entity.cpn.bvf.fkj.axv.fgn;
                puntoPart = entity.cpn.bvf.fkj.axv.fgo;
            }
        }
        else if (entity.cpo != null)
        {
            punto3D = entity.cpo.ffu;
            puntoPart = entity.cpo.ffv;
        }
        else if (entity.cpp != null)
        {
            punto3D = entity.cpp.eqf;
        }
        // An explicit 3D point takes precedence over a named part; its origin coordinates and
        // prefix become the position and name.
        if (punto3D != null)
        {
            Posizione[0] = punto3D.originX;
            Posizione[1] = punto3D.originY;
            Posizione[2] = punto3D.originZ;
            Argomento = punto3D.prefix;
        }
        else if (puntoPart != null)
        {
            // A part name with no corner match sets all components to -1, and the name is replaced
            // with the display name either way.
            if (!impostaPunto(ref Posizione, puntoPart.DisplayName))
            {
                Posizione[0] = -1;
                Posizione[1] = -1;
                Posizione[2] = -1;
            }
            Argomento = puntoPart.DisplayName;
        }
        return true;
    }

    /// <summary>
    /// Maps eight fixed names from StringTable to the corners of the unit cube, from (0,0,0) to
    /// (1,1,1), writing the corner into the array and returning true; any other name leaves the
    /// array as is and returns false. For example, the second name gives (1,0,0).
    /// </summary>
    private bool impostaPunto(ref double[] Posizione, string Argomento)
    {
        if (Argomento == StringTable.erk(-510227730))
        {
            Posizione[0] = 0;
            Posizione[1] = 0;
            Posizione[2] = 0;
            return true;
        }
        if (Argomento == StringTable.erk(-510227726))
        {
            Posizione[0] = 1;
            Posizione[1] = 0;
            Posizione[2] = 0;
            return true;
        }
        if (Argomento == StringTable.erk(-510227720))
        {
            Posizione[0] = 0;
            Posizione[1] = 1;
            Posizione[2] = 0;
            return true;
        }
        if (Argomento == StringTable.erk(-510227764))
        {
            Posizione[0] = 0;
            Posizione[1] = 0;
            Posizione[2] = 1;
            return true;
        }
        if (Argomento == StringTable.erk(-510227757))
        {
            Posizione[0] = 1;
            Posizione[1] = 1;
            Posizione[2] = 0;
            return true;
        }
        if (Argomento == StringTable.erk(-510227932))
        {
            Posizione[0] = 1;
            Posizione[1] = 0;
            Posizione[2] = 1;
            return true;
        }
        if (Argomento == StringTable.erk(-510227914))
        {
            Posizione[0] = 0;
            Posizione[1] = 1;
            Posizione[2] = 1;
            return true;
        }
        if (Argomento == StringTable.erk(-510227907))
        {
            Posizione[0] = 1;
            Posizione[1] = 1;
            Posizione[2] = 1;
            return true;
        }
        return false;
    }

    internal override void SetOwner(ReferenceListEntity ciccio)
    {
        owner = ciccio;
    }

    /// <summary>
    /// The handle is forwarded to the resolved target; before a target is found the call does
    /// nothing.
    /// </summary>
    internal override void SetHandle(DrawingItem comesono)
    {
        if (target != null)
        {
            target.SetHandle(comesono);
        }
    }
}
