// Stands in for DevExpress (DevExpress.XtraEditors): editors, buttons, labels, group boxes and forms built
// on the plain WinForms controls, with the members that 003_InterfacesNoWin7Support calls.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public enum LabelAutoSizeMode { Default, None, Vertical }

    /// <summary>A form with a skin setting.</summary>
    public class XtraForm : Form
    {
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
    }

    /// <summary>Single-line text editor over a TextBox; EditValue and Text are the same value.</summary>
    public class TextEdit : TextBox
    {
        public TextEdit()
        {
            Properties = new RepositoryItemTextEdit(this);
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RepositoryItemTextEdit Properties { get; }

        /// <summary>
        /// EditValue reads back as the control's text, so a number set here returns as a string and
        /// null or DBNull returns as "", whereas DevExpress's TextEdit keeps the object that was
        /// assigned.
        /// </summary>
        [Bindable(true)]
        public object EditValue
        {
            get => Text;
            set => Text = value == null || value is DBNull ? "" : Convert.ToString(value);
        }

        // Mono's X11 window text must be valid UTF-16: an unpaired surrogate (a decoded hidden text can hold one)
        // is shown as U+FFFD instead of failing the window.
        public override string Text
        {
            get => base.Text;
            set
            {
                char[] chars = (value ?? "").ToCharArray();
                for (int i = 0; i < chars.Length; i++)
                {
                    if (char.IsHighSurrogate(chars[i]) && i + 1 < chars.Length && char.IsLowSurrogate(chars[i + 1])) i++;
                    else if (char.IsSurrogate(chars[i])) chars[i] = '\uFFFD';
                }
                base.Text = new string(chars);
            }
        }
    }

    /// <summary>A label over a Label; sizes itself to its text unless AutoSizeMode says otherwise.</summary>
    public class LabelControl : Label
    {
        LabelAutoSizeMode autoSizeMode = LabelAutoSizeMode.Default;
        string toolTip = "";

        public LabelControl()
        {
            AutoSize = true;
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject Appearance { get; }

        public LabelAutoSizeMode AutoSizeMode
        {
            get => autoSizeMode;
            set
            {
                autoSizeMode = value;
                AutoSize = value == LabelAutoSizeMode.Default;
                FitHeight();
            }
        }

        public string ToolTip
        {
            get => toolTip;
            set { toolTip = value ?? ""; ToolTips.Set(this, toolTip); }
        }

        // Vertical: width stays, the height follows the wrapped text.
        void FitHeight()
        {
            if (autoSizeMode != LabelAutoSizeMode.Vertical || Width <= 0) return;
            var need = TextRenderer.MeasureText(Text ?? "", Font, new Size(Width, int.MaxValue), TextFormatFlags.WordBreak);
            Height = Math.Max(need.Height, Font.Height) + Padding.Vertical;
        }

        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); FitHeight(); }
        protected override void OnFontChanged(EventArgs e) { base.OnFontChanged(e); FitHeight(); }
        protected override void OnSizeChanged(EventArgs e) { base.OnSizeChanged(e); FitHeight(); }
    }

    /// <summary>A push button over a Button.</summary>
    public class SimpleButton : Button
    {
        string toolTip = "";

        public SimpleButton()
        {
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
            UseVisualStyleBackColor = true;
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject Appearance { get; }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();

        public string ToolTip
        {
            get => toolTip;
            set { toolTip = value ?? ""; ToolTips.Set(this, toolTip); }
        }
    }

    /// <summary>A check box over a CheckBox; EditValue is Checked, Properties.Caption is Text.</summary>
    public class CheckEdit : CheckBox
    {
        public CheckEdit()
        {
            Properties = new RepositoryItemCheckEdit(this);
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public RepositoryItemCheckEdit Properties { get; }

        [Bindable(true)]
        public object EditValue
        {
            get => Checked;
            set => Checked = value != null && !(value is DBNull) && Convert.ToBoolean(value);
        }
    }

    /// <summary>A captioned panel: the caption is drawn in a bar across the top, the rest holds the child controls.</summary>
    public class GroupControl : Panel, ISupportInitialize
    {
        const int CaptionPad = 4;

        public GroupControl()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint, true);
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) => { Appearance.ApplyTo(this); Invalidate(); };
            AppearanceCaption = new AppearanceObject();
            AppearanceCaption.Changed += (s, e) => { UpdatePadding(); Invalidate(); };
            UpdatePadding();
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject Appearance { get; }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject AppearanceCaption { get; }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();

        [Browsable(true), EditorBrowsable(EditorBrowsableState.Always)]
        public override string Text { get => base.Text; set { base.Text = value; Invalidate(); } }

        Font CaptionFont => AppearanceCaption.Font ?? Font;

        int CaptionHeight => CaptionFont.Height + 2 * CaptionPad;

        void UpdatePadding() => Padding = new Padding(2, CaptionHeight + 1, 2, 2);

        protected override void OnFontChanged(EventArgs e) { base.OnFontChanged(e); UpdatePadding(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            var cap = new Rectangle(0, 0, Width - 1, CaptionHeight);
            using (var back = new SolidBrush(ControlPaint.Dark(BackColor.A == 255 ? BackColor : SystemColors.Control, 0.05f)))
                g.FillRectangle(back, cap);
            using (var pen = new Pen(SystemColors.ControlDark))
            {
                g.DrawRectangle(pen, 0, 0, Width - 1, Height - 1);
                g.DrawLine(pen, 0, CaptionHeight, Width - 1, CaptionHeight);
            }
            var fore = AppearanceCaption.HasForeColor ? AppearanceCaption.ForeColor : ForeColor;
            TextRenderer.DrawText(g, Text ?? "", CaptionFont, new Rectangle(CaptionPad, 0, Width - 2 * CaptionPad, CaptionHeight), fore,
                TextFormatFlags.Left | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | TextFormatFlags.SingleLine);
        }

        public void BeginInit() { }
        public void EndInit() { Invalidate(); }
    }

    /// <summary>A progress bar whose Position is the plain bar's Value.</summary>
    public class ProgressBarControl : ProgressBar
    {
        public int Position
        {
            get => Value;
            set => Value = Math.Max(Minimum, Math.Min(Maximum, value));
        }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum BorderStyles { NoBorder, Default }

    public enum CheckStyles { }
}
