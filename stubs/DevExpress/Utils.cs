// Stands in for DevExpress (DevExpress.Utils): appearance settings that the stand-in controls apply to
// their plain WinForms counterparts, written from the callers in 003_InterfacesNoWin7Support.
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { Default, True }

    public enum HorzAlignment { Default, Center, Far }

    public enum WordWrap { NoWrap = 1 }

    /// <summary>Which parts of an <see cref="AppearanceObject"/> are in force.</summary>
    public class AppearanceOptions
    {
        internal event EventHandler Changed;
        bool useBackColor, useBorderColor, useFont, useForeColor, useTextOptions;
        void Set(ref bool field, bool value) { if (field == value) return; field = value; Changed?.Invoke(this, EventArgs.Empty); }
        public bool UseBackColor { get => useBackColor; set => Set(ref useBackColor, value); }
        public bool UseBorderColor { get => useBorderColor; set => Set(ref useBorderColor, value); }
        public bool UseFont { get => useFont; set => Set(ref useFont, value); }
        public bool UseForeColor { get => useForeColor; set => Set(ref useForeColor, value); }
        public bool UseTextOptions { get => useTextOptions; set => Set(ref useTextOptions, value); }
    }

    /// <summary>Text layout settings of an appearance.</summary>
    public class TextOptions
    {
        internal event EventHandler Changed;
        HorzAlignment hAlignment;
        WordWrap wordWrap;
        public HorzAlignment HAlignment { get => hAlignment; set { hAlignment = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public WordWrap WordWrap { get => wordWrap; set { wordWrap = value; Changed?.Invoke(this, EventArgs.Empty); } }

        internal ContentAlignment ToContentAlignment()
        {
            switch (hAlignment)
            {
                case HorzAlignment.Center: return ContentAlignment.MiddleCenter;
                case HorzAlignment.Far: return ContentAlignment.MiddleRight;
                default: return ContentAlignment.MiddleLeft;
            }
        }

        internal HorizontalAlignment ToHorizontalAlignment()
        {
            switch (hAlignment)
            {
                case HorzAlignment.Center: return HorizontalAlignment.Center;
                case HorzAlignment.Far: return HorizontalAlignment.Right;
                default: return HorizontalAlignment.Left;
            }
        }

        internal DataGridViewContentAlignment ToGridAlignment()
        {
            switch (hAlignment)
            {
                case HorzAlignment.Center: return DataGridViewContentAlignment.MiddleCenter;
                case HorzAlignment.Far: return DataGridViewContentAlignment.MiddleRight;
                default: return DataGridViewContentAlignment.MiddleLeft;
            }
        }
    }

    /// <summary>Colours, font and text layout of one element; the owning control applies them whenever they change.</summary>
    public class AppearanceObject
    {
        internal event EventHandler Changed;
        Color backColor, backColor2, borderColor, foreColor;
        Font font;
        LinearGradientMode gradientMode;

        internal AppearanceObject()
        {
            Options = new AppearanceOptions();
            TextOptions = new TextOptions();
            Options.Changed += (s, e) => OnChanged();
            TextOptions.Changed += (s, e) => OnChanged();
        }

        void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);

        public Color BackColor { get => backColor; set { backColor = value; OnChanged(); } }
        /// <summary>
        /// BackColor2, BorderColor and GradientMode are only kept here. No ApplyTo uses them, so
        /// the gradient backgrounds and borders that DevExpress draws from them do not appear in
        /// this stub.
        /// </summary>
        public Color BackColor2 { get => backColor2; set { backColor2 = value; OnChanged(); } }
        public Color BorderColor { get => borderColor; set { borderColor = value; OnChanged(); } }
        public Color ForeColor { get => foreColor; set { foreColor = value; OnChanged(); } }
        public Font Font { get => font; set { font = value; OnChanged(); } }
        public LinearGradientMode GradientMode { get => gradientMode; set { gradientMode = value; OnChanged(); } }
        public AppearanceOptions Options { get; }
        public TextOptions TextOptions { get; }

        // A colour or font is in force once it is given (or its Use flag is set and it is given).
        internal bool HasBackColor => !backColor.IsEmpty;
        /// <summary>
        /// In DevExpress a colour or font is drawn only while its Use flag in Options is set. This
        /// stub applies any colour or font that is given and ignores UseBackColor, UseForeColor,
        /// UseFont and UseBorderColor; of the Use flags, only UseTextOptions counts, through
        /// HasAlignment.
        /// </summary>
        internal bool HasForeColor => !foreColor.IsEmpty;
        internal bool HasFont => font != null;
        internal bool HasAlignment => Options.UseTextOptions || TextOptions.HAlignment != HorzAlignment.Default;

        /// <summary>Applies colours, font and alignment to a plain control.</summary>
        internal void ApplyTo(Control c)
        {
            if (c == null) return;
            if (HasBackColor)
            {
                // Controls that can't show a see-through background keep their own.
                if (backColor.A == 255 || !(c is TextBoxBase || c is ProgressBar))
                    try { c.BackColor = backColor; } catch (ArgumentException) { }
            }
            if (HasForeColor) c.ForeColor = foreColor;
            if (HasFont) c.Font = font;
            if (HasAlignment)
            {
                if (c is TextBox tb) tb.TextAlign = TextOptions.ToHorizontalAlignment();
                else if (c is Label lb) lb.TextAlign = TextOptions.ToContentAlignment();
                else if (c is ButtonBase bb) bb.TextAlign = TextOptions.ToContentAlignment();
            }
        }

        /// <summary>Applies the appearance to a grid cell style.</summary>
        internal void ApplyTo(DataGridViewCellStyle s)
        {
            if (s == null) return;
            if (HasBackColor && backColor.A == 255) s.BackColor = backColor;
            if (HasForeColor) s.ForeColor = foreColor;
            if (HasFont) s.Font = font;
            if (HasAlignment) s.Alignment = TextOptions.ToGridAlignment();
            if (TextOptions.WordWrap == WordWrap.NoWrap) s.WrapMode = DataGridViewTriState.False;
        }
    }

    /// <summary>Shared tool-tip component behind the ToolTip string properties of the stand-in controls.</summary>
    internal static class ToolTips
    {
        static ToolTip tip;
        internal static void Set(Control c, string text)
        {
            if (tip == null) tip = new ToolTip();
            tip.SetToolTip(c, text ?? "");
        }
    }
}
