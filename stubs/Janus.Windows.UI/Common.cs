// Stands in for Janus.Windows.Common of the outside Janus WinForms library: the visual style manager and its
// colour schemes. Appearance is kept, not applied.
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Janus.Windows.Common
{
    public enum VisualStyle { Standard, OfficeXP, Office2003, Office2007, Office2010, VS2005, VS2010, VS2012, Blue2003 }

    public enum OfficeColorScheme { Blue, Silver, Black, Custom }

    public class JanusColorScheme
    {
        public string Name { get; set; } = "";
        public VisualStyle VisualStyle { get; set; } = VisualStyle.Office2007;
        public OfficeColorScheme OfficeColorScheme { get; set; }
        public Color OfficeCustomColor { get; set; } = Color.Empty;
        public Color HighlightTextColor { get; set; } = SystemColors.HighlightText;
    }

    public class JanusColorSchemeCollection : List<JanusColorScheme>
    {
        public JanusColorScheme this[string name] => Find(s => string.Equals(s.Name, name, System.StringComparison.OrdinalIgnoreCase));
    }

    /// <summary>Holds the colour schemes that the controls name (kept, not applied).</summary>
    public class VisualStyleManager : Component
    {
        public VisualStyleManager() { }
        public VisualStyleManager(IContainer container) { container?.Add(this); }

        public JanusColorSchemeCollection ColorSchemes { get; } = new JanusColorSchemeCollection();
        public string DefaultColorScheme { get; set; } = "";
    }

    /// <summary>Tool tips with a delay; kept for the forms that place one.</summary>
    public class JanusSuperTip : Component
    {
        public JanusSuperTip() { }
        public JanusSuperTip(IContainer container) { container?.Add(this); }
        public int AutoPopDelay { get; set; } = 5000;
        public ImageList ImageList { get; set; }
        public Font Font { get; set; }
    }
}
