/*
 * Holds what the menu tree keeps for each node: a lookup key, an image key, a sort weight, and the
 * node itself once it is appended. Constructors without an image key reuse the node key, and those
 * without a sort value leave it at 0.
 */
using DevExpress.XtraTreeList.Nodes;

namespace telmevia
{
    public class NodeContext
    {
        public string nodekey;
        public string imagekey;
        public int sortvalue;
        /// <summary>
        /// Set by SkinMenuTreeList.AppendNode and used to go from a key back to its tree node.
        /// </summary>
        public TreeListNode node;
        public NodeContext(string nodekey)
        {
            this.nodekey = nodekey;
            this.imagekey = nodekey;
        }
        public NodeContext(string nodekey, string imagekey)
        {
            this.nodekey = nodekey;
            this.imagekey = imagekey;
        }
        public NodeContext(string nodekey, int sortvalue)
        {
            this.nodekey = nodekey;
            this.imagekey = nodekey;
            this.sortvalue = sortvalue;
        }
        public NodeContext(string nodekey, string imagekey, int sortvalue)
        {
            this.nodekey = nodekey;
            this.imagekey = imagekey;
            this.sortvalue = sortvalue;
        }
    }
}
