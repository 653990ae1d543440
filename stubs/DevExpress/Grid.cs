// Stand-in for DevExpress v17.1 XtraGrid: GridControl hosts a DataGridView in virtual mode; the
// GridView keeps the rows of the bound DataTable, sorted and filtered by the find panel, as row
// handles, and paints every cell through CustomDrawCell.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.XtraGrid
{
    public class GridControl : Control, ISupportInitialize
    {
        public const int InvalidRowHandle = int.MinValue;
        internal readonly GridPanel grid = new GridPanel();
        internal FindPanel findpanel;
        BaseView mainview;
        object datasource;

        public GridControl()
        {
            grid.Dock = DockStyle.Fill;
            Controls.Add(grid);
            // the rows cover the control: a drop on them is the control's
            grid.DragEnter += (s, e) => OnDragEnter(e);
            grid.DragDrop += (s, e) => OnDragDrop(e);
        }

        public override bool AllowDrop { get { return base.AllowDrop; } set { base.AllowDrop = grid.AllowDrop = value; } }

        public List<BaseView> ViewCollection { get; } = new List<BaseView>();
        public BaseView MainView { get { return mainview; } set { mainview = value; if (value != null) value.GridControl = this; } }
        public object DataSource { get { return datasource; } set { datasource = value; (mainview as GridView)?.bind(); } }
        internal DataTable Table => datasource as DataTable ?? (datasource as DataView)?.Table;

        public new bool Focus() { return grid.Focus(); }
        public void BeginInit() { }
        public void EndInit() { (mainview as GridView)?.layout(); }

        internal class GridPanel : DataGridView
        {
            internal GridPanel()
            {
                DoubleBuffered = true;
                VirtualMode = true;
                ReadOnly = true;
                AllowUserToAddRows = false;
                AllowUserToDeleteRows = false;
                AllowUserToResizeRows = false;
                SelectionMode = DataGridViewSelectionMode.FullRowSelect;
                EditMode = DataGridViewEditMode.EditProgrammatically;
                BorderStyle = BorderStyle.None;
                ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
                StandardTab = true;
            }
        }
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public class GridColumn
    {
        string caption = "", fieldname = "";
        bool visible;
        int visibleindex = -1, minwidth = 20, maxwidth;
        internal int width = 75;
        ColumnSortOrder sortorder;
        internal GridView view;
        internal DataGridViewColumn shown;

        public string Name { get; set; }
        public string Caption { get { return caption; } set { caption = value; changed(false); } }
        public string FieldName { get { return fieldname; } set { fieldname = value; changed(false); } }
        public bool Visible { get { return visible; } set { visible = value; changed(true); } }
        public int VisibleIndex { get { return visibleindex; } set { visibleindex = value; visible = value >= 0; changed(true); } }
        public int Width { get { return shown?.Width ?? width; } set { width = value; changed(true); } }
        public int MinWidth { get { return minwidth; } set { minwidth = value; changed(true); } }
        public int MaxWidth { get { return maxwidth; } set { maxwidth = value; changed(true); } }
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public int AbsoluteIndex => view?.Columns.IndexOf(this) ?? -1;
        public int VisibleWidth => shown?.Width ?? 0;

        public ColumnSortOrder SortOrder
        {
            get { return sortorder; }
            set { if (sortorder != value) { sortorder = value; view?.sortchanged(this); } }
        }

        void changed(bool layout)
        {
            if (view == null) return;
            if (layout) view.layout();
            else { if (shown != null) shown.HeaderText = caption; view.refresh(); }
        }
    }

    public class GridColumnCollection : Collection<GridColumn>
    {
        readonly GridView view;

        internal GridColumnCollection(GridView view) { this.view = view; }

        public void AddRange(GridColumn[] columns) { foreach (var c in columns) Add(c); }

        protected override void InsertItem(int index, GridColumn item) { base.InsertItem(index, item); item.view = view; view.layout(); }
        protected override void RemoveItem(int index) { this[index].view = null; base.RemoveItem(index); view.layout(); }
        protected override void ClearItems() { foreach (var c in this) c.view = null; base.ClearItems(); view.layout(); }
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public class BaseView : Component, ISupportInitialize
    {
        GridControl control;
        internal int initializing;

        public string Name { get; set; }
        public GridControl GridControl { get { return control; } set { if (control == value) return; control = value; attach(); } }

        public event EventHandler DoubleClick;

        internal virtual void attach() { }
        internal void doubleclick(EventArgs e) { DoubleClick?.Invoke(this, e); }
        public void BeginInit() { initializing++; }
        public void EndInit() { initializing--; attach(); }
    }

    public class RowCellCustomDrawEventArgs : EventArgs
    {
        readonly Action<RowCellCustomDrawEventArgs> draw;
        bool drawn;

        internal RowCellCustomDrawEventArgs(GraphicsCache cache, Rectangle bounds, AppearanceObject appearance, int rowHandle, GridColumn column, object cellValue, string displayText, Action<RowCellCustomDrawEventArgs> draw)
        {
            Cache = cache; Bounds = bounds; Appearance = appearance; RowHandle = rowHandle; Column = column; CellValue = cellValue; DisplayText = displayText; this.draw = draw;
        }

        public GraphicsCache Cache { get; }
        public Graphics Graphics => Cache.Graphics;
        public Rectangle Bounds { get; }
        public AppearanceObject Appearance { get; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object CellValue { get; }
        public string DisplayText { get; set; }
        public bool Handled { get; set; }

        public void DefaultDraw()
        {
            if (!drawn) draw(this);
            drawn = Handled = true;
        }
    }

    public delegate void RowCellCustomDrawEventHandler(object sender, RowCellCustomDrawEventArgs e);

    public class FocusedColumnChangedEventArgs : EventArgs
    {
        public FocusedColumnChangedEventArgs(GridColumn prevFocusedColumn, GridColumn focusedColumn) { PrevFocusedColumn = prevFocusedColumn; FocusedColumn = focusedColumn; }
        public GridColumn PrevFocusedColumn { get; }
        public GridColumn FocusedColumn { get; }
    }

    public delegate void FocusedColumnChangedEventHandler(object sender, FocusedColumnChangedEventArgs e);

    public class FocusedRowChangedEventArgs : EventArgs
    {
        public FocusedRowChangedEventArgs(int prevFocusedRowHandle, int focusedRowHandle) { PrevFocusedRowHandle = prevFocusedRowHandle; FocusedRowHandle = focusedRowHandle; }
        public int PrevFocusedRowHandle { get; }
        public int FocusedRowHandle { get; }
    }

    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public enum DrawFocusRectStyle { None, CellFocus }

    /// <summary>
    /// Cells are never edited in this stub, whatever Editable holds, since the grid is always
    /// read-only; in DevExpress, Editable set to true lets users edit cells in place.
    /// </summary>
    public class GridOptionsBehavior { public bool Editable { get; set; } = true; }

    /// <summary>
    /// Only AllowSort and AllowColumnMoving take effect in this stub; AllowFilter and AllowGroup
    /// are ignored because it has no column filtering and no grouping, while in DevExpress they
    /// turn those features on and off.
    /// </summary>
    public class GridOptionsCustomization
    {
        public bool AllowColumnMoving { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool AllowGroup { get; set; } = true;
        public bool AllowSort { get; set; } = true;
    }

    public class GridOptionsFind
    {
        public FindMode FindMode { get; set; }
        public bool ShowCloseButton { get; set; } = true;
        public bool ShowFindButton { get; set; } = true;
    }

    public class GridOptionsSelection
    {
        public bool EnableAppearanceFocusedCell { get; set; } = true;
        public bool EnableAppearanceFocusedRow { get; set; } = true;
        public bool MultiSelect { get; set; }
    }

    public class GridOptionsView
    {
        public bool ColumnAutoWidth { get; set; } = true;
        public bool ShowColumnHeaders { get; set; } = true;
        /// <summary>
        /// ShowGroupPanel is read nowhere in this stub, so no group panel ever appears; in
        /// DevExpress, true shows the group panel above the column headers.
        /// </summary>
        public bool ShowGroupPanel { get; set; } = true;
        public bool ShowIndicator { get; set; } = true;
    }

    public class GridView : BaseView
    {
        DataGridView grid;
        DataTable table;
        List<DataRow> rows = new List<DataRow>();
        readonly List<GridColumn> sorting = new List<GridColumn>();
        string findtext = "";
        bool dirty, posted, restoring;
        int updates, focusedrow = GridControl.InvalidRowHandle;
        GridColumn focusedcolumn;

        public GridView() { Columns = new GridColumnCollection(this); }

        public GridColumnCollection Columns { get; }
        public int ColumnPanelRowHeight { get; set; } = -1;
        int rowheight = -1, defaultrowheight;
        public int RowHeight { get { return rowheight; } set { rowheight = value; layout(); } }
        public DrawFocusRectStyle FocusRectStyle { get; set; } = DrawFocusRectStyle.CellFocus;
        public GridOptionsBehavior OptionsBehavior { get; } = new GridOptionsBehavior();
        public GridOptionsCustomization OptionsCustomization { get; } = new GridOptionsCustomization();
        public GridOptionsFind OptionsFind { get; } = new GridOptionsFind();
        public GridOptionsSelection OptionsSelection { get; } = new GridOptionsSelection();
        public GridOptionsView OptionsView { get; } = new GridOptionsView();

        public event RowCellCustomDrawEventHandler CustomDrawCell;
        public event FocusedColumnChangedEventHandler FocusedColumnChanged;
        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event SelectionChangedEventHandler SelectionChanged;

        internal override void attach()
        {
            if (GridControl == null || initializing > 0) return;
            if (grid != GridControl.grid)
            {
                grid = GridControl.grid;
                grid.CellValueNeeded += (s, e) => e.Value = displaytext(rows[e.RowIndex], column(e.ColumnIndex));
                grid.CellPainting += cellpainting;
                grid.CurrentCellChanged += (s, e) => { if (!restoring) focuschanged(); };
                grid.SelectionChanged += (s, e) => { if (!restoring) SelectionChanged?.Invoke(this, new SelectionChangedEventArgs(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle)); };
                grid.ColumnHeaderMouseClick += headerclick;
                grid.CellMouseDoubleClick += (s, e) => { if (e.RowIndex >= 0) doubleclick(e); };
                grid.ColumnWidthChanged += (s, e) => { var c = column(e.Column.Index); if (c.MaxWidth > 0 && e.Column.AutoSizeMode == DataGridViewAutoSizeColumnMode.None && e.Column.Width > c.MaxWidth) e.Column.Width = c.MaxWidth; };
                grid.HandleCreated += (s, e) => ensure();
            }
            bind();
            layout();
        }

        // the options and the visible columns, in VisibleIndex order, onto the DataGridView
        internal void layout()
        {
            if (grid == null || initializing > 0) return;
            var s = Look.Skin;
            restoring = true;
            grid.MultiSelect = OptionsSelection.MultiSelect;
            grid.AllowUserToOrderColumns = OptionsCustomization.AllowColumnMoving;
            grid.ColumnHeadersVisible = OptionsView.ShowColumnHeaders;
            grid.RowHeadersVisible = OptionsView.ShowIndicator;
            grid.BackgroundColor = s.Back;
            grid.GridColor = s.Border;
            grid.DefaultCellStyle.BackColor = s.Back;
            grid.DefaultCellStyle.ForeColor = s.Fore;
            grid.DefaultCellStyle.Font = Look.Font;
            if (ColumnPanelRowHeight > 0) grid.ColumnHeadersHeight = ColumnPanelRowHeight;
            if (defaultrowheight == 0) defaultrowheight = grid.RowTemplate.Height;
            grid.RowTemplate.Height = RowHeight > 0 ? RowHeight : defaultrowheight;
            grid.RowCount = 0;
            grid.Columns.Clear();
            foreach (var c in Columns) c.shown = null;
            foreach (var c in Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex < 0 ? int.MaxValue : c.VisibleIndex))
            {
                bool fill = OptionsView.ColumnAutoWidth && c.MaxWidth == 0;
                var d = new DataGridViewTextBoxColumn { Tag = c, Name = c.Name, HeaderText = c.Caption, SortMode = DataGridViewColumnSortMode.Programmatic, MinimumWidth = Math.Max(2, c.MinWidth) };
                d.AutoSizeMode = fill ? DataGridViewAutoSizeColumnMode.Fill : DataGridViewAutoSizeColumnMode.None;
                d.FillWeight = Math.Max(1, c.width);
                d.Width = Math.Max(d.MinimumWidth, c.MaxWidth > 0 ? Math.Min(c.width, c.MaxWidth) : c.width);
                grid.Columns.Add(d);
                c.shown = d;
            }
            restoring = false;
            dirty = true;
            ensure();
        }

        internal void bind()
        {
            var t = GridControl?.Table;
            if (t == table) return;
            if (table != null)
            {
                table.RowChanged -= datachanged;
                table.RowDeleted -= datachanged;
                table.TableCleared -= datachanged;
            }
            table = t;
            if (t != null)
            {
                t.RowChanged += datachanged;
                t.RowDeleted += datachanged;
                t.TableCleared += datachanged;
            }
            datachanged(null, null);
        }

        // changes of the data are gathered and shown once, at the next message or at the next call
        void datachanged(object sender, EventArgs e)
        {
            dirty = true;
            if (updates > 0 || posted || grid == null || !grid.IsHandleCreated) return;
            posted = true;
            grid.BeginInvoke((Action)ensure);
        }

        internal void refresh() { grid?.Invalidate(); }

        internal void sortchanged(GridColumn c)
        {
            sorting.Remove(c);
            if (c.SortOrder != ColumnSortOrder.None) sorting.Add(c);
            dirty = true;
            ensure();
        }

        // rebuilds the row handles: rows of the table that hold the find text, in sort order
        void ensure()
        {
            posted = false;
            if (!dirty || updates > 0 || grid == null) return;
            dirty = false;
            var focused = focusedrow >= 0 && focusedrow < rows.Count ? rows[focusedrow] : null;
            var selected = new HashSet<DataRow>(GetSelectedRows().Select(h => rows[h]));
            var list = new List<DataRow>();
            if (table != null)
                foreach (DataRow r in table.Rows)
                    if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached && (findtext == "" || FindPanel.matches(findtext, Columns.Where(c => c.Visible).Select(c => displaytext(r, c)))))
                        list.Add(r);
            var order = list.Select((r, i) => i).ToList();
            order.Sort((a, b) =>
            {
                foreach (var c in sorting)
                {
                    int n = compare(value(list[a], c), value(list[b], c));
                    if (n != 0) return c.SortOrder == ColumnSortOrder.Descending ? -n : n;
                }
                return a - b;
            });
            rows = order.Select(i => list[i]).ToList();
            restoring = true;
            grid.RowCount = grid.Columns.Count > 0 ? rows.Count : 0;
            int f = focused == null ? -1 : rows.IndexOf(focused);
            setcurrent(f >= 0 ? f : GridControl.InvalidRowHandle, focusedcolumn);
            grid.ClearSelection();
            for (int i = 0; i < grid.RowCount; i++) if (selected.Contains(rows[i])) grid.Rows[i].Selected = true;
            foreach (var c in Columns)
                if (c.shown != null) c.shown.HeaderCell.SortGlyphDirection = c.SortOrder == ColumnSortOrder.Ascending ? SortOrder.Ascending : c.SortOrder == ColumnSortOrder.Descending ? SortOrder.Descending : SortOrder.None;
            restoring = false;
            grid.Invalidate();
            focuschanged();
            if (GetSelectedRows().Length != selected.Count) SelectionChanged?.Invoke(this, new SelectionChangedEventArgs(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle));
        }

        static int compare(object a, object b)
        {
            if (a == null || a is DBNull) return b == null || b is DBNull ? 0 : -1;
            if (b == null || b is DBNull) return 1;
            return a is string ? string.Compare((string)a, b as string, StringComparison.CurrentCultureIgnoreCase) : Comparer.Default.Compare(a, b);
        }

        object value(DataRow r, GridColumn c) { return r.Table.Columns.Contains(c.FieldName) ? r[c.FieldName] : null; }
        string displaytext(DataRow r, GridColumn c) { return c.DisplayFormat.GetDisplayText(value(r, c)); }
        GridColumn column(int index) { return (GridColumn)grid.Columns[index].Tag; }

        void setcurrent(int row, GridColumn col)
        {
            if (row < 0 || row >= grid.RowCount || grid.Columns.Count == 0) { grid.CurrentCell = null; return; }
            int c = col?.shown != null && col.shown.Index >= 0 ? col.shown.Index : grid.CurrentCell?.ColumnIndex ?? 0;
            grid.CurrentCell = grid[c, row];
        }

        void focuschanged()
        {
            var cell = grid.CurrentCell;
            int row = cell == null ? GridControl.InvalidRowHandle : cell.RowIndex;
            var col = cell == null ? focusedcolumn : column(cell.ColumnIndex);
            if (row != focusedrow)
            {
                int prev = focusedrow;
                focusedrow = row;
                FocusedRowChanged?.Invoke(this, new FocusedRowChangedEventArgs(prev, row));
            }
            if (col != focusedcolumn)
            {
                var prev = focusedcolumn;
                focusedcolumn = col;
                FocusedColumnChanged?.Invoke(this, new FocusedColumnChangedEventArgs(prev, col));
            }
        }

        void headerclick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (!OptionsCustomization.AllowSort || e.Button != MouseButtons.Left) return;
            var c = column(e.ColumnIndex);
            var order = c.SortOrder == ColumnSortOrder.Ascending ? ColumnSortOrder.Descending : ColumnSortOrder.Ascending;
            BeginDataUpdate();
            // Each left click sorts by this column alone, because the stub reads no modifier keys;
            // in DevExpress, a Shift-click adds the column to the existing sort and a Ctrl-click
            // clears its sort.
            ClearSorting();
            c.SortOrder = order;
            EndDataUpdate();
        }

        void cellpainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            if (e.ColumnIndex < 0) return;
            var s = Look.Skin;
            var c = column(e.ColumnIndex);
            var g = e.Graphics;
            e.Handled = true;
            if (e.RowIndex < 0)
            {
                using (var b = new SolidBrush(s.Face)) g.FillRectangle(b, e.CellBounds);
                using (var p = new Pen(s.Border)) g.DrawLine(p, e.CellBounds.Right - 1, e.CellBounds.Top, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1);
                var r = Rectangle.Inflate(e.CellBounds, -4, 0);
                if (c.SortOrder != ColumnSortOrder.None)
                {
                    int x = r.Right - 5, y = r.Top + r.Height / 2, d = c.SortOrder == ColumnSortOrder.Ascending ? -1 : 1;
                    using (var b = new SolidBrush(s.Fore)) g.FillPolygon(b, new[] { new Point(x - 4, y - 2 * d), new Point(x + 4, y - 2 * d), new Point(x, y + 2 * d) });
                    r.Width -= 12;
                }
                new AppearanceObject { ForeColor = s.Fore, Font = Look.Font }.drawtext(g, c.Caption, r);
                return;
            }
            var row = rows[e.RowIndex];
            bool focused = e.RowIndex == focusedrow, selected = (e.State & DataGridViewElementStates.Selected) != 0;
            bool high = OptionsSelection.MultiSelect && selected || focused && (OptionsSelection.EnableAppearanceFocusedRow || OptionsSelection.EnableAppearanceFocusedCell && c == focusedcolumn);
            var app = c.AppearanceCell.resolve(high ? s.Highlight : c.AppearanceCell.backor(s.Back), high ? s.HighlightText : c.AppearanceCell.foreor(s.Fore), c.AppearanceCell.fontor(Look.Font));
            object v = value(row, c);
            var args = new RowCellCustomDrawEventArgs(new GraphicsCache(g), e.CellBounds, app, e.RowIndex, c, v, c.DisplayFormat.GetDisplayText(v), a =>
            {
                a.Appearance.DrawBackground(a.Cache, a.Bounds);
                a.Appearance.drawtext(a.Graphics, a.DisplayText, Rectangle.Inflate(a.Bounds, -4, 0));
            });
            CustomDrawCell?.Invoke(this, args);
            if (!args.Handled) args.DefaultDraw();
            using (var p = new Pen(s.Border)) g.DrawLine(p, e.CellBounds.Left, e.CellBounds.Bottom - 1, e.CellBounds.Right, e.CellBounds.Bottom - 1);
            if (FocusRectStyle == DrawFocusRectStyle.CellFocus && focused && c == focusedcolumn && grid.Focused) ControlPaint.DrawFocusRectangle(g, e.CellBounds);
        }

        public int RowCount { get { ensure(); return rows.Count; } }
        public DataRow GetDataRow(int rowHandle) { ensure(); return rowHandle >= 0 && rowHandle < rows.Count ? rows[rowHandle] : null; }
        public DataRow GetFocusedDataRow() { return GetDataRow(FocusedRowHandle); }
        /// <summary>
        /// This always gives false, since the stub has no grouping; in DevExpress, grouped views
        /// have group rows with negative handles, and for those it gives true.
        /// </summary>
        public bool IsGroupRow(int rowHandle) { return false; }

        public int FocusedRowHandle
        {
            get { ensure(); return focusedrow; }
            set { ensure(); if (grid != null) setcurrent(value, focusedcolumn); }
        }

        public GridColumn FocusedColumn
        {
            get { ensure(); return focusedcolumn; }
            set { ensure(); if (grid != null && focusedrow >= 0) setcurrent(focusedrow, value); }
        }

        public int[] GetSelectedRows()
        {
            if (grid == null) return new int[0];
            if (!OptionsSelection.MultiSelect) return focusedrow >= 0 ? new[] { focusedrow } : new int[0];
            return grid.SelectedRows.Cast<DataGridViewRow>().Select(r => r.Index).OrderBy(i => i).ToArray();
        }

        public void SelectRow(int rowHandle)
        {
            ensure();
            if (grid == null || rowHandle < 0 || rowHandle >= grid.RowCount) return;
            if (OptionsSelection.MultiSelect) grid.Rows[rowHandle].Selected = true;
            else FocusedRowHandle = rowHandle;
        }

        // the handle of the first row whose field holds the value, in the field's type
        public int LocateByValue(string fieldName, object value)
        {
            ensure();
            if (table == null || !table.Columns.Contains(fieldName)) return GridControl.InvalidRowHandle;
            try { value = Convert.ChangeType(value, table.Columns[fieldName].DataType); }
            catch (Exception) { }
            for (int i = 0; i < rows.Count; i++) if (Equals(rows[i][fieldName], value)) return i;
            return GridControl.InvalidRowHandle;
        }

        public void BeginDataUpdate() { updates++; }
        public void EndDataUpdate() { if (--updates == 0) { dirty = true; ensure(); } }

        public void ClearSorting()
        {
            foreach (var c in sorting.ToArray()) c.SortOrder = ColumnSortOrder.None;
        }

        public bool IsFindPanelVisible => GridControl?.findpanel != null;

        public void ShowFindPanel()
        {
            var gc = GridControl;
            if (gc == null) return;
            if (gc.findpanel == null)
            {
                var o = OptionsFind;
                gc.findpanel = new FindPanel(applyfind, HideFindPanel, o.ShowFindButton, true, o.ShowCloseButton, o.FindMode == FindMode.FindClick);
                gc.Controls.Add(gc.findpanel);
            }
            gc.findpanel.FocusFindEditor();
        }

        public void HideFindPanel()
        {
            var gc = GridControl;
            if (gc?.findpanel == null) return;
            gc.findpanel.Dispose();
            gc.findpanel = null;
            applyfind("");
        }

        void applyfind(string text)
        {
            findtext = (text ?? "").Trim();
            dirty = true;
            ensure();
        }
    }
}
