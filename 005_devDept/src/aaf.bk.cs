/// <summary>
/// Resolves one source id, read from the cache configuration, against the shared item table. An
/// origin entity copies its prefix and three origin coordinates into the inherited label and
/// vector. Otherwise, a named entry under the same id supplies only the label.
/// </summary>
internal sealed class SolidBodyEntity : global::ItemBase
{
    private int sourceId = -1;
    internal global::OriginEntity primarySource;
    internal global::NamedEntry referenceSource;

    internal SolidBodyEntity(global::CacheConfig config, global::System.Collections.Hashtable itemTable)
      : base(config.Id, config.Prefix, string.Empty, itemTable)
    {
        this.sourceId = config.GetIntParameter(0, 0);
        this.vector = new double[3];
    }

    internal override void ResetResolved()
    {
        // The same id is looked up once per type, and the OriginEntity match wins. A NamedEntry
        // match leaves the vector at its earlier values, which are zeros after construction; if
        // neither matches, nothing changes.
        global::OriginEntity origin = this.FindById(this.sourceId, this.itemTable) as global::OriginEntity;
        this.referenceSource = this.FindById(this.sourceId, this.itemTable) as global::NamedEntry;
        if (origin != null)
        {
            this.primarySource = origin;
            if (this.primarySource != null)
            {
                this.vectorLabel = this.primarySource.prefix;
                this.vector[0] = this.primarySource.originX;
                this.vector[1] = this.primarySource.originY;
                this.vector[2] = this.primarySource.originZ;
                return;
            }
        }
        else if (this.referenceSource != null)
        {
            this.vectorLabel = this.referenceSource.DisplayName;
        }
    }
}
