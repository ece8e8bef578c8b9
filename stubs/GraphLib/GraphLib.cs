// Stand-in for the GraphLib plotting control (not served by any registry): only the members
// RenraDex calls. It draws the samples of its data sources as a line over a grid with
// System.Drawing, with optional hook and VOX level lines.
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace GraphLib
{
    public class cPoint
    {
        public float x;
        public float y;
    }

    public class YLabelModel
    {
        public float Value;
        public float YPosition;
    }

    public class PlotterGraphPaneEx
    {
        public enum LayoutMode { NORMAL, STACKED, VERTICAL_ARRANGED, TILES_VER, TILES_HOR }
    }

    public class DataSource
    {
        public delegate string OnDrawXAxisLabelEvent(DataSource src, int idx);
        public delegate string OnDrawYAxisLabelEvent(DataSource src, float value);
        public OnDrawXAxisLabelEvent OnRenderXAxisLabel;
        public OnDrawYAxisLabelEvent OnRenderYAxisLabel;
        public cPoint[] Samples = new cPoint[0];
        public int Length;
        public bool AutoScaleY;
        public float YMin, YMax = 1, GridDistanceY;

        public void SetDisplayRangeY(float min, float max) { YMin = min; YMax = max; }
        public void SetGridDistanceY(float d) { GridDistanceY = d; }
    }

    public class PlotterDisplayEx : UserControl
    {
        public List<DataSource> DataSources = new List<DataSource>();
        public SmoothingMode Smoothing { get; set; }
        public PlotterGraphPaneEx.LayoutMode PanelLayout { get; set; }
        public Color DashedGridColor { get; set; } = Color.DarkGray;
        public Color SolidGridColor { get; set; } = Color.DarkGray;
        public Color BackgroundColorTop { get; set; } = Color.White;
        public Color BackgroundColorBot { get; set; } = Color.White;
        public bool DoubleBuffering { get { return DoubleBuffered; } set { DoubleBuffered = value; } }
        private float _xMin, _xMax = 1, _gridX;
        private List<YLabelModel> _yLabels = new List<YLabelModel>();
        private int? _hook, _vox;
        private Color _lineColor = Color.DarkGreen;

        public void SetDisplayRangeX(float min, float max) { _xMin = min; _xMax = max; }
        public void SetGridDistanceX(float d) { _gridX = d; }
        public void SetYLabelList(List<YLabelModel> labels) { _yLabels = labels; }
        public void SetHookLevel(bool show, int value) { _hook = show ? value : (int?)null; Invalidate(); }
        public void SetVoxLevel(bool show, int value) { _vox = show ? value : (int?)null; Invalidate(); }

        public void ApplyColorSchema(int schema)
        {
            _lineColor = schema == 4 ? Color.Blue : Color.DarkGreen;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            var g = e.Graphics;
            g.SmoothingMode = Smoothing;
            g.Clear(BackgroundColorTop);
            if (DataSources.Count == 0 || Width < 2 || Height < 2) return;
            DataSource s = DataSources[0];
            float ySpan = s.YMax - s.YMin == 0 ? 1 : s.YMax - s.YMin, xSpan = _xMax - _xMin == 0 ? 1 : _xMax - _xMin;
            PointF P(float x, float y) => new PointF((x - _xMin) * (Width - 1) / xSpan, Height - 1 - (y - s.YMin) * (Height - 1) / ySpan);
            using (var dashed = new Pen(DashedGridColor) { DashStyle = DashStyle.Dash })
            {
                if (_gridX > 0)
                    for (float x = 0; x <= _xMax; x += _gridX)
                    {
                        g.DrawLine(dashed, P(x, s.YMin), P(x, s.YMax));
                        string label = s.OnRenderXAxisLabel?.Invoke(s, (int)x);
                        if (!string.IsNullOrEmpty(label)) g.DrawString(label, Font, Brushes.Black, P(x, s.YMin).X, Height - Font.Height);
                    }
                foreach (YLabelModel l in _yLabels)
                {
                    g.DrawLine(dashed, P(_xMin, l.YPosition), P(_xMax, l.YPosition));
                    string label = s.OnRenderYAxisLabel?.Invoke(s, l.YPosition) ?? l.Value.ToString();
                    g.DrawString(label, Font, Brushes.Black, 0, P(_xMin, l.YPosition).Y - Font.Height);
                }
            }
            if (_hook.HasValue) g.DrawLine(Pens.Red, P(_xMin, _hook.Value), P(_xMax, _hook.Value));
            if (_vox.HasValue) g.DrawLine(Pens.Orange, P(_xMin, _vox.Value), P(_xMax, _vox.Value));
            if (s.Samples != null && s.Samples.Length > 1)
            {
                var points = new PointF[s.Samples.Length];
                for (int i = 0; i < points.Length; i++) points[i] = P(s.Samples[i].x, s.Samples[i].y);
                using (var pen = new Pen(_lineColor)) g.DrawLines(pen, points);
            }
        }
    }
}
