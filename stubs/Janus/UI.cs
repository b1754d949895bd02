// Stand-in for Janus UI (Janus.Windows.UI: command manager, rebars, commands and context menus) and
// Janus EditControls (buttons, check boxes, radio buttons, group boxes, combo boxes), written from the
// program's callers over WinForms controls (ContextMenuStrip items for commands).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Janus.Windows.UI
{
    public enum InheritableBoolean { Default, True, False }
    public enum VisualStyle { Standard, OfficeXP, Office2003, Office2007, Office2010 }
}

namespace Janus.Windows.UI.Dock
{
    public enum PanelVisualStyle { Standard, Office2003, Office2007 }
    public enum PanelInnerAreaStyle { Default, UseFormatStyle }
    public enum ScrollMode { None, Both }
}

namespace Janus.Windows.UI.CommandBars
{
    /// <summary>A command: Key identifies it, Text is what a menu shows; Commands are its drop-down items.</summary>
    public class UICommand
    {
        public UICommand() { }
        public UICommand(string key) { Key = key; }
        public string Key { get; set; }
        public string Name { get; set; }
        public string Text { get; set; }
        public Image Image { get; set; }
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public UICommandCollection Commands { get; } = new UICommandCollection();
    }

    public class UICommandCollection : List<UICommand>
    {
        public UICommand this[string key] => Find(c => c.Key == key);
    }

    public class UIContextMenuCollection : List<UIContextMenu> { }

    public class CommandEventArgs : EventArgs
    {
        public CommandEventArgs(UICommand command) { Command = command; }
        public UICommand Command { get; }
    }

    /// <summary>Holds the form's commands; a command of a menu with no Text or Image takes them from here by Key.</summary>
    public class UICommandManager : Component, ISupportInitialize
    {
        public UICommandManager() { }
        public UICommandManager(IContainer container) { container?.Add(this); }
        public UICommandCollection Commands { get; } = new UICommandCollection();
        public UIContextMenuCollection ContextMenus { get; } = new UIContextMenuCollection();
        public UIContextMenu EditContextMenu { get; } = new UIContextMenu();
        public Control ContainerControl { get; set; }
        public UIRebar TopRebar { get; set; }
        public UIRebar BottomRebar { get; set; }
        public UIRebar LeftRebar { get; set; }
        public UIRebar RightRebar { get; set; }
        public string BuiltInTextsData { get; set; }
        public Guid Id { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A docking area for command bars (the program docks none, so it stays empty).</summary>
    public class UIRebar : Panel, ISupportInitialize
    {
        public UICommandManager CommandManager { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A popup menu of commands over a ContextMenuStrip; clicking an item raises CommandClick.</summary>
    public class UIContextMenu : Component, ISupportInitialize
    {
        public UIContextMenu() { Strip = new ContextMenuStrip(); }
        public event EventHandler<CommandEventArgs> CommandClick;
        public UICommandManager CommandManager { get; set; }
        public UICommandCollection Commands { get; } = new UICommandCollection();
        public string Key { get; set; }
        public InheritableBoolean UseThemes { get; set; }
        public VisualStyle VisualStyle { get; set; }

        /// <summary>The WinForms menu underneath; its items are rebuilt from Commands before each Show.</summary>
        public ContextMenuStrip Strip { get; }

        public void Show(Control control, Point position)
        {
            Build();
            Strip.Show(control, position);
        }

        void Build()
        {
            Strip.Items.Clear();
            foreach (var c in Commands) Strip.Items.Add(Item(c));
        }

        ToolStripItem Item(UICommand c)
        {
            var shared = CommandManager?.Commands[c.Key];
            var item = new ToolStripMenuItem(c.Text ?? shared?.Text ?? c.Key, c.Image ?? shared?.Image)
            {
                Name = c.Key,
                Enabled = c.Enabled && (shared?.Enabled ?? true),
                Visible = c.Visible && (shared?.Visible ?? true)
            };
            foreach (var sub in c.Commands) item.DropDownItems.Add(Item(sub));
            if (c.Commands.Count == 0) item.Click += (s, e) => OnCommandClick(new CommandEventArgs(c));
            return item;
        }

        protected virtual void OnCommandClick(CommandEventArgs e) => CommandClick?.Invoke(this, e);

        public void BeginInit() { }
        public void EndInit() => Build();
    }
}

namespace Janus.Windows.EditControls
{
    using Janus.Windows.UI;
    using Janus.Windows.UI.CommandBars;

    public enum ButtonStyle { Button }
    public enum ComboStyle { Combo, DropDownList }

    /// <summary>A button with its image before its text and a tool tip; with DropDownContextMenu a click opens that menu under it.</summary>
    public class UIButton : Button
    {
        ToolTip tip;
        string toolTipText;

        public UIButton()
        {
            ImageAlign = ContentAlignment.MiddleLeft;
            TextImageRelation = TextImageRelation.ImageBeforeText;
        }

        public ButtonStyle ButtonStyle { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public UIContextMenu DropDownContextMenu { get; set; }

        public string ToolTipText
        {
            get => toolTipText;
            set { toolTipText = value; (tip ?? (tip = new ToolTip())).SetToolTip(this, value); }
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            DropDownContextMenu?.Show(this, new Point(0, Height));
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) tip?.Dispose();
            base.Dispose(disposing);
        }
    }

    public class UICheckBox : CheckBox
    {
        public VisualStyle VisualStyle { get; set; }
    }

    public class UIRadioButton : RadioButton
    {
        public VisualStyle VisualStyle { get; set; }
    }

    public class UIGroupBox : GroupBox, ISupportInitialize
    {
        public Janus.Windows.UI.Dock.PanelVisualStyle VisualStyle { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class UIComboBox : ComboBox
    {
        public VisualStyle VisualStyle { get; set; }

        public ComboStyle ComboStyle
        {
            get => DropDownStyle == ComboBoxStyle.DropDownList ? ComboStyle.DropDownList : ComboStyle.Combo;
            set => DropDownStyle = value == ComboStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
        }
    }
}
