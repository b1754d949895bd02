// Stand-in for DevExpress.XtraEditors (XtraForm, SimpleButton, CheckEdit, ButtonEdit, PictureEdit,
// the repository items and the Controls enums), over the plain WinForms controls; written from the
// program's designers and code.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors.Controls
{
    public enum BorderStyles { Default, NoBorder, Simple, Flat, HotFlat, UltraFlat, Style3D }
    public enum ButtonPredefines { Ellipsis, Combo, Glyph }
    public enum CameraMenuItemVisibility { Auto, Always, Never }
    public enum PictureSizeMode { Clip, Stretch, Zoom, Squeeze }
    public enum TextEditStyles { Standard, DisableTextEditor, HideTextEditor }

    public class EditorButton
    {
        public EditorButton() : this(ButtonPredefines.Ellipsis) { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        public ButtonPredefines Kind { get; set; }
    }

    public class EditorButtonCollection : Collection<EditorButton>
    {
        internal Action Changed;
        public void AddRange(EditorButton[] buttons) { foreach (var b in buttons) Add(b); Changed?.Invoke(); }
    }

    public class ButtonPressedEventArgs : EventArgs
    {
        public ButtonPressedEventArgs(EditorButton button) { Button = button; }
        public EditorButton Button { get; }
    }

    public delegate void ButtonPressedEventHandler(object sender, ButtonPressedEventArgs e);
}

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>Editor settings shared by a stand-alone editor (its Properties) and a grid column (ColumnEdit).</summary>
    public class RepositoryItem : Component, ISupportInitialize
    {
        public string Name { get; set; }
        public bool AutoHeight { get; set; } = true;
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class RepositoryItemButtonEdit : RepositoryItem
    {
        private int maxLength;
        internal Action Changed;
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        /// <summary>
        /// TextEditStyle is only stored in this stub, and the text box stays editable and visible,
        /// whereas DevExpress makes the text read-only under DisableTextEditor and hides it under
        /// HideTextEditor.
        /// </summary>
        public TextEditStyles TextEditStyle { get; set; }
        public int MaxLength { get { return maxLength; } set { maxLength = value; Changed?.Invoke(); } }
    }

    public class ComboBoxItemCollection : Collection<object> { }

    public class RepositoryItemComboBox : RepositoryItemButtonEdit
    {
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
    }

    public class RepositoryItemCheckEdit : RepositoryItem
    {
        private string caption = "";
        internal Action Changed;
        public string Caption { get { return caption; } set { caption = value; Changed?.Invoke(); } }
    }

    public class RepositoryItemHyperLinkEdit : RepositoryItem
    {
        public bool SingleClick { get; set; }
    }

    public class RepositoryItemPictureEdit : RepositoryItem
    {
        internal Action Changed;
        private BorderStyles borderStyle;
        private PictureSizeMode sizeMode;
        public BorderStyles BorderStyle { get { return borderStyle; } set { borderStyle = value; Changed?.Invoke(); } }
        public PictureSizeMode SizeMode { get { return sizeMode; } set { sizeMode = value; Changed?.Invoke(); } }
        public CameraMenuItemVisibility ShowCameraMenuItem { get; set; }
    }
}

namespace DevExpress.XtraEditors
{
    /// <summary>The icon of an XtraForm, set through IconOptions.Icon.</summary>
    public class FormIconOptions
    {
        private readonly Form form;
        internal FormIconOptions(Form form) { this.form = form; }
        public Icon Icon { get { return form.Icon; } set { form.Icon = value; } }
    }

    public class XtraForm : Form
    {
        public XtraForm() { IconOptions = new FormIconOptions(this); }
        public FormIconOptions IconOptions { get; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();

        protected override void OnLoad(EventArgs e)
        {
            // The Appearance colours are applied once, on load, so later changes do not reach the
            // form in this stub, unlike DevExpress.
            if (Appearance.Options.UseBackColor) BackColor = Appearance.BackColor;
            if (Appearance.Options.UseForeColor) ForeColor = Appearance.ForeColor;
            base.OnLoad(e);
        }
    }

    public class SimpleButton : Button
    {
        public SimpleButton()
        {
            TextImageRelation = TextImageRelation.ImageBeforeText;
            ImageOptions.Changed = () => Image = ImageOptions.Image;
        }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
    }

    public class CheckEdit : CheckBox
    {
        public CheckEdit() { Properties.Changed = () => Text = Properties.Caption; }
        public RepositoryItemCheckEdit Properties { get; } = new RepositoryItemCheckEdit();
        public object MenuManager { get; set; }
    }

    /// <summary>A text box with one push button per editor button on its right.</summary>
    public class ButtonEdit : Control
    {
        private readonly TextBox box = new TextBox { Dock = DockStyle.Fill };

        public ButtonEdit()
        {
            Controls.Add(box);
            // A MaxLength of 0 becomes the TextBox limit of 32767 characters here, while in
            // DevExpress 0 means no limit.
            Properties.Changed = () => box.MaxLength = Properties.MaxLength > 0 ? Properties.MaxLength : 32767;
            Properties.Buttons.Changed = BuildButtons;
            box.TextChanged += (s, e) => OnTextChanged(e);
        }

        public RepositoryItemButtonEdit Properties { get; } = new RepositoryItemButtonEdit();
        public object MenuManager { get; set; }
        public event ButtonPressedEventHandler ButtonClick;
        public event ButtonPressedEventHandler ButtonPressed;

        public override string Text { get { return box.Text; } set { box.Text = value; } }

        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); box.Focus(); }

        private void BuildButtons()
        {
            foreach (var old in Controls.OfType<Button>().ToList()) Controls.Remove(old);
            foreach (var eb in Properties.Buttons)
            {
                var b = new Button { Dock = DockStyle.Right, Width = 20, Text = eb.Kind == ButtonPredefines.Combo ? "v" : "...", TabStop = false };
                var button = eb;
                b.MouseDown += (s, e) => ButtonPressed?.Invoke(this, new ButtonPressedEventArgs(button));
                b.Click += (s, e) => ButtonClick?.Invoke(this, new ButtonPressedEventArgs(button));
                Controls.Add(b);
            }
            box.BringToFront();
        }
    }

    public class PictureEdit : PictureBox
    {
        private object editValue;

        public PictureEdit()
        {
            Properties.Changed = () =>
            {
                BorderStyle = Properties.BorderStyle == BorderStyles.NoBorder ? BorderStyle.None : BorderStyle.Fixed3D;
                // Squeeze is treated as Zoom, so small images are enlarged, while DevExpress's
                // Squeeze keeps an image that fits at its own size.
                SizeMode = Properties.SizeMode == PictureSizeMode.Zoom || Properties.SizeMode == PictureSizeMode.Squeeze ? PictureBoxSizeMode.Zoom
                    : Properties.SizeMode == PictureSizeMode.Stretch ? PictureBoxSizeMode.StretchImage : PictureBoxSizeMode.Normal;
            };
        }

        public RepositoryItemPictureEdit Properties { get; } = new RepositoryItemPictureEdit();

        public object EditValue
        {
            get { return editValue; }
            // Only an Image value is shown in this stub; DevExpress's PictureEdit also shows an
            // image given as a byte array.
            set { editValue = value; Image = value as Image; }
        }
    }
}
