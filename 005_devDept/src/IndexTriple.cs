/*
 * Holds three integer indices as a value-like key: equality and hashing use all three fields, so
 * two separately built triples with the same numbers match each other in hashed collections.
 */
using System;

internal sealed class IndexTriple
{
    public int first;
    public int second;
    public int third;

    public IndexTriple()
    {

    }
    public IndexTriple(int a, int b, int c)
    {
        this.first = a;
        this.second = b;
        this.third = c;
    }

    /// <summary>
    /// Prints the fields in the order first, third, second, so (1,2,3) appears as "1 - 3 - 2".
    /// </summary>
    public override string ToString()
    {
        return string.Format("{0} - {1} - {2}", this.first, this.third, this.second);
    }

    /// <summary>
    /// GetHashCode is overridden below, so equal triples hash alike in hashed
    /// collections.
    /// </summary>
    public override bool Equals(object obj)
    {
        if (((object)obj) == ((object)null))
            return false;
        if (Object.ReferenceEquals(this, obj))
            return true;
        if (!(obj is IndexTriple))
            return false;
        return IsSameAs((IndexTriple)obj);
    }

    public override int GetHashCode()
    {
        unchecked
        {
            // Example for (1,2,3): 17*31+1 = 528, 528*31+2 = 16370, 16370*31+3 = 507473; unchecked
            // lets larger values wrap instead of throwing.
            int hash = 17;
            hash = hash * 31 + this.first;
            hash = hash * 31 + this.second;
            hash = hash * 31 + this.third;
            return hash;
        }
    }

    public bool IsSameAs(IndexTriple other)
    {
        if (((object)other) == ((object)null))
            return false;
        if (Object.ReferenceEquals(this, other))
            return true;
        if (this.first == other.first && this.third == other.third && this.second == other.second)
            return true;
        return false;
    }
}
