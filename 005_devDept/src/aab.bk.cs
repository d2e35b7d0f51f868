/// <summary>
/// Tree node whose children array is walked by index paths: each path element picks a child of the
/// node reached so far. For example, path [1, 0] returns children[1].children[0], an empty path
/// returns this node, and an index outside a children array throws.
/// </summary>
internal class TreeNode
{
    protected global::TreeNode[] children;

    public TreeNode()
    {
    }

    internal global::TreeNode FindByPath(global::System.Collections.Generic.List<int> path)
    {
        global::TreeNode node = this;
        for (int index = 0; index < path.Count; ++index)
            node = node.children[path[index]];
        return node;
    }

    /// <summary>
    /// Does the same walk over a linked list: the first element is read before the loop, so the
    /// loop only has to follow Next links.
    /// </summary>
    internal global::TreeNode FindByLinkedPath(global::System.Collections.Generic.LinkedList<int> path)
    {
        global::System.Collections.Generic.LinkedListNode<int> linkedListNode = path.First;
        if (linkedListNode == null)
        {
            return this;
        }
        global::TreeNode node = this.children[linkedListNode.Value];
        while (linkedListNode.Next != null)
        {
            linkedListNode = linkedListNode.Next;
            node = node.children[linkedListNode.Value];
        }
        return node;
    }
}
