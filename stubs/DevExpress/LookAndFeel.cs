// Stands in for DevExpress (DevExpress.LookAndFeel): skin choices are kept as plain settings; the stand-in
// controls are drawn by WinForms.
using System.ComponentModel;

namespace DevExpress.LookAndFeel
{
    /// <summary>Skin settings of one control (kept, not drawn).</summary>
    public class UserLookAndFeel
    {
        public string SkinName { get; set; } = "";
        public bool UseDefaultLookAndFeel { get; set; } = true;
    }

    /// <summary>Application-wide skin component (kept, not drawn).</summary>
    public class DefaultLookAndFeel : Component
    {
        public DefaultLookAndFeel(IContainer container) { container?.Add(this); }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
    }
}
