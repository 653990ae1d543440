/*
 * Turns a DevExpress tree list into a clickable menu. Nodes added through AppendNode carry a
 * NodeContext as their Tag and are indexed by its key in contextmap, which lookup, removal and the
 * expanded-node listing all use. Custom drawing indents the cell text, paints a hot-track
 * background behind the node under the mouse, and overlays a square icon picked by the context's
 * image key. Sorting orders by sortvalue before cell values, and a mouse down on a cell toggles it
 * and raises NodeClicked. Drawing, sorting and clicking cast every Tag to NodeContext, so nodes
 * must come through AppendNode.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;

using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraTreeList;
using DevExpress.XtraTreeList.Nodes;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace telmevia
{
    [DesignerGenerated()]
    public class SkinMenuTreeList : TreeList
    {
        public delegate void NodeClickedEventHandler(object sender, NodeContext context);

        public event NodeClickedEventHandler NodeClicked;

        /// <summary>
        /// Both image stores are keyed by NodeContext.imagekey; the hover store is consulted only
        /// while a node is hot-tracked.
        /// </summary>
        private Dictionary<string, Bitmap> imagenormalstore;
        private Dictionary<string, Bitmap> imagehoverstore;
        /// <summary>
        /// Maps nodekey to context; a second AppendNode with the same key overwrites the entry, so
        /// the earlier node can no longer be found by key.
        /// </summary>
        private Dictionary<string, NodeContext> contextmap;
        /// <summary>
        /// Icon margins in pixels, multiplied by the monitor DPI factors when the handle is
        /// created.
        /// </summary>
        private int imagehspacer;
        private int imagevspacer;
        private ToolTipController tipcontroller;
        private object findoptions;
        private Color hottrackcolorproperty;
        private bool usehottrackcolor = false;
        /// <summary>
        /// Node whose cell is under the mouse, or null; drawing compares against it to pick the
        /// highlight and the hover image.
        /// </summary>
        private TreeListNode hottracknode = null;

        public SkinMenuTreeList()
        {
            this.CustomDrawNodeCell += SkinMenuTreeList_CustomDrawNodeCell;
            this.CustomColumnSort += SkinMenuTreeList_CustomColumnSort;
            imagenormalstore = new Dictionary<string, Bitmap>();
            imagehoverstore = new Dictionary<string, Bitmap>();
            contextmap = new Dictionary<string, NodeContext>();
            imagehspacer = 4;
            imagevspacer = 2;
        }

        /// <summary>
        /// Number of spaces put before each non-empty cell text when drawn.
        /// </summary>
        public int TextIndent { get; set; }

        public Color HotTrackColor
        {
            get
            {
                return hottrackcolorproperty;
            }

            set
            {
                hottrackcolorproperty = value;
                // Assigning Color.Empty turns hot-track highlighting off, which also stops hover
                // images from being used.
                usehottrackcolor = !value.IsEmpty;
            }
        }
        /// <summary>
        /// The given dictionaries themselves are kept, not copies, so later changes to them show up
        /// on the next repaint.
        /// </summary>
        public void SetImageStores(Dictionary<string, Bitmap> normalstore, Dictionary<string, Bitmap> hoverstore)
        {
            imagenormalstore = normalstore;
            imagehoverstore = hoverstore;
        }
        /// <summary>
        /// Returns the keys of expanded nodes below the given key's node, excluding that node
        /// itself; an unknown key yields an empty list.
        /// </summary>
        public List<string> GetExpandedNodes(string key)
        {
            var nodelist = new List<string>();
            NodeContext context = null;
            if (!contextmap.TryGetValue(key, out context))
            {
                return nodelist;
            }
            appendexpandednodes(nodelist, context.node);
            return nodelist;
        }
        /// <summary>
        /// Hides the base ClearNodes so the key map is emptied together with the tree.
        /// </summary>
        public new void ClearNodes()
        {
            base.ClearNodes();
            contextmap.Clear();
        }
        /// <summary>
        /// Drops the keys of every descendant from the map, then removes the children; the node and
        /// its own key stay.
        /// </summary>
        public void ClearNode(TreeListNode node)
        {
            if (node.HasChildren)
            {
                for (int Index = node.Nodes.Count - 1; Index >= 0; Index -= 1)
                    removenodefrommap(node.Nodes[Index]);
            }
            node.Nodes.Clear();
        }
        /// <summary>
        /// Removes the node's key and all descendant keys before detaching it from its parent, or
        /// from the root collection when it has none.
        /// </summary>
        public void RemoveNode(TreeListNode node)
        {
            removenodefrommap(node);
            (node.ParentNode is null ? Nodes : node.ParentNode.Nodes).Remove(node);
        }
        public TreeListNode AppendNode(object nodedata, TreeListNode parentnode, NodeContext context)
        {
            // The context is passed as the node's Tag, which is how drawing, sorting and clicking
            // find it again.
            contextmap[context.nodekey] = context;
            context.node = base.AppendNode(nodedata, parentnode, context);
            return context.node;
        }
        public TreeListNode FindNodeByNodeKey(string search, bool exact)
        {
            if (exact)
            {
                NodeContext context = null;
                if (!contextmap.TryGetValue(search, out context))
                {
                    return null;
                }
                return context.node;
            }
            // Prefix search returns whichever matching key the dictionary enumeration reaches
            // first, so with keys "mail.in" and "mail.out" a search for "mail" may return either.
            foreach (var pair in contextmap)
            {
                if (pair.Key.StartsWith(search))
                {
                    return pair.Value.node;
                }
            }
            return null;
        }
        protected override IFindPanel CreateFindPanelCore()
        {
            return new SkinTreeFindControl(this, findoptions, OptionsFind.FindNullPrompt);
        }
        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            // Scales the margins, so at a factor of 1.5 the horizontal spacer becomes 6 and the
            // vertical one 3.
            imagehspacer = checked((int)Math.Round(imagehspacer * Skin.monitordpixfactor));
            imagevspacer = checked((int)Math.Round(imagevspacer * Skin.monitordpiyfactor));
            tipcontroller = GetToolTipController();
            if (tipcontroller is object)
            {
                // Strips leading whitespace from every tooltip just before it shows.
                tipcontroller.BeforeShow += (sender, te) =>
                {
                    if (!string.IsNullOrEmpty(te.ToolTip))
                    {
                        te.ToolTip = te.ToolTip.TrimStart();
                    }
                };
            }
        }
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            var hit = CalcHitInfo(e.Location);
            // Only a hit on a cell counts; moving over indents, buttons or empty space clears the
            // hot node.
            var hottracknode = hit.HitInfoType == HitInfoType.Cell ? hit.Node : null;
            if (hottracknode != this.hottracknode)
            {
                var oldhittracknode = this.hottracknode;
                this.hottracknode = hottracknode;
                // Both the old and the new node are repainted so the highlight moves instead of
                // staying on the old row.
                RefreshNode(oldhittracknode);
                RefreshNode(this.hottracknode);
            }
        }
        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            var oldhittracknode = hottracknode;
            hottracknode = null;
            // Leaving the control clears the highlight, and the last node is repainted to remove
            // it.
            if (!(oldhittracknode is null))
            {
                RefreshNode(oldhittracknode);
            }
        }
        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            var hit = CalcHitInfo(e.Location);
            if (hit.HitInfoType == HitInfoType.Cell && hit.Node is object)
            {
                // Any click on a cell toggles expansion, and the listener then receives the
                // clicked node's context.
                hit.Node.Expanded = !hit.Node.Expanded;
                var handler = NodeClicked;
                if (handler is object)
                {
                    handler(this, (NodeContext)hit.Node.Tag);
                }
            }
        }
        private void SkinMenuTreeList_CustomDrawNodeCell(object sender, CustomDrawNodeCellEventArgs e)
        {
            // With TextIndent 6, "  Inbox" is drawn as six spaces followed by "Inbox", so existing
            // leading spaces never add to the indent.
            if (TextIndent > 0 && !string.IsNullOrEmpty(e.CellText))
            {
                // prefix text with spaces
                e.CellText = Strings.Space(TextIndent) + e.CellText.TrimStart();
            }
            // Nodeless cells get standard drawing and no icon.
            if (e.Node is null)
            {
                e.DefaultDraw();
                return;
            }
            // override standard draw to our own visualisation requirements
            bool ishot = false;
            // Setting the appearance before DefaultDraw makes the standard drawing fill the hot
            // row with the highlight color.
            if (usehottrackcolor && e.Node == hottracknode)
            {
                e.Appearance.BackColor = hottrackcolorproperty;
                ishot = true;
            }

            // The icon is drawn after the default cell so it sits on top of the background and
            // text.
            e.DefaultDraw();
            var context = (NodeContext)e.Node.Tag;

            Bitmap image = null;
            // Hover image first when hot, falling back to the normal image when the hover store
            // has no entry for the key.
            if (ishot)
                imagehoverstore.TryGetValue(context.imagekey, out image);
            if (image is null)
                imagenormalstore.TryGetValue(context.imagekey, out image);
            if (image is object)
            {
                // The Graphics object is shared with later drawing, so its interpolation mode is
                // restored after the icon.
                var stat = e.Graphics.InterpolationMode;
                e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic;
                // The icon is a square filling the row height minus both vertical margins: a
                // 24-pixel row with margins 2 and 4 gives a 20×20 icon at X+4, Y+2.
                var imgsize = checked(e.Bounds.Height - 2 * imagevspacer);
                var imgbounds = new Rectangle(checked(e.Bounds.X + imagehspacer), checked(e.Bounds.Y + imagevspacer), imgsize, imgsize);
                e.Graphics.DrawImage(image, imgbounds);
                e.Graphics.InterpolationMode = stat;
            }
        }
        private void SkinMenuTreeList_CustomColumnSort(object sender, CustomColumnSortEventArgs e)
        {
            // Orders by sortvalue first, so sortvalue 1 precedes sortvalue 2 whatever the text;
            // only equal sort values fall back to comparing the cell values.
            if (e.Node1 is object & e.Node2 is object)
            {
                var context1 = (NodeContext)e.Node1.Tag;
                var context2 = (NodeContext)e.Node2.Tag;
                e.Result = context1.sortvalue.CompareTo(context2.sortvalue);
                if (e.Result == 0)
                {
                    e.Result = Comparer.Default.Compare(e.NodeValue1, e.NodeValue2);
                }
            }
        }
        /// <summary>
        /// Removes keys depth-first, children before the node, covering the whole subtree.
        /// </summary>
        private void removenodefrommap(TreeListNode node)
        {
            var context = (NodeContext)node.Tag;
            if (node.HasChildren)
            {
                for (int Index = node.Nodes.Count - 1; Index >= 0; Index -= 1)
                    removenodefrommap(node.Nodes[Index]);
            }
            contextmap.Remove(context.nodekey);
        }
        /// <summary>
        /// Preorder walk that also descends into collapsed children, so an expanded node under a
        /// collapsed parent is still listed.
        /// </summary>
        private void appendexpandednodes(List<string> nodelist, TreeListNode node)
        {
            NodeContext context = null;
            for (int Index = 0, lastindex = node.Nodes.Count - 1; Index <= lastindex; Index += 1)
            {
                if (node.Nodes[Index].Expanded)
                {
                    context = (NodeContext)node.Nodes[Index].Tag;
                    nodelist.Add(context.nodekey);
                }
                appendexpandednodes(nodelist, node.Nodes[Index]);
            }
        }
    }
}
