// Stands in for DevExpress (DevExpress.XtraGauges): a gauge control that draws its circular and linear gauges
// itself: scale lines with ticks and labels, the needle or level at the scale's Value, and lamps lit by the
// state whose value interval holds the scale's Value. Purely decorative shapes (shape types, shaders) are kept
// as settings. Tick and label formats with a percent part ("P") show the share of the scale's range.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGauges.Base;
using DevExpress.XtraGauges.Core.Base;
using DevExpress.XtraGauges.Core.Drawing;
using DevExpress.XtraGauges.Core.Model;
using DevExpress.XtraGauges.Win.Gauges.Circular;
using DevExpress.XtraGauges.Win.Gauges.Linear;

namespace DevExpress.XtraGauges.Core.Base
{
    /// <summary>A point in a gauge's model space.</summary>
    public struct PointF2D
    {
        public PointF2D(float x, float y) { X = x; Y = y; }
        internal float X { get; }
        internal float Y { get; }
    }
}

namespace DevExpress.XtraGauges.Core.Drawing
{
    /// <summary>Parses colours written as a name ("Red") or as "a, r, g, b" / "r, g, b".</summary>
    internal static class ColorText
    {
        /// <summary>
        /// Only a colour name or three or four comma-separated integers are read. Any other text
        /// gives Color.Empty, and the painters then fall back to their own default colours. This
        /// includes the "Color:White" form that DevExpress brush strings are written in.
        /// </summary>
        internal static Color Parse(string text)
        {
            if (string.IsNullOrWhiteSpace(text)) return Color.Empty;
            var parts = text.Split(',').Select(p => p.Trim()).ToArray();
            if (parts.Length >= 3 && parts.All(p => int.TryParse(p, NumberStyles.Integer, CultureInfo.InvariantCulture, out _)))
            {
                var n = parts.Select(p => Math.Max(0, Math.Min(255, int.Parse(p, CultureInfo.InvariantCulture)))).ToArray();
                return n.Length == 3 ? Color.FromArgb(n[0], n[1], n[2]) : Color.FromArgb(n[0], n[1], n[2], n[3]);
            }
            var c = Color.FromName(text.Trim());
            return c.IsKnownColor ? c : Color.Empty;
        }
    }

    public class BrushObject
    {
        internal Color Color;
    }

    public class SolidBrushObject : BrushObject
    {
        public SolidBrushObject(string color) { Color = ColorText.Parse(color); }
    }

    public class BaseColorShader
    {
        internal Color Color;
    }

    public class OpacityShader : BaseColorShader
    {
        public OpacityShader(string color) { Color = ColorText.Parse(color); }
    }

    public class BaseTextAppearance
    {
        public Font Font { get; set; }
        public BrushObject TextBrush { get; set; }
    }
}

namespace DevExpress.XtraGauges.Core.Model
{
    public enum BackgroundLayerShapeType { CircularHalf_Type2, CircularHalf_Type3, Rectangular_Type9, Rectangular_Type12 }
    public enum EffectLayerShapeType { CircularHalf_Type3 }
    public enum LabelOrientation { TowardsCenter }
    public enum LevelShapeSetType { Bar_Type1 }
    public enum NeedleShapeType { Awl_Type4 }
    public enum StateIndicatorShapeType { StateIndicator_Type2, StateIndicator_Type4, StateIndicator_Type5, StateIndicator_Type8 }
    public enum TickmarkShapeType { FanShape6, FanShape7, FanShape15, FanShape16, FanShape17, FanShape18, Glyph_Type8, Glyph_Type9 }

    public interface IScale { }
    public interface ILabel { }
    public interface IIndicatorState { }

    public interface IMinorTickmark
    {
        float ShapeOffset { get; set; }
        TickmarkShapeType ShapeType { get; set; }
        bool ShowTick { get; set; }
    }

    public interface IMajorTickmark : IMinorTickmark
    {
        string FormatString { get; set; }
        bool ShowText { get; set; }
        float TextOffset { get; set; }
        LabelOrientation TextOrientation { get; set; }
    }

    internal class Tickmark : IMajorTickmark
    {
        public float ShapeOffset { get; set; }
        public TickmarkShapeType ShapeType { get; set; }
        public bool ShowTick { get; set; } = true;
        public string FormatString { get; set; } = "{0}";
        public bool ShowText { get; set; } = true;
        public float TextOffset { get; set; }
        public LabelOrientation TextOrientation { get; set; }
    }

    /// <summary>One state of a lamp: it is on while the scale's value lies in [StartValue, StartValue + IntervalLength].</summary>
    public class ScaleIndicatorState : IIndicatorState
    {
        public float IntervalLength { get; set; }
        public string Name { get; set; } = "";
        public StateIndicatorShapeType ShapeType { get; set; }
        public float StartValue { get; set; }
        internal bool Holds(float v) => v >= StartValue && v <= StartValue + IntervalLength;
    }

    public class IndicatorStateCollection : List<IIndicatorState> { }

    /// <summary>A text on a scale: its Text, or else the scale's value in FormatString.</summary>
    public class ScaleLabel : ILabel
    {
        public BaseTextAppearance AppearanceText { get; } = new BaseTextAppearance();
        public string FormatString { get; set; } = "{0}";
        public string Name { get; set; } = "";
        public PointF2D Position { get; set; }
        public SizeF Size { get; set; }
        public string Text { get; set; } = "";
        public LabelOrientation TextOrientation { get; set; }
    }

    public class LabelCollection : List<ILabel> { }

    /// <summary>Shared drawing helpers of the gauges.</summary>
    internal static class Paint
    {
        internal static string Format(string format, float value, float min, float max)
        {
            var f = string.IsNullOrEmpty(format) ? "{0}" : format;
            object arg = value;
            if (f.IndexOf(":P", StringComparison.OrdinalIgnoreCase) >= 0)
                arg = max > min ? (value - min) / (max - min) : 0f;
            try { return string.Format(CultureInfo.CurrentCulture, f, arg); }
            catch (FormatException) { return value.ToString(CultureInfo.CurrentCulture); }
        }

        internal static float Clamp(float v, float min, float max) => Math.Max(Math.Min(min, max), Math.Min(Math.Max(min, max), v));

        internal static Color StateColor(StateIndicatorShapeType t)
        {
            switch (t)
            {
                case StateIndicatorShapeType.StateIndicator_Type2: return Color.Red;
                case StateIndicatorShapeType.StateIndicator_Type5: return Color.LimeGreen;
                case StateIndicatorShapeType.StateIndicator_Type8: return Color.Orange;
                default: return Color.DimGray;
            }
        }

        internal static void Text(Graphics g, string text, Font font, Color color, PointF center)
        {
            var size = g.MeasureString(text, font);
            using (var b = new SolidBrush(color))
                g.DrawString(text, font, b, center.X - size.Width / 2, center.Y - size.Height / 2);
        }
    }
}

namespace DevExpress.XtraGauges.Base
{
    public interface IGauge { }

    /// <summary>What a gauge does when its control paints it.</summary>
    internal interface IGaugePainter
    {
        Rectangle Bounds { get; }
        void Draw(Graphics g, Control host);
    }

    public class GaugeCollection : List<IGauge> { }
}

namespace DevExpress.XtraGauges.Win
{
    /// <summary>A control that draws its gauges in their bounds.</summary>
    public class GaugeControl : Control
    {
        public GaugeControl()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint
                | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
        }

        /// <summary>
        /// AutoLayout is only stored. Each gauge is drawn in its own Bounds, or over the whole
        /// client area when Bounds is empty, whereas DevExpress arranges the gauges itself while
        /// AutoLayout is true.
        /// </summary>
        public bool AutoLayout { get; set; } = true;
        public DevExpress.XtraEditors.Controls.BorderStyles BorderStyle { get; set; } = DevExpress.XtraEditors.Controls.BorderStyles.Default;
        public GaugeCollection Gauges { get; } = new GaugeCollection();

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
            foreach (var gauge in Gauges.OfType<IGaugePainter>())
            {
                var state = e.Graphics.Save();
                try { gauge.Draw(e.Graphics, this); }
                finally { e.Graphics.Restore(state); }
            }
            if (BorderStyle != DevExpress.XtraEditors.Controls.BorderStyles.NoBorder)
                ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid);
        }
    }
}

namespace DevExpress.XtraGauges.Win.Gauges.Circular
{
    /// <summary>An arc scale: values from 0 to MaxValue spread from StartAngle to EndAngle (degrees, clockwise from 3 o'clock).</summary>
    public class ArcScaleComponent : IScale, ISupportInitialize
    {
        float value;
        internal Control Host;
        readonly Tickmark major = new Tickmark(), minor = new Tickmark();

        public BaseTextAppearance AppearanceTickmarkText { get; } = new BaseTextAppearance();
        public PointF2D Center { get; set; } = new PointF2D(125, 125);
        public float EndAngle { get; set; } = 30;
        public int MajorTickCount { get; set; } = 11;
        public IMajorTickmark MajorTickmark => major;
        public float MaxValue { get; set; } = 100;
        public IMinorTickmark MinorTickmark => minor;
        public string Name { get; set; } = "";
        public float RadiusX { get; set; } = 100;
        public float RadiusY { get; set; } = 100;
        public float StartAngle { get; set; } = -210;
        /// <summary>
        /// The minimum is fixed at 0 in this stub, while the DevExpress arc scale has a settable
        /// MinValue.
        /// </summary>
        internal float MinValue => 0;

        public float Value
        {
            get => value;
            set { this.value = value; Host?.Invalidate(); }
        }

        internal float AngleOf(float v)
        {
            float t = MaxValue > MinValue ? (Paint.Clamp(v, MinValue, MaxValue) - MinValue) / (MaxValue - MinValue) : 0;
            return StartAngle + t * (EndAngle - StartAngle);
        }

        internal PointF At(float angle, float radiusShift)
        {
            double a = angle * Math.PI / 180;
            return new PointF(Center.X + (float)Math.Cos(a) * (RadiusX + radiusShift), Center.Y + (float)Math.Sin(a) * (RadiusY + radiusShift));
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class ArcScaleBackgroundLayerComponent : ISupportInitialize
    {
        public ArcScaleComponent ArcScale { get; set; }
        public string Name { get; set; } = "";
        public PointF2D ScaleCenterPos { get; set; }
        public BackgroundLayerShapeType ShapeType { get; set; }
        public SizeF Size { get; set; }
        public int ZOrder { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class ArcScaleEffectLayerComponent : ISupportInitialize
    {
        public ArcScaleComponent ArcScale { get; set; }
        public string Name { get; set; } = "";
        public PointF2D ScaleCenterPos { get; set; }
        public BaseColorShader Shader { get; set; }
        public EffectLayerShapeType ShapeType { get; set; }
        public SizeF Size { get; set; }
        public int ZOrder { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A needle pointing at its scale's value, from StartOffset out to the scale radius plus EndOffset.</summary>
    public class ArcScaleNeedleComponent : ISupportInitialize
    {
        public ArcScaleComponent ArcScale { get; set; }
        public float EndOffset { get; set; }
        public string Name { get; set; } = "";
        public NeedleShapeType ShapeType { get; set; }
        public float StartOffset { get; set; }
        public int ZOrder { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class ArcScaleComponentCollection : List<ArcScaleComponent> { }
    public class ArcScaleBackgroundLayerComponentCollection : List<ArcScaleBackgroundLayerComponent> { }
    public class ArcScaleEffectLayerComponentCollection : List<ArcScaleEffectLayerComponent> { }
    public class ArcScaleNeedleComponentCollection : List<ArcScaleNeedleComponent> { }

    /// <summary>A round gauge; its model space (250 x 250) is fitted into Bounds.</summary>
    public class CircularGauge : IGauge, IGaugePainter, ISupportInitialize
    {
        const float Model = 250f;

        public ArcScaleBackgroundLayerComponentCollection BackgroundLayers { get; } = new ArcScaleBackgroundLayerComponentCollection();
        public Rectangle Bounds { get; set; }
        public ArcScaleEffectLayerComponentCollection EffectLayers { get; } = new ArcScaleEffectLayerComponentCollection();
        public string Name { get; set; } = "";
        public ArcScaleNeedleComponentCollection Needles { get; } = new ArcScaleNeedleComponentCollection();
        public ArcScaleComponentCollection Scales { get; } = new ArcScaleComponentCollection();

        public void BeginInit() { }
        public void EndInit() { }

        void IGaugePainter.Draw(Graphics g, Control host)
        {
            var b = Bounds.IsEmpty ? host.ClientRectangle : Bounds;
            float s = Math.Min(b.Width, b.Height) / Model;
            g.TranslateTransform(b.X + (b.Width - Model * s) / 2, b.Y + (b.Height - Model * s) / 2);
            g.ScaleTransform(s, s);

            // ZOrder sorts only within one kind of component. Backgrounds, scales, needles and
            // effect layers are drawn in that fixed sequence, while DevExpress orders all of a
            // gauge's components together by ZOrder, with lower values nearer the front.
            foreach (var layer in BackgroundLayers.Where(l => l.ArcScale != null).OrderByDescending(l => l.ZOrder))
            {
                var sc = layer.ArcScale;
                // The layer's Size and ScaleCenterPos are not read; the disc is sized from the
                // scale's radii and centre, whereas DevExpress places and sizes the layer by those
                // values.
                float r = Math.Max(sc.RadiusX, sc.RadiusY) + (layer.ZOrder > 0 ? 12 : 20);
                var rect = new RectangleF(sc.Center.X - r, sc.Center.Y - r, 2 * r, 2 * r);
                float from = Math.Min(sc.StartAngle, sc.EndAngle) - 8, sweep = Math.Abs(sc.EndAngle - sc.StartAngle) + 16;
                using (var brush = new LinearGradientBrush(rect, layer.ZOrder > 0 ? Color.WhiteSmoke : Color.Gray, layer.ZOrder > 0 ? Color.Silver : Color.DimGray, 90f))
                    g.FillPie(brush, rect.X, rect.Y, rect.Width, rect.Height, from, sweep);
            }

            foreach (var sc in Scales)
            {
                sc.Host = host;
                var font = sc.AppearanceTickmarkText.Font ?? host.Font;
                var textColor = sc.AppearanceTickmarkText.TextBrush?.Color ?? Color.Black;
                if (textColor.IsEmpty) textColor = Color.Black;
                using (var pen = new Pen(Color.Black, 2f))
                    g.DrawArc(pen, sc.Center.X - sc.RadiusX, sc.Center.Y - sc.RadiusY, 2 * sc.RadiusX, 2 * sc.RadiusY,
                        Math.Min(sc.StartAngle, sc.EndAngle), Math.Abs(sc.EndAngle - sc.StartAngle));
                int n = Math.Max(2, sc.MajorTickCount);
                for (int i = 0; i < n; i++)
                {
                    float v = sc.MinValue + i * (sc.MaxValue - sc.MinValue) / (n - 1);
                    float a = sc.AngleOf(v);
                    if (sc.MajorTickmark.ShowTick)
                        using (var pen = new Pen(Color.Black, 2f)) g.DrawLine(pen, sc.At(a, -10), sc.At(a, 0));
                    if (i < n - 1 && sc.MinorTickmark.ShowTick)
                    {
                        float mid = sc.AngleOf(v + (sc.MaxValue - sc.MinValue) / (n - 1) / 2);
                        using (var pen = new Pen(Color.Black, 1f)) g.DrawLine(pen, sc.At(mid, -5), sc.At(mid, 0));
                    }
                    if (sc.MajorTickmark.ShowText)
                        Paint.Text(g, Paint.Format(sc.MajorTickmark.FormatString, v, sc.MinValue, sc.MaxValue), font, textColor,
                            sc.At(a, -Math.Max(sc.MajorTickmark.TextOffset, 10)));
                }
            }

            foreach (var needle in Needles.Where(x => x.ArcScale != null).OrderByDescending(x => x.ZOrder))
            {
                var sc = needle.ArcScale;
                float a = sc.AngleOf(sc.Value);
                float r = Math.Min(sc.RadiusX, sc.RadiusY);
                var from = sc.At(a, Math.Min(needle.StartOffset, r + needle.EndOffset) - r);
                var to = sc.At(a, needle.EndOffset);
                using (var pen = new Pen(Color.Firebrick, 4f) { StartCap = LineCap.Round, EndCap = LineCap.Triangle })
                    g.DrawLine(pen, from, to);
            }

            foreach (var fx in EffectLayers.Where(x => x.ArcScale != null && x.Shader != null && !x.Shader.Color.IsEmpty))
            {
                var sc = fx.ArcScale;
                float r = Math.Max(sc.RadiusX, sc.RadiusY) + 12;
                var shade = Color.FromArgb(Math.Min(60, (int)fx.Shader.Color.A), fx.Shader.Color);
                using (var brush = new SolidBrush(shade))
                    g.FillPie(brush, sc.Center.X - r, sc.Center.Y - r, 2 * r, 2 * r, Math.Min(sc.StartAngle, sc.EndAngle) - 8, Math.Abs(sc.EndAngle - sc.StartAngle) + 16);
            }
        }
    }
}

namespace DevExpress.XtraGauges.Win.Gauges.Linear
{
    /// <summary>A straight scale from StartPoint (MinValue) to EndPoint (MaxValue).</summary>
    public class LinearScaleComponent : IScale, ISupportInitialize
    {
        float value;
        internal Control Host;
        readonly Tickmark major = new Tickmark(), minor = new Tickmark();

        public BaseTextAppearance AppearanceTickmarkText { get; } = new BaseTextAppearance();
        public PointF2D EndPoint { get; set; } = new PointF2D(62.5f, 20);
        public LabelCollection Labels { get; } = new LabelCollection();
        public int MajorTickCount { get; set; } = 6;
        public IMajorTickmark MajorTickmark => major;
        public float MaxValue { get; set; } = 100;
        public int MinorTickCount { get; set; } = 1;
        public IMinorTickmark MinorTickmark => minor;
        public float MinValue { get; set; }
        public string Name { get; set; } = "";
        public PointF2D StartPoint { get; set; } = new PointF2D(62.5f, 230);

        public float Value
        {
            get => value;
            set { this.value = value; Host?.Invalidate(); }
        }

        internal PointF At(float v)
        {
            float t = MaxValue != MinValue ? (Paint.Clamp(v, MinValue, MaxValue) - MinValue) / (MaxValue - MinValue) : 0;
            return new PointF(StartPoint.X + t * (EndPoint.X - StartPoint.X), StartPoint.Y + t * (EndPoint.Y - StartPoint.Y));
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class LinearScaleBackgroundLayerComponent : ISupportInitialize
    {
        public LinearScaleComponent LinearScale { get; set; }
        public string Name { get; set; } = "";
        public PointF2D ScaleEndPos { get; set; }
        public PointF2D ScaleStartPos { get; set; }
        public BackgroundLayerShapeType ShapeType { get; set; }
        public int ZOrder { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A bar along its scale from the start up to the scale's value.</summary>
    public class LinearScaleLevelComponent : ISupportInitialize
    {
        public LinearScaleComponent LinearScale { get; set; }
        public string Name { get; set; } = "";
        public LevelShapeSetType ShapeType { get; set; }
        public int ZOrder { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A lamp at Center whose colour is that of the state holding its scale's value.</summary>
    public class LinearScaleStateIndicatorComponent : ISupportInitialize
    {
        public PointF2D Center { get; set; }
        public IScale IndicatorScale { get; set; }
        public string Name { get; set; } = "";
        public SizeF Size { get; set; }
        public IndicatorStateCollection States { get; } = new IndicatorStateCollection();
        public int ZOrder { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class LinearScaleComponentCollection : List<LinearScaleComponent> { }
    public class LinearScaleBackgroundLayerComponentCollection : List<LinearScaleBackgroundLayerComponent> { }
    public class LinearScaleLevelComponentCollection : List<LinearScaleLevelComponent> { }
    public class LinearScaleStateIndicatorComponentCollection : List<LinearScaleStateIndicatorComponent> { }

    /// <summary>A straight gauge; its model space (125 x 250) is fitted into Bounds.</summary>
    public class LinearGauge : IGauge, IGaugePainter, ISupportInitialize
    {
        const float ModelW = 125f, ModelH = 250f;

        public LinearScaleBackgroundLayerComponentCollection BackgroundLayers { get; } = new LinearScaleBackgroundLayerComponentCollection();
        public Rectangle Bounds { get; set; }
        public LinearScaleStateIndicatorComponentCollection Indicators { get; } = new LinearScaleStateIndicatorComponentCollection();
        public LinearScaleLevelComponentCollection Levels { get; } = new LinearScaleLevelComponentCollection();
        public string Name { get; set; } = "";
        public LinearScaleComponentCollection Scales { get; } = new LinearScaleComponentCollection();

        public void BeginInit() { }
        public void EndInit() { }

        void IGaugePainter.Draw(Graphics g, Control host)
        {
            var b = Bounds.IsEmpty ? host.ClientRectangle : Bounds;
            float s = Math.Min(b.Width / ModelW, b.Height / ModelH);
            g.TranslateTransform(b.X + (b.Width - ModelW * s) / 2, b.Y + (b.Height - ModelH * s) / 2);
            g.ScaleTransform(s, s);

            if (BackgroundLayers.Count > 0)
                using (var path = new GraphicsPath())
                using (var brush = new LinearGradientBrush(new RectangleF(0, 0, ModelW, ModelH), Color.Gray, Color.DimGray, 0f))
                {
                    const float r = 20;
                    path.AddArc(4, 4, r, r, 180, 90);
                    path.AddArc(ModelW - 4 - r, 4, r, r, 270, 90);
                    path.AddArc(ModelW - 4 - r, ModelH - 4 - r, r, r, 0, 90);
                    path.AddArc(4, ModelH - 4 - r, r, r, 90, 90);
                    path.CloseFigure();
                    g.FillPath(brush, path);
                }

            foreach (var level in Levels.Where(l => l.LinearScale != null).OrderByDescending(l => l.ZOrder))
            {
                var sc = level.LinearScale;
                var from = sc.At(sc.MinValue);
                var to = sc.At(sc.Value);
                using (var pen = new Pen(Color.OrangeRed, 10f) { StartCap = LineCap.Round, EndCap = LineCap.Flat })
                    g.DrawLine(pen, from, to);
            }

            foreach (var sc in Scales)
            {
                sc.Host = host;
                var font = sc.AppearanceTickmarkText.Font ?? host.Font;
                var textColor = sc.AppearanceTickmarkText.TextBrush?.Color ?? Color.White;
                if (textColor.IsEmpty) textColor = Color.White;
                int n = Math.Max(2, sc.MajorTickCount);
                float step = (sc.MaxValue - sc.MinValue) / (n - 1);
                for (int i = 0; i < n; i++)
                {
                    float v = sc.MinValue + i * step;
                    var p = sc.At(v);
                    if (sc.MajorTickmark.ShowTick)
                        using (var pen = new Pen(Color.White, 2f))
                            g.DrawLine(pen, p.X + sc.MajorTickmark.ShapeOffset, p.Y, p.X + sc.MajorTickmark.ShapeOffset + 12, p.Y);
                    if (i < n - 1 && sc.MinorTickmark.ShowTick)
                        for (int k = 1; k <= sc.MinorTickCount; k++)
                        {
                            var m = sc.At(v + step * k / (sc.MinorTickCount + 1));
                            using (var pen = new Pen(Color.WhiteSmoke, 1f))
                                g.DrawLine(pen, m.X + sc.MinorTickmark.ShapeOffset, m.Y, m.X + sc.MinorTickmark.ShapeOffset + 6, m.Y);
                        }
                    if (sc.MajorTickmark.ShowText)
                        Paint.Text(g, Paint.Format(sc.MajorTickmark.FormatString, v, sc.MinValue, sc.MaxValue), font, textColor,
                            new PointF(p.X + sc.MajorTickmark.TextOffset, p.Y));
                }
                foreach (var label in sc.Labels.OfType<ScaleLabel>())
                {
                    var text = !string.IsNullOrEmpty(label.Text) ? label.Text : Paint.Format(label.FormatString, sc.Value, sc.MinValue, sc.MaxValue);
                    var color = label.AppearanceText.TextBrush?.Color ?? Color.Black;
                    Paint.Text(g, text, label.AppearanceText.Font ?? font, color.IsEmpty ? Color.Black : color, new PointF(label.Position.X, label.Position.Y));
                }
            }

            foreach (var lamp in Indicators.OrderByDescending(i => i.ZOrder))
            {
                // Only a linear scale's value is read, so any other IScale, or none, counts as
                // value 0. The first state whose interval holds that value gives the colour.
                float v = lamp.IndicatorScale is LinearScaleComponent ls ? ls.Value : 0;
                var state = lamp.States.OfType<ScaleIndicatorState>().FirstOrDefault(st => st.Holds(v));
                var color = state != null ? Paint.StateColor(state.ShapeType) : Color.DimGray;
                var rect = new RectangleF(lamp.Center.X - lamp.Size.Width / 2, lamp.Center.Y - lamp.Size.Height / 2, lamp.Size.Width, lamp.Size.Height);
                using (var brush = new SolidBrush(color)) g.FillRectangle(brush, rect);
                using (var pen = new Pen(Color.Black, 1f)) g.DrawRectangle(pen, rect.X, rect.Y, rect.Width, rect.Height);
            }
        }
    }
}
