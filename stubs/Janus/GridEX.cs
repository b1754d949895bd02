// Stand-in for Janus GridEX (Janus.Windows.GridEX: the grid, its layout, rows, cells, drop-down and XML exporter),
// written from the program's callers over a WinForms DataGridView.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml;

namespace Janus.Windows.GridEX
{
    public enum InheritableBoolean { Default, True, False }
    public enum BoundMode { Bound, Unbound }
    public enum VisualStyle { Standard, Office2003, Office2007 }
    public enum HideSelection { Highlight }
    public enum EnterKeyBehavior { None, AddRowAfterLastColumn }
    public enum FilterRowButtonStyle { None, ConditionOperatorDropDown }
    public enum FilterRowUpdateMode { WhenValueChanges }
    public enum ExportMode { AllRows, SelectedRows }

    /// <summary>The grid's columns, as the layout string lists them.</summary>
    public class GridEXLayout
    {
        public string LayoutString { get; set; }
    }

    /// <summary>A grid column: a DataGridView text column whose Key is its Name and DataMember its bound field.</summary>
    public class GridEXColumn : DataGridViewTextBoxColumn
    {
        public string Key { get => Name; set => Name = value; }
        public string Caption { get => HeaderText; set => HeaderText = value; }
        public string DataMember { get => DataPropertyName; set => DataPropertyName = value; }
    }

    public class GridEXColumnCollection : IEnumerable
    {
        readonly GridEX grid;
        internal GridEXColumnCollection(GridEX grid) { this.grid = grid; }
        public int Count => grid.Columns.Count;
        public GridEXColumn this[int index] => (GridEXColumn)grid.Columns[index];
        public GridEXColumn this[string key] => (GridEXColumn)grid.Columns[key];
        public IEnumerator GetEnumerator() => grid.Columns.GetEnumerator();
    }

    /// <summary>Adding a column sorts the grid by it, ascending.</summary>
    public class GridEXSortKeyCollection
    {
        readonly GridEX grid;
        internal GridEXSortKeyCollection(GridEX grid) { this.grid = grid; }
        /// <summary>
        /// DataGridView.Sort orders the rows by one column only, so each Add replaces the order set
        /// by the one before. The library's sort-key collection keeps every key added and sorts by
        /// all of them in turn.
        /// </summary>
        public void Add(GridEXColumn column) => grid.Sort(column, ListSortDirection.Ascending);
    }

    public class GridEXTable
    {
        internal GridEXTable(GridEX grid) { Columns = new GridEXColumnCollection(grid); SortKeys = new GridEXSortKeyCollection(grid); }
        public GridEXColumnCollection Columns { get; }
        public GridEXSortKeyCollection SortKeys { get; }
    }

    public class GridEXCell
    {
        readonly DataGridViewCell cell;
        internal GridEXCell(DataGridViewCell cell) { this.cell = cell; }
        public object Value { get => cell.Value; set => cell.Value = value; }
        public GridEXColumn Column => (GridEXColumn)cell.OwningColumn;
    }

    public class GridEXCellCollection : IEnumerable
    {
        readonly DataGridViewRow row;
        internal GridEXCellCollection(DataGridViewRow row) { this.row = row; }
        public int Count => row.Cells.Count;
        public GridEXCell this[int index] => new GridEXCell(row.Cells[index]);
        public GridEXCell this[string key] => new GridEXCell(row.Cells[key]);
        public IEnumerator GetEnumerator() { for (int i = 0; i < Count; i++) yield return this[i]; }
    }

    /// <summary>A row of the grid as it is displayed (RowIndex is its position after sorting).</summary>
    public class GridEXRow
    {
        readonly DataGridViewRow row;
        internal GridEXRow(DataGridViewRow row) { this.row = row; Cells = new GridEXCellCollection(row); }
        public GridEXCellCollection Cells { get; }
        public int RowIndex => row.Index;
        public object DataRow => row.DataBoundItem;
    }

    public class GridEXSelectedItem
    {
        readonly DataGridViewRow row;
        internal GridEXSelectedItem(DataGridViewRow row) { this.row = row; }
        public int Position => row.Index;
        public GridEXRow GetRow() => new GridEXRow(row);
    }

    public class GridEXSelectedItemCollection : IEnumerable
    {
        readonly List<GridEXSelectedItem> items;
        internal GridEXSelectedItemCollection(IEnumerable<DataGridViewRow> rows) { items = rows.OrderBy(r => r.Index).Select(r => new GridEXSelectedItem(r)).ToList(); }
        public int Count => items.Count;
        public GridEXSelectedItem this[int index] => items[index];
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public class RowActionEventArgs : EventArgs
    {
        public RowActionEventArgs(GridEXRow row) { Row = row; }
        public GridEXRow Row { get; }
    }

    public class RowLoadEventArgs : EventArgs
    {
        public RowLoadEventArgs(GridEXRow row) { Row = row; }
        public GridEXRow Row { get; }
    }

    /// <summary>
    /// The grid: bound (DataSource/DataMember, RetrieveStructure) or filled by AddItem; full-row selection;
    /// header clicks sort; a double click on a row raises RowDoubleClick. While it can't be edited, Enter goes
    /// to the form's AcceptButton.
    /// </summary>
    public class GridEX : DataGridView
    {
        GridEXLayout layout;
        InheritableBoolean allowEdit = InheritableBoolean.Default;
        bool alternating, autoResize;
        int pendingRow = -1;

        public GridEX()
        {
            AutoGenerateColumns = false;
            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;
            SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            MultiSelect = false;
            RowHeadersWidth = 24;
            BackgroundColor = SystemColors.Window;
            RootTable = new GridEXTable(this);
        }

        public event EventHandler<RowActionEventArgs> RowDoubleClick;
        public event EventHandler<RowLoadEventArgs> FormattingRow;

        [Browsable(false)] public GridEXTable RootTable { get; }

        public GridEXLayout DesignTimeLayout
        {
            get => layout;
            set { layout = value; LoadLayout(value?.LayoutString); }
        }

        // Layout string: <Layout><Column Key=".." DataMember=".." Caption=".." Width="n" Visible="False"/>...</Layout>
        void LoadLayout(string xml)
        {
            Columns.Clear();
            if (string.IsNullOrEmpty(xml)) return;
            var doc = new XmlDocument();
            doc.LoadXml(xml);
            foreach (XmlElement e in doc.SelectNodes("/Layout/Column"))
            {
                var c = new GridEXColumn { Key = e.GetAttribute("Key"), DataMember = e.GetAttribute("DataMember"), Caption = e.GetAttribute("Caption") };
                if (e.HasAttribute("Width")) c.FillWeight = c.Width = int.Parse(e.GetAttribute("Width"));
                c.Visible = e.GetAttribute("Visible") != "False";
                Columns.Add(c);
            }
        }

        /// <summary>Rebuilds the columns from the fields of the bound list.</summary>
        public void RetrieveStructure()
        {
            object ds = DataSource; string dm = DataMember;
            DataSource = null;
            Columns.Clear();
            foreach (PropertyDescriptor p in (BindingContext ?? new BindingContext())[ds, dm].GetItemProperties())
                Columns.Add(new GridEXColumn { Key = p.Name, DataMember = p.Name, Caption = p.Name });
            DataMember = dm;
            DataSource = ds;
        }

        /// <summary>Commits the cell being edited to the bound data.</summary>
        public void UpdateData() => EndEdit();

        public void ClearItems() { pendingRow = -1; Rows.Clear(); }

        public void AddItem(params object[] values) => Rows.Add(values);

        /// <summary>
        /// The current row's position, -1 when there is none; setting it selects that row. A row set before the
        /// grid has its window is kept and made current when the window is created.
        /// </summary>
        [Browsable(false)]
        public int Row
        {
            get => CurrentCell != null ? CurrentCell.RowIndex : pendingRow < Rows.Count ? pendingRow : -1;
            set { pendingRow = value; if (IsHandleCreated) ApplyRow(); }
        }

        void ApplyRow()
        {
            var col = Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).OrderBy(c => c.DisplayIndex).FirstOrDefault();
            if (col != null && pendingRow >= 0 && pendingRow < Rows.Count)
            {
                CurrentCell = Rows[pendingRow].Cells[col.Index];
                Rows[pendingRow].Selected = true;
            }
            pendingRow = -1;
        }

        // Creating the window and a new binding context rebind the grid, which makes the first row current:
        // the row that was current stays current.
        protected override void OnHandleCreated(EventArgs e) { int r = Row; base.OnHandleCreated(e); Restore(r); }
        protected override void OnBindingContextChanged(EventArgs e) { int r = Row; base.OnBindingContextChanged(e); Restore(r); }
        void Restore(int row) { if (row >= 0 && IsHandleCreated) { pendingRow = row; ApplyRow(); } }

        public GridEXRow GetRow() => Row < 0 ? null : new GridEXRow(Rows[Row]);
        public GridEXRow GetRow(int position) => new GridEXRow(Rows[position]);
        public GridEXRow[] GetRows() => Rows.Cast<DataGridViewRow>().Select(r => new GridEXRow(r)).ToArray();

        /// <summary>The selected rows; with none selected, the current row.</summary>
        [Browsable(false)]
        public GridEXSelectedItemCollection SelectedItems =>
            new GridEXSelectedItemCollection(SelectedRows.Count == 0 && Row >= 0 ? new[] { Rows[Row] } : SelectedRows.Cast<DataGridViewRow>());

        public InheritableBoolean AllowEdit
        {
            get => allowEdit;
            set { allowEdit = value; ReadOnly = value == InheritableBoolean.False; }
        }

        public bool AlternatingColors
        {
            get => alternating;
            // Alternate rows always get this one fixed back colour. The library's grid takes that
            // colour from its own alternating-row format style instead.
            set { alternating = value; AlternatingRowsDefaultCellStyle.BackColor = value ? Color.FromArgb(235, 241, 250) : Color.Empty; }
        }

        public bool ColumnAutoResize
        {
            get => autoResize;
            set { autoResize = value; AutoSizeColumnsMode = value ? DataGridViewAutoSizeColumnsMode.Fill : DataGridViewAutoSizeColumnsMode.None; }
        }

        public bool AllowColumnDrag { get => AllowUserToOrderColumns; set => AllowUserToOrderColumns = value; }

        // Settings with only a look or design-time meaning here.
        public BoundMode BoundMode { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public bool AcceptsEscape { get; set; } = true;
        public bool CenterSingleCard { get; set; }
        public InheritableBoolean ColumnSetHeaders { get; set; }
        /// <summary>
        /// DynamicFiltering, the two filter-row settings and GroupByBoxVisible are stored but never
        /// read here. So no filter row or group-by box ever appears, although the library's grid
        /// draws both when these are set.
        /// </summary>
        public bool DynamicFiltering { get; set; }
        public EnterKeyBehavior EnterKeyBehavior { get; set; }
        public FilterRowButtonStyle FilterRowButtonStyle { get; set; }
        public FilterRowUpdateMode FilterRowUpdateMode { get; set; }
        public bool GroupByBoxVisible { get; set; } = true;
        public HideSelection HideSelection { get; set; }
        public string SettingsKey { get; set; }
        public bool UseCompatibleTextRendering { get; set; }

        protected override void OnCellDoubleClick(DataGridViewCellEventArgs e)
        {
            base.OnCellDoubleClick(e);
            if (e.RowIndex >= 0 && e.RowIndex < Rows.Count)
                RowDoubleClick?.Invoke(this, new RowActionEventArgs(new GridEXRow(Rows[e.RowIndex])));
        }

        protected override void OnRowPrePaint(DataGridViewRowPrePaintEventArgs e)
        {
            base.OnRowPrePaint(e);
            if (e.RowIndex >= 0 && e.RowIndex < Rows.Count)
                FormattingRow?.Invoke(this, new RowLoadEventArgs(new GridEXRow(Rows[e.RowIndex])));
        }

        protected override bool ProcessDataGridViewKey(KeyEventArgs e)
        {
            var accept = FindForm()?.AcceptButton;
            if (e.KeyData == Keys.Enter && ReadOnly && accept != null) { accept.PerformClick(); return true; }
            return base.ProcessDataGridViewKey(e);
        }
    }

    /// <summary>The grid of a drop-down (its rows are read through GetRows).</summary>
    public class GridEXDropDown : GridEX { }
}

namespace Janus.Windows.GridEX.Export
{
    /// <summary>Writes the grid's rows to a stream as plain XML: &lt;GridEX&gt;&lt;Row&gt;&lt;Cell Key="..."&gt;value&lt;/Cell&gt;...</summary>
    public class GridEXExporter : Component
    {
        public GridEX GridEX { get; set; }
        public ExportMode ExportMode { get; set; }
        /// <summary>
        /// IncludeChildTables is never read. This grid has only its root table, while the library's
        /// grid can show child tables under their parent rows and export them too.
        /// </summary>
        public bool IncludeChildTables { get; set; }

        /// <summary>
        /// The output is this stub's own plain XML. The library's exporter writes a spreadsheet
        /// that Excel can open, so code that reads this output can't expect that layout.
        /// </summary>
        public void Export(Stream stream)
        {
            var rows = ExportMode == ExportMode.AllRows ? GridEX.GetRows()
                : GridEX.SelectedItems.Cast<GridEXSelectedItem>().Select(i => i.GetRow()).ToArray();
            using (var w = XmlWriter.Create(stream, new XmlWriterSettings { Indent = true, CloseOutput = false }))
            {
                w.WriteStartElement("GridEX");
                foreach (var row in rows)
                {
                    w.WriteStartElement("Row");
                    foreach (GridEXCell cell in row.Cells)
                    {
                        if (!cell.Column.Visible) continue;
                        w.WriteStartElement("Cell");
                        w.WriteAttributeString("Key", cell.Column.Key);
                        w.WriteString(Convert.ToString(cell.Value is DateTime d ? d.ToString("s") : cell.Value, System.Globalization.CultureInfo.InvariantCulture));
                        w.WriteEndElement();
                    }
                    w.WriteEndElement();
                }
                w.WriteEndElement();
            }
        }
    }
}

namespace Janus.Windows.GridEX.EditControls
{
    public enum EditButtonStyle { NoButton, Ellipsis }

    /// <summary>A text box; with ButtonStyle Ellipsis it shows a "..." button at its right that raises ButtonClick.</summary>
    public class EditBox : TextBox
    {
        Button button;
        EditButtonStyle buttonStyle;

        public event EventHandler ButtonClick;
        public VisualStyle VisualStyle { get; set; }
        public Image ButtonImage { get; set; }

        public EditButtonStyle ButtonStyle
        {
            get => buttonStyle;
            set
            {
                buttonStyle = value;
                if (value == EditButtonStyle.NoButton) { button?.Dispose(); button = null; return; }
                if (button != null) return;
                // ButtonImage is stored but not used: the button here always shows the text "...".
                // The button is also a docked child control, so typed text can run underneath it,
                // whereas the library's edit box draws its button image beside the text.
                button = new Button { Dock = DockStyle.Right, Width = 20, Text = "...", FlatStyle = FlatStyle.Flat, Font = new Font(FontFamily.GenericSansSerif, 6f), Cursor = Cursors.Default, TabStop = false };
                button.Click += (s, e) => OnButtonClick(EventArgs.Empty);
                Controls.Add(button);
            }
        }

        protected virtual void OnButtonClick(EventArgs e) => ButtonClick?.Invoke(this, e);
    }

    /// <summary>An edit box holding a decimal number.</summary>
    public class NumericEditBox : EditBox
    {
        [Browsable(false)]
        public decimal Value
        {
            // Text that does not parse as a number reads as 0. A value that is set is always
            // written with two decimals and the current culture's group separators, while the
            // library's numeric box takes its number of decimals and its format from its own
            // settings.
            get => decimal.TryParse(Text, out var v) ? v : 0m;
            set => Text = value.ToString("N2");
        }
    }
}
