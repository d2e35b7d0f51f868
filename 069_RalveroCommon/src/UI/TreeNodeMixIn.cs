/*
 * Extension methods for walking and toggling WinForms trees. The GetAllNodes overloads call each
 * other lazily, so nodes come out depth-first, each node before its children.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    public static class TreeViewMixIn
    {
        public static IEnumerable<TreeNode> GetAllNodes(this TreeView ctl)
        {
            // For root nodes A and D, where A holds B and B holds C, this yields A, B, C, D.
            return ctl.Nodes.GetAllNodes();
        }
    }
    public static class TreeNodeMixIn
    {
        public static T TagOrDefault<T>(this TreeNode node) { return node.TagOrDefault<T>(default(T)); }
        public static T TagOrDefault<T>(this TreeNode node, T def)
        {
            // A null Tag fails the is test, so the method returns def, as it does for a Tag of
            // another type.
            if (node.Tag is T) return (T)node.Tag;
            return def;
        }

        public static IEnumerable<TreeNode> GetAllNodes(this TreeNode node)
        {
            yield return node; foreach (var v in node.Nodes.GetAllNodes()) yield return v;
        }
        #region GetAllParents
        /// <summary>
        /// Yields the nearest parent first and ends at the root; a root node yields nothing.
        /// </summary>
        public static IEnumerable<TreeNode> GetAllParents(this TreeNode node)
        {
            if (node.Parent != null)
            {
                yield return node.Parent;

                foreach (var v in node.Parent.GetAllParents()) yield return v;
            }
        }
        #endregion

        /// <summary>
        /// 展开或折叠
        /// </summary>
        /// <param name="node">TreeNode</param>
        /// <param name="all">全部</param>
        public static void ExpandOrCollapse(this TreeNode node, bool all = false)
        {
            // When all is false, Collapse(!all) collapses only this node and leaves child nodes
            // expanded; when all is true, it collapses the children too.
            if (node.IsExpanded)
                node.Collapse(!all);
            else
            {
                if (all) node.ExpandAll();
                else node.Expand();
            }
        }
    }
    public static class TreeNodeCollectionMixIn
    {
        internal static IEnumerable<TreeNode> GetAllNodes(this TreeNodeCollection nodes)
        {
            foreach (TreeNode node in nodes)
            {
                foreach (var v in node.GetAllNodes())
                {
                    yield return v;
                }
            }
        }
    }
}
