// Stand-in for Janus Ribbon (Ribbon, RibbonTab, OfficeFormAdorner), ButtonBar, CalendarCombo, FilterEditor and
// Schedule.Calendar, written from the program's designers over WinForms controls.
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Janus.Windows.Ribbon
{
    /// <summary>Gives a form the office look; here it only remembers its form.</summary>
    public class OfficeFormAdorner : Component, ISupportInitialize
    {
        public OfficeFormAdorner() { }
        public OfficeFormAdorner(IContainer container) { container?.Add(this); }
        public Form Form { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class RibbonTab : TabPage
    {
        public string Key { get; set; }
    }

    public class RibbonButton
    {
        public Image Image { get; set; }
        public string Key { get; set; }
    }

    public class SuperTipSettings
    {
        public int AutoPopDelay { get; set; }
        public Font Font { get; set; }
        public ImageList ImageList { get; set; }
    }

    /// <summary>A ribbon over a TabControl: each RibbonTab is a tab page.</summary>
    public class Ribbon : TabControl, ISupportInitialize
    {
        /// <summary>
        /// Tabs are the TabControl's own pages. BackstageMenuData, HelpButton and SuperTipComponent
        /// are only held, so none of the backstage menu, help button or super tips that the
        /// library's ribbon shows appear here.
        /// </summary>
        public TabPageCollection Tabs => TabPages;
        public string BackstageMenuData { get; set; }
        public RibbonButton HelpButton { get; } = new RibbonButton();
        public SuperTipSettings SuperTipComponent { get; } = new SuperTipSettings();
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace Janus.Windows.ButtonBar
{
    public class ButtonBar : FlowLayoutPanel, ISupportInitialize
    {
        public ButtonBar() { FlowDirection = FlowDirection.TopDown; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace Janus.Windows.CalendarCombo
{
    public class CalendarCombo : DateTimePicker { }
}

namespace Janus.Windows.FilterEditor
{
    using Janus.Windows.UI.Dock;

    public class FilterEditor : Panel
    {
        public PanelInnerAreaStyle InnerAreaStyle { get; set; }
        public ScrollMode ScrollMode { get => AutoScroll ? ScrollMode.Both : ScrollMode.None; set => AutoScroll = value == ScrollMode.Both; }
        public int ScrollStep { get; set; }
        public Size MinSize { get => MinimumSize; set => MinimumSize = value; }
    }
}

namespace Janus.Windows.Schedule
{
    public class Calendar : MonthCalendar, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }
}
