// Stand-in for DevExpress.XtraGrid (GridControl, GridView, GridColumn, sort info, hit info, custom
// draw and print events), written from the program's designers and code. The grid is a
// DataGridView bound to a DataView of DataSource/DataMember that shows the view's columns in their
// VisibleIndex order; a row handle is the row's index in that (sorted) DataView.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.XtraPrinting;

namespace DevExpress.XtraGrid
{
    public class GridLevelNode
    {
        public string RelationName { get; set; }
    }

    public class GridLevelNodeCollection : Collection<GridLevelNode>
    {
        public void AddRange(GridLevelNode[] nodes) { foreach (var n in nodes) Add(n); }
    }

    public class GridLevelTree
    {
        public GridLevelNodeCollection Nodes { get; } = new GridLevelNodeCollection();
    }

    public class NavigatorButton
    {
        public bool Visible { get; set; } = true;
    }

    public class NavigatorButtons
    {
        public NavigatorButton Append { get; } = new NavigatorButton();
        public NavigatorButton CancelEdit { get; } = new NavigatorButton();
        public NavigatorButton Edit { get; } = new NavigatorButton();
        public NavigatorButton EndEdit { get; } = new NavigatorButton();
        public NavigatorButton Remove { get; } = new NavigatorButton();
    }

    public class GridControlNavigator
    {
        public NavigatorButtons Buttons { get; } = new NavigatorButtons();
    }

    public class RepositoryItemCollection : Collection<RepositoryItem>
    {
        public void AddRange(RepositoryItem[] items) { foreach (var i in items) Add(i); }
    }

    public class ViewRepositoryCollection : Collection<BaseView>
    {
        public void AddRange(BaseView[] views) { foreach (var v in views) Add(v); }
    }

    /// <summary>The grid: a group panel on top (shown by the view's OptionsView.ShowGroupPanel) and the table.</summary>
    public class GridControl : UserControl, ISupportInitialize
    {
        private object dataSource;
        private string dataMember = "";
        private BaseView mainView;
        internal readonly GridTable Table;
        internal readonly Panel GroupPanel = new Panel { Dock = DockStyle.Top, Height = 30, BackColor = SystemColors.ControlDark, Visible = false };
        internal readonly Label GroupLabel = new Label { Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleLeft, ForeColor = SystemColors.ControlLightLight };
        internal readonly Button GroupButton = new Button { Dock = DockStyle.Left, AutoSize = true, Visible = false, BackColor = SystemColors.Control };

        public GridControl()
        {
            Table = new GridTable(this) { Dock = DockStyle.Fill };
            GroupPanel.Controls.Add(GroupLabel);
            GroupPanel.Controls.Add(GroupButton);
            Controls.Add(Table);
            Controls.Add(GroupPanel);
            GroupButton.Click += (s, e) => View?.GroupBy(null);
        }

        internal GridView View { get { return mainView as GridView; } }

        /// <summary>
        /// Only a DataTable, DataSet or DataView is shown (see ResolveList); any other list, such
        /// as a BindingSource or a List of objects, leaves the grid empty in this stub, whereas
        /// DevExpress's GridControl binds to any list.
        /// </summary>
        public object DataSource { get { return dataSource; } set { dataSource = value; View?.Bind(); } }
        public string DataMember { get { return dataMember; } set { dataMember = value ?? ""; View?.Bind(); } }

        public BaseView MainView
        {
            get { return mainView; }
            set
            {
                if (mainView == value) return;
                mainView = value;
                if (value != null && value.GridControl != this) value.GridControl = this;
                (value as GridView)?.Attach(Table);
            }
        }

        public ViewRepositoryCollection ViewCollection { get; } = new ViewRepositoryCollection();
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        /// <summary>
        /// EmbeddedNavigator, UseEmbeddedNavigator, LevelTree and LookAndFeel are only stored here,
        /// so no navigator or detail view is shown, while DevExpress shows the navigator when
        /// UseEmbeddedNavigator is true and detail views for the LevelTree relations.
        /// </summary>
        public GridControlNavigator EmbeddedNavigator { get; } = new GridControlNavigator();
        public bool UseEmbeddedNavigator { get; set; }
        public GridLevelTree LevelTree { get; } = new GridLevelTree();
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();

        public void BeginInit() { }
        public void EndInit() { View?.ApplyOptions(); }

        internal void RaiseClick(EventArgs e) { OnClick(e); }
        internal void RaiseDoubleClick(EventArgs e) { OnDoubleClick(e); }

        /// <summary>The list the grid shows, as a DataView of the DataSource's table.</summary>
        internal DataView ResolveList()
        {
            var table = dataSource as DataTable;
            if (dataSource is DataSet ds)
                table = dataMember.Length > 0 ? ds.Tables[dataMember] : ds.Tables.Count > 0 ? ds.Tables[0] : null;
            if (dataSource is DataView dv) return dv;
            return table == null ? null : new DataView(table);
        }

        /// <summary>
        /// A print preview of the view's visible columns and rows, one page image per page (A4, in
        /// the orientation that PrintInitialize sets), with a button that prints the same pages.
        /// Drawn without a PrintDocument preview, which Mono refuses when no printer is installed.
        /// </summary>
        public void ShowRibbonPrintPreview()
        {
            var view = View;
            if (view == null) return;
            // Of the printing system, only PageSettings.Landscape is read back after
            // PrintInitialize; any other setting a handler makes has no effect in this stub, and
            // column appearances are not printed.
            var ps = new PrintingSystemBase();
            view.RaisePrintInitialize(new PrintInitializeEventArgs(ps));
            bool landscape = ps.PageSettings.Landscape;
            var size = landscape ? new Size(1169, 827) : new Size(827, 1169);
            var pages = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoScroll = true, FlowDirection = FlowDirection.TopDown, WrapContents = false, BackColor = SystemColors.AppWorkspace };
            for (int next = 0, more = 1; more == 1;)
            {
                var page = new Bitmap(size.Width, size.Height);
                using (var g = Graphics.FromImage(page))
                {
                    g.Clear(Color.White);
                    var e = new PrintPageEventArgs(g, new Rectangle(50, 50, size.Width - 100, size.Height - 100), new Rectangle(Point.Empty, size), null);
                    next = view.PrintPage(e, next);
                    more = e.HasMorePages ? 1 : 0;
                }
                pages.Controls.Add(new PictureBox { Image = page, Size = size, Margin = new Padding(12) });
            }
            var print = new ToolStripButton("Stampa") { DisplayStyle = ToolStripItemDisplayStyle.Text };
            print.Click += (s, e) =>
            {
                var doc = new PrintDocument { DocumentName = FindForm()?.Text ?? Name };
                int next = 0;
                doc.BeginPrint += (s2, e2) => next = 0;
                doc.PrintPage += (s2, e2) => next = view.PrintPage(e2, next);
                try { doc.DefaultPageSettings.Landscape = landscape; doc.Print(); }
                catch (Exception ex) { MessageBox.Show(ex.Message, "Stampa"); }
            };
            var preview = new Form { Text = "Anteprima di stampa", Size = new Size(1000, 700), StartPosition = FormStartPosition.CenterScreen };
            preview.Controls.Add(pages);
            var bar = new ToolStrip();
            bar.Items.Add(print);
            preview.Controls.Add(bar);
            var owner = FindForm();
            if (owner != null && owner.Visible) preview.Show(owner); else preview.Show();
        }

        /// <summary>Writes the view's visible columns (captions as headers) and rows, in the shown order, to an .xlsx file.</summary>
        public void ExportToXlsx(string path)
        {
            var view = View;
            var list = view?.List;
            var cols = view == null ? new List<GridColumn>() : view.ShownColumns();
            var dt = new DataTable("Sheet1");
            foreach (var c in cols)
            {
                var src = list?.Table.Columns[c.FieldName ?? ""];
                string name = string.IsNullOrEmpty(c.Caption) || dt.Columns.Contains(c.Caption) ? c.FieldName + "_" + dt.Columns.Count : c.Caption;
                dt.Columns.Add(name, src?.DataType ?? typeof(string));
            }
            if (list != null)
                foreach (DataRowView r in list)
                    dt.Rows.Add(cols.Select(c => view.Value(r, c)).ToArray());
            // The sheet gets the raw values, so neither DisplayFormat nor cell appearance is
            // written, whereas DevExpress's XLSX export keeps the grid's formatting.
            MiniExcelLibs.MiniExcel.SaveAs(path, dt, overwriteFile: true);
        }
    }

    /// <summary>The DataGridView inside a GridControl: forwards mouse actions to the view.</summary>
    internal class GridTable : DataGridView
    {
        private readonly GridControl owner;
        private GridColumn dragColumn;
        private Point downPoint;

        public GridTable(GridControl owner)
        {
            this.owner = owner;
            AutoGenerateColumns = false;
            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;
            AllowUserToResizeRows = false;
            SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            BackgroundColor = SystemColors.Window;
            DataError += (s, e) => e.ThrowException = false;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            var view = owner.View;
            view?.RaiseMouseDown(new MouseEventArgs(e.Button, e.Clicks, e.X + Left, e.Y + Top, e.Delta));
            var hit = HitTest(e.X, e.Y);
            dragColumn = null;
            if (e.Button == MouseButtons.Left && hit.Type == DataGridViewHitTestType.ColumnHeader && hit.ColumnIndex >= 0)
            {
                dragColumn = Columns[hit.ColumnIndex].Tag as GridColumn;
                downPoint = e.Location;
            }
            if (view != null && hit.Type == DataGridViewHitTestType.Cell && Columns[hit.ColumnIndex] == view.CheckColumn)
            {
                Rows[hit.RowIndex].Selected = !Rows[hit.RowIndex].Selected;
                return;
            }
            base.OnMouseDown(e);
        }

        /// <summary>A header released over the group panel groups by it; released on itself, sorts by it.</summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            var view = owner.View;
            var col = dragColumn;
            dragColumn = null;
            if (view == null || col == null) return;
            var onPanel = owner.GroupPanel.Visible && owner.GroupPanel.ClientRectangle.Contains(owner.GroupPanel.PointToClient(PointToScreen(e.Location)));
            var hit = HitTest(e.X, e.Y);
            if (onPanel) view.GroupBy(col);
            else if (hit.Type == DataGridViewHitTestType.ColumnHeader && hit.ColumnIndex >= 0 && Columns[hit.ColumnIndex].Tag == col
                     && Math.Abs(e.X - downPoint.X) < 5) view.SortByUser(col);
        }

        /// <summary>Leaving the grid posts the open cell editor's value to the row.</summary>
        protected override void OnLeave(EventArgs e) { EndEdit(); base.OnLeave(e); }

        protected override void OnMouseClick(MouseEventArgs e) { base.OnMouseClick(e); owner.RaiseClick(e); }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            owner.View?.RaiseDoubleClick(new DXMouseEventArgs(e.Button, e.Clicks, e.X + Left, e.Y + Top, e.Delta));
            owner.RaiseDoubleClick(e);
        }
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public class OptionsColumn
    {
        public bool AllowEdit { get; set; } = true;
        public bool AllowMove { get; set; } = true;
        public bool AllowShowHide { get; set; } = true;
        public bool ShowInCustomizationForm { get; set; } = true;
    }

    public class GridColumn
    {
        private bool visible;
        private int visibleIndex = -1;
        internal GridView View;

        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public string Caption { get; set; } = "";
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public string FieldName { get; set; } = "";
        public string Name { get; set; } = "";
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public RepositoryItem ColumnEdit { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public int Width { get; set; } = 75;

        public bool Visible
        {
            get { return visible; }
            set
            {
                visible = value;
                if (value && visibleIndex < 0) visibleIndex = View == null ? 0 : View.Columns.Max(c => c.VisibleIndex) + 1;
                View?.UpdateColumns();
            }
        }

        public int VisibleIndex
        {
            get { return visible ? visibleIndex : -1; }
            // Setting VisibleIndex only reorders here and never shows or hides the column, whereas
            // in DevExpress setting it to -1 hides the column and setting it to 0 or more shows
            // it.
            set { visibleIndex = value; View?.UpdateColumns(); }
        }

        public override string ToString() { return Caption; }
    }

    public class GridColumnCollection : Collection<GridColumn>
    {
        private readonly GridView view;
        internal GridColumnCollection(GridView view) { this.view = view; }
        public void AddRange(GridColumn[] columns) { foreach (var c in columns) Add(c); }
        protected override void InsertItem(int index, GridColumn item) { item.View = view; base.InsertItem(index, item); }
    }

    public class GridColumnSortInfo
    {
        public GridColumnSortInfo(GridColumn column, ColumnSortOrder sortOrder) { Column = column; SortOrder = sortOrder; }
        public GridColumn Column { get; }
        public ColumnSortOrder SortOrder { get; }
    }

    /// <summary>The view's sort columns; any change re-sorts the rows.</summary>
    public class GridColumnSortInfoCollection : Collection<GridColumnSortInfo>
    {
        private readonly GridView view;
        internal GridColumnSortInfoCollection(GridView view) { this.view = view; }
        protected override void InsertItem(int index, GridColumnSortInfo item) { base.InsertItem(index, item); view.ApplySort(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); view.ApplySort(); }
        protected override void ClearItems() { base.ClearItems(); view.ApplySort(); }
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public abstract class BaseView : Component, ISupportInitialize
    {
        private GridControl grid;
        public string Name { get; set; }

        public GridControl GridControl
        {
            get { return grid; }
            set { grid = value; if (value != null && value.MainView != this) value.MainView = this; ApplyOptions(); }
        }

        internal virtual void ApplyOptions() { }
        public void BeginInit() { }
        public void EndInit() { ApplyOptions(); }
    }

    public class RowCellCustomDrawEventArgs : EventArgs
    {
        public RowCellCustomDrawEventArgs(int rowHandle, GridColumn column, object cellValue, AppearanceObject appearance)
        {
            RowHandle = rowHandle; Column = column; CellValue = cellValue; Appearance = appearance;
        }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object CellValue { get; }
        public AppearanceObject Appearance { get; }
    }

    public delegate void RowCellCustomDrawEventHandler(object sender, RowCellCustomDrawEventArgs e);

    public class PrintInitializeEventArgs : EventArgs
    {
        public PrintInitializeEventArgs(PrintingSystemBase printingSystem) { PrintingSystem = printingSystem; }
        public PrintingSystemBase PrintingSystem { get; }
    }

    public delegate void PrintInitializeEventHandler(object sender, PrintInitializeEventArgs e);
}

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    public enum GridHitTest { None, Row, RowCell, RowIndicator, Column, EmptyRow, GroupPanel }

    public class GridHitInfo
    {
        public GridHitTest HitTest { get; internal set; }
        public int RowHandle { get; internal set; } = int.MinValue;
        public GridColumn Column { get; internal set; }
        public bool InRow { get { return HitTest == GridHitTest.Row || HitTest == GridHitTest.RowCell || HitTest == GridHitTest.RowIndicator; } }
        public bool InRowCell { get { return HitTest == GridHitTest.RowCell; } }
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public enum GridMultiSelectMode { RowSelect, CellSelect, CheckBoxRowSelect }

    public class GridOptionsSelection
    {
        private bool multiSelect;
        private GridMultiSelectMode mode;
        internal Action Changed;
        public bool MultiSelect { get { return multiSelect; } set { multiSelect = value; Changed?.Invoke(); } }
        public GridMultiSelectMode MultiSelectMode { get { return mode; } set { mode = value; Changed?.Invoke(); } }
    }

    public class GridOptionsView
    {
        private bool showGroupPanel = true, showIndicator = true;
        internal Action Changed;
        public bool ShowGroupPanel { get { return showGroupPanel; } set { showGroupPanel = value; Changed?.Invoke(); } }
        public bool ShowIndicator { get { return showIndicator; } set { showIndicator = value; Changed?.Invoke(); } }
    }

    public class GridOptionsBehavior
    {
        public bool ImmediateUpdateRowPosition { get; set; } = true;
    }

    /// <summary>Columns, sorting, grouping, selection and events of the grid's table.</summary>
    public class GridView : BaseView
    {
        private const int GroupBand = 20;
        private string groupPanelText = "Drag a column header here to group by that column";
        private GridColumn groupColumn;
        private Form customization;
        internal DataView List;
        internal DataGridViewCheckBoxColumn CheckColumn;

        public GridView()
        {
            Columns = new GridColumnCollection(this);
            SortInfo = new GridColumnSortInfoCollection(this);
            OptionsSelection.Changed = ApplyOptions;
            OptionsView.Changed = ApplyOptions;
        }

        public GridColumnCollection Columns { get; }
        public GridColumnSortInfoCollection SortInfo { get; }
        public GridOptionsSelection OptionsSelection { get; } = new GridOptionsSelection();
        public GridOptionsView OptionsView { get; } = new GridOptionsView();
        public GridOptionsBehavior OptionsBehavior { get; } = new GridOptionsBehavior();
        /// <summary>
        /// ActiveFilterEnabled and OptionsBehavior are only stored; this stub does no filtering.
        /// </summary>
        public bool ActiveFilterEnabled { get; set; } = true;
        public string GroupPanelText { get { return groupPanelText; } set { groupPanelText = value; ApplyOptions(); } }

        public event RowCellCustomDrawEventHandler CustomDrawCell;
        public event EventHandler DoubleClick;
        public event MouseEventHandler MouseDown;
        public event PrintInitializeEventHandler PrintInitialize;

        private DataGridView Table { get { return GridControl?.Table; } }
        private bool CheckMode { get { return OptionsSelection.MultiSelect && OptionsSelection.MultiSelectMode == GridMultiSelectMode.CheckBoxRowSelect; } }

        internal override void ApplyOptions()
        {
            var g = GridControl;
            if (g == null) return;
            g.Table.MultiSelect = OptionsSelection.MultiSelect;
            g.Table.RowHeadersVisible = OptionsView.ShowIndicator;
            g.GroupPanel.Visible = OptionsView.ShowGroupPanel;
            g.GroupLabel.Text = groupColumn == null ? GroupPanelText : "";
            g.GroupButton.Text = groupColumn == null ? "" : groupColumn.Caption + "  x";
            g.GroupButton.Visible = groupColumn != null;
        }

        internal void RaiseMouseDown(MouseEventArgs e) { MouseDown?.Invoke(this, e); }
        internal void RaiseDoubleClick(DXMouseEventArgs e) { DoubleClick?.Invoke(this, e); }
        internal void RaisePrintInitialize(PrintInitializeEventArgs e) { PrintInitialize?.Invoke(this, e); }

        /// <summary>Binds the table to the grid's data source with one table column per view column.</summary>
        internal void Bind()
        {
            var t = Table;
            if (t == null) return;
            t.DataSource = null;
            t.Columns.Clear();
            List = GridControl.ResolveList();
            CheckColumn = null;
            if (List == null) return;
            if (CheckMode)
            {
                // In check-box mode there is no select-all box in the column header, unlike
                // DevExpress; a click on a check cell toggles that row's selection (see
                // GridTable.OnMouseDown).
                CheckColumn = new DataGridViewCheckBoxColumn { Width = 24, ReadOnly = true, Frozen = true, HeaderText = "" };
                t.Columns.Add(CheckColumn);
            }
            foreach (var c in ShownColumns().Concat(Columns.Where(c => !c.Visible)))
            {
                DataGridViewColumn dc;
                // Only a combo-box ColumnEdit gets its own kind of cell; check, hyperlink and
                // picture editors are shown as plain text in this stub, whereas DevExpress draws a
                // check box, a link and a picture.
                if (c.ColumnEdit is RepositoryItemComboBox combo)
                {
                    var cc = new DataGridViewComboBoxColumn { DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton, FlatStyle = FlatStyle.Flat };
                    cc.Items.AddRange(combo.Items.ToArray());
                    dc = cc;
                }
                else dc = new DataGridViewTextBoxColumn();
                var field = List.Table.Columns[c.FieldName];
                if (field != null) dc.DataPropertyName = field.ColumnName;
                dc.Name = c.Name;
                dc.Tag = c;
                dc.HeaderText = c.Caption;
                dc.Width = c.Width;
                dc.Visible = c.Visible;
                // AllowMove is never read, and the table keeps DataGridView's default of not
                // letting the user reorder columns, whereas DevExpress lets the user drag headers
                // to move columns.
                dc.ReadOnly = !c.OptionsColumn.AllowEdit;
                dc.SortMode = DataGridViewColumnSortMode.Programmatic;
                // The FormatString is applied whatever FormatType says, whereas DevExpress ignores
                // it when FormatType is None.
                dc.DefaultCellStyle.Format = c.DisplayFormat.FormatString;
                if (c.AppearanceCell.Options.UseTextOptions) dc.DefaultCellStyle.Alignment = c.AppearanceCell.TextOptions.ToContentAlignment();
                if (c.AppearanceHeader.Options.UseTextOptions) dc.HeaderCell.Style.Alignment = c.AppearanceHeader.TextOptions.ToContentAlignment();
                t.Columns.Add(dc);
            }
            ApplySort();
            t.DataSource = List;
            ApplyOptions();
            AfterReset();
        }

        internal void Attach(DataGridView t)
        {
            t.CellFormatting += OnCellFormatting;
            t.SelectionChanged += (s, e) => { if (CheckColumn != null) foreach (DataGridViewRow r in t.Rows) r.Cells[CheckColumn.Index].Value = r.Selected; };
            t.CellPainting += OnCellPainting;
            t.RowPostPaint += OnRowPostPaint;
        }

        /// <summary>Shows and hides the table's columns; a new order of the visible ones rebuilds them.</summary>
        internal void UpdateColumns()
        {
            var t = Table;
            if (t == null || t.Columns.Count == 0) return;
            var order = t.Columns.Cast<DataGridViewColumn>().Select(d => d.Tag as GridColumn).Where(c => c != null && c.Visible);
            if (!order.SequenceEqual(ShownColumns())) { Bind(); return; }
            foreach (DataGridViewColumn dc in t.Columns) if (dc.Tag is GridColumn c) dc.Visible = c.Visible;
        }

        internal List<GridColumn> ShownColumns() { return Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ToList(); }

        private DataGridViewColumn Find(GridColumn c) { return Table?.Columns.Cast<DataGridViewColumn>().FirstOrDefault(d => d.Tag == c); }

        private string SortField(GridColumn c)
        {
            var f = c == null || List == null ? null : List.Table.Columns[c.FieldName];
            return f == null ? null : "[" + f.ColumnName + "]";
        }

        /// <summary>Sorts the rows by the group column first, then by SortInfo.</summary>
        internal void ApplySort()
        {
            if (List == null) return;
            var keys = new List<string>();
            if (SortField(groupColumn) != null) keys.Add(SortField(groupColumn) + " ASC");
            foreach (var s in SortInfo)
                if (SortField(s.Column) != null && s.SortOrder != ColumnSortOrder.None)
                    keys.Add(SortField(s.Column) + (s.SortOrder == ColumnSortOrder.Descending ? " DESC" : " ASC"));
            List.Sort = string.Join(", ", keys);
            var t = Table;
            if (t == null) return;
            AfterReset();
            foreach (DataGridViewColumn dc in t.Columns)
            {
                var s = SortInfo.FirstOrDefault(x => x.Column == dc.Tag);
                if (dc.SortMode != DataGridViewColumnSortMode.NotSortable)
                    dc.HeaderCell.SortGlyphDirection = s == null ? SortOrder.None : s.SortOrder == ColumnSortOrder.Descending ? SortOrder.Descending : SortOrder.Ascending;
            }
        }

        internal void SortByUser(GridColumn c)
        {
            // A header click always replaces the whole sort with this one column, whereas
            // DevExpress adds a column to the sort with Shift-click and clears it with Ctrl-click.
            bool asc = !(SortInfo.Count == 1 && SortInfo[0].Column == c && SortInfo[0].SortOrder == ColumnSortOrder.Ascending);
            SortInfo.Clear();
            SortInfo.Add(new GridColumnSortInfo(c, asc ? ColumnSortOrder.Ascending : ColumnSortOrder.Descending));
        }

        /// <summary>Groups the rows by a column (null ungroups): sorted by it, each group headed by a caption band.</summary>
        internal void GroupBy(GridColumn c)
        {
            // Only one group column is kept and groups cannot be collapsed in this stub, whereas
            // DevExpress groups by several columns and expands and collapses group rows.
            groupColumn = c;
            ApplyOptions();
            ApplySort();
        }

        private bool StartsGroup(int row)
        {
            if (groupColumn == null || List == null || row < 0 || row >= List.Count) return false;
            return row == 0 || !Equals(Value(List[row], groupColumn), Value(List[row - 1], groupColumn));
        }

        /// <summary>After the rows are rebuilt: no row checked in check-box mode, group bands redrawn.</summary>
        private void AfterReset()
        {
            var t = Table;
            if (t == null) return;
            if (CheckColumn != null) t.ClearSelection();
            foreach (DataGridViewRow r in t.Rows)
            {
                bool first = StartsGroup(r.Index);
                // The group header is a band added to the height of the group's first data row, so
                // no row handle ever names a group row here, unlike DevExpress, where group rows
                // have negative handles.
                r.Height = t.RowTemplate.Height + (first ? GroupBand : 0);
            }
            t.Invalidate();
        }

        /// <summary>The first row of a group draws its content half a band lower: centred below the band.</summary>
        private void OnCellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            if (!StartsGroup(e.RowIndex)) return;
            e.Paint(e.ClipBounds, e.PaintParts & ~DataGridViewPaintParts.ContentForeground);
            e.Graphics.TranslateTransform(0, GroupBand / 2);
            e.Paint(e.ClipBounds, DataGridViewPaintParts.ContentForeground);
            e.Graphics.TranslateTransform(0, -GroupBand / 2);
            e.Handled = true;
        }

        private void OnRowPostPaint(object sender, DataGridViewRowPostPaintEventArgs e)
        {
            if (!StartsGroup(e.RowIndex)) return;
            var t = Table;
            var band = new Rectangle(e.RowBounds.Left, e.RowBounds.Top, t.ClientSize.Width, GroupBand);
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, band);
            var v = Value(List[e.RowIndex], groupColumn);
            int n = 1;
            while (e.RowIndex + n < List.Count && !StartsGroup(e.RowIndex + n)) n++;
            TextRenderer.DrawText(e.Graphics, groupColumn.Caption + ": " + Format(v, groupColumn) + " (" + n + ")", new Font(t.Font, FontStyle.Bold), band, SystemColors.ControlText, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
        }

        private void OnCellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            var t = Table;
            if (e.RowIndex < 0 || t == null) return;
            if (CustomDrawCell == null || (CheckColumn != null && e.ColumnIndex == CheckColumn.Index)) return;
            var a = new AppearanceObject { ForeColor = e.CellStyle.ForeColor, BackColor = e.CellStyle.BackColor };
            // CustomDrawCell is raised while the cell is formatted, not while it is painted, and
            // only the ForeColor and BackColor the handler sets on Appearance reach the cell; the
            // args carry no Graphics, Bounds or Handled, as DevExpress's do.
            CustomDrawCell(this, new RowCellCustomDrawEventArgs(e.RowIndex, t.Columns[e.ColumnIndex].Tag as GridColumn, e.Value, a));
            e.CellStyle.ForeColor = a.ForeColor;
            e.CellStyle.BackColor = a.BackColor;
        }

        internal object Value(DataRowView r, GridColumn c)
        {
            var f = List.Table.Columns[c.FieldName ?? ""];
            return f == null || r[f.Ordinal] is DBNull ? null : r[f.Ordinal];
        }

        private static string Format(object v, GridColumn c)
        {
            if (v is IFormattable f && c.DisplayFormat.FormatString.Length > 0) return f.ToString(c.DisplayFormat.FormatString, null);
            return Convert.ToString(v);
        }

        public int RowCount { get { return List?.Count ?? 0; } }

        public object GetRow(int rowHandle) { return List != null && rowHandle >= 0 && rowHandle < List.Count ? List[rowHandle] : null; }

        public int[] GetSelectedRows()
        {
            var t = Table;
            if (t == null || List == null) return new int[0];
            if (!OptionsSelection.MultiSelect)
                return t.CurrentCell != null ? new[] { t.CurrentCell.RowIndex } : new int[0];
            return t.SelectedRows.Cast<DataGridViewRow>().Select(r => r.Index).OrderBy(i => i).ToArray();
        }

        public void SelectRow(int rowHandle)
        {
            var t = Table;
            if (t == null || rowHandle < 0 || rowHandle >= t.Rows.Count) return;
            if (!OptionsSelection.MultiSelect)
            {
                var first = t.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).OrderBy(c => c.DisplayIndex).FirstOrDefault();
                if (first != null) t.CurrentCell = t.Rows[rowHandle].Cells[first.Index];
            }
            t.Rows[rowHandle].Selected = true;
        }

        public void ClearSelection() { Table?.ClearSelection(); }
        public void SelectAll() { if (OptionsSelection.MultiSelect) Table?.SelectAll(); }
        public void ClearSorting() { SortInfo.Clear(); }

        /// <summary>Hit test of a point in the grid control's coordinates.</summary>
        public GridHitInfo CalcHitInfo(Point pt)
        {
            var info = new GridHitInfo();
            var g = GridControl;
            if (g == null) return info;
            if (g.GroupPanel.Visible && g.GroupPanel.Bounds.Contains(pt)) { info.HitTest = GridHitTest.GroupPanel; return info; }
            var t = g.Table;
            var p = new Point(pt.X - t.Left, pt.Y - t.Top);
            if (!t.ClientRectangle.Contains(p)) return info;
            var h = t.HitTest(p.X, p.Y);
            if (h.Type == DataGridViewHitTestType.Cell)
            {
                // A point on a group band lies inside the group's first data row, so it hits that
                // row's cell rather than a group row.
                info.HitTest = GridHitTest.RowCell;
                info.RowHandle = h.RowIndex;
                info.Column = t.Columns[h.ColumnIndex].Tag as GridColumn;
            }
            else if (h.Type == DataGridViewHitTestType.RowHeader) { info.HitTest = GridHitTest.RowIndicator; info.RowHandle = h.RowIndex; }
            else if (h.Type == DataGridViewHitTestType.ColumnHeader) { info.HitTest = GridHitTest.Column; info.Column = h.ColumnIndex >= 0 ? t.Columns[h.ColumnIndex].Tag as GridColumn : null; }
            else
            {
                info.HitTest = GridHitTest.EmptyRow;
                int top = Math.Max(t.FirstDisplayedScrollingRowIndex, 0);
                for (int i = top; i < t.Rows.Count && i <= top + t.DisplayedRowCount(true); i++)
                {
                    var r = t.GetRowDisplayRectangle(i, true);
                    if (r.Height > 0 && p.Y >= r.Top && p.Y < r.Bottom) { info.HitTest = GridHitTest.Row; info.RowHandle = i; break; }
                }
            }
            return info;
        }

        /// <summary>The column chooser: a tool window whose check list shows and hides the columns.</summary>
        public void ShowCustomization()
        {
            if (customization != null && !customization.IsDisposed) { customization.Activate(); return; }
            // The chooser lists every column allowed to be shown or hidden, with the visible ones
            // checked, while DevExpress's customization form lists the hidden columns so they can
            // be dragged back onto the header.
            var list = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true };
            foreach (var c in Columns.Where(c => c.OptionsColumn.ShowInCustomizationForm && c.OptionsColumn.AllowShowHide))
                list.Items.Add(c, c.Visible);
            list.ItemCheck += (s, e) => ((GridColumn)list.Items[e.Index]).Visible = e.NewValue == CheckState.Checked;
            customization = new Form { Text = "Colonne", FormBorderStyle = FormBorderStyle.SizableToolWindow, ShowInTaskbar = false, Size = new Size(220, 320), StartPosition = FormStartPosition.CenterParent };
            customization.Controls.Add(list);
            var owner = GridControl?.FindForm();
            if (owner != null && owner.Visible) customization.Show(owner); else customization.Show();
        }

        /// <summary>Prints the header and the rows from 'first' on one page; returns the next row to print.</summary>
        internal int PrintPage(PrintPageEventArgs e, int first)
        {
            var cols = ShownColumns();
            var area = e.MarginBounds;
            float total = Math.Max(1, cols.Sum(c => c.Width));
            var font = new Font(FontFamily.GenericSansSerif, 8);
            var bold = new Font(font, FontStyle.Bold);
            float lh = font.GetHeight(e.Graphics) + 4, y = area.Top;
            var fmt = new StringFormat { Trimming = StringTrimming.EllipsisCharacter, FormatFlags = StringFormatFlags.NoWrap };
            Action<Func<GridColumn, string>, Font> line = (text, f) =>
            {
                float x = area.Left;
                foreach (var c in cols)
                {
                    float w = area.Width * c.Width / total;
                    e.Graphics.DrawString(text(c), f, Brushes.Black, new RectangleF(x, y, w - 2, lh), fmt);
                    x += w;
                }
                y += lh;
            };
            line(c => c.Caption, bold);
            e.Graphics.DrawLine(Pens.Black, area.Left, y - 2, area.Right, y - 2);
            int i = first;
            var t = Table;
            for (; List != null && i < List.Count && y + lh <= area.Bottom; i++)
            {
                var r = t.Rows[i];
                line(c => Convert.ToString(r.Cells[Find(c).Index].FormattedValue), font);
            }
            e.HasMorePages = List != null && i < List.Count;
            return i;
        }
    }
}
