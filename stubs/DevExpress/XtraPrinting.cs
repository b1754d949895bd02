// Stand-in for DevExpress.XtraPrinting (the printing system that a grid view's PrintInitialize
// hands out), written from the program's code: its page settings are used for the print preview,
// its command visibilities are kept.
using System.Collections.Generic;

namespace DevExpress.XtraPrinting
{
    /// <summary>Preview commands, known to the program by number only.</summary>
    public enum PrintingSystemCommand { }

    public enum CommandVisibility { None, Menu, Toolbar, All }

    public class XtraPageSettingsBase
    {
        public bool Landscape { get; set; }
    }

    public class PrintingSystemBase
    {
        internal readonly Dictionary<PrintingSystemCommand, CommandVisibility> Commands = new Dictionary<PrintingSystemCommand, CommandVisibility>();
        public XtraPageSettingsBase PageSettings { get; } = new XtraPageSettingsBase();
        public void SetCommandVisibility(PrintingSystemCommand command, CommandVisibility visibility) { Commands[command] = visibility; }
    }
}
