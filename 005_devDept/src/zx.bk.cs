/// <summary>
/// Resolves two ids from the cache configuration. The primary id is tried as an origin entity, then
/// the secondary id, and a later match overwrites transformSource, the label and the vector. When
/// the secondary id is not an origin entity, a NamedEntry under the primary id, if present, is
/// applied last and sets only referenceSource and the label.
/// </summary>
internal sealed class BlockTransformState : global::ItemBase
{
    private int primaryId = -1;
    private int secondaryId = -1;
    internal global::OriginEntity transformSource;
    internal global::NamedEntry referenceSource;

    internal BlockTransformState(global::CacheConfig config, global::System.Collections.Hashtable itemTable)
      : base(config.Id, config.Prefix, string.Empty, itemTable)
    {
        this.primaryId = config.GetIntParameter(0, 0);
        this.secondaryId = config.GetIntParameter(1, 0);
        this.vector = new double[3];
    }

    internal override void ResetResolved()
    {
        // If both ids resolve to origin entities, the vector ends up holding the secondary's
        // coordinates.
        global::OriginEntity primary = this.FindById(this.primaryId, this.itemTable) as global::OriginEntity;
        global::OriginEntity secondary = this.FindById(this.secondaryId, this.itemTable) as global::OriginEntity;
        global::NamedEntry named = this.FindById(this.primaryId, this.itemTable) as global::NamedEntry;
        if (primary != null)
        {
            this.transformSource = primary;
            if (this.transformSource != null)
            {
                this.vectorLabel = this.transformSource.prefix;
                this.vector[0] = this.transformSource.originX;
                this.vector[1] = this.transformSource.originY;
                this.vector[2] = this.transformSource.originZ;
            }
        }
        if (secondary != null)
        {
            this.transformSource = secondary;
            if (this.transformSource != null)
            {
                this.vectorLabel = this.transformSource.prefix;
                this.vector[0] = this.transformSource.originX;
                this.vector[1] = this.transformSource.originY;
                this.vector[2] = this.transformSource.originZ;
                return;
            }
        }
        else if (named != null)
        {
            this.referenceSource = named;
            this.vectorLabel = this.referenceSource.DisplayName;
        }
    }
}
