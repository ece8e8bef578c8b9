/*
 * Draws each buffer of voice bytes as a waveform on a GraphLib plotter, with a play/pause button
 * that decides whether new buffers are shown. Init must run first: it creates the single data
 * source, sets the X range and grid from the buffer size, fixes Y to 0–255 and then applies the
 * byte type. AddValue replaces every sample with one point per byte and decodes A-law in Linear
 * mode. Hook level, vox level and the status image are handed straight to the plotter and the
 * picture box.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using RenraDex.Model;

namespace RenraDex
{
    public partial class ucVoiceSignalPlotter : UserControl
    {
        /// <summary>
        /// Init sets this to true and the button flips it; while it is false, AddValue ignores
        /// incoming buffers.
        /// </summary>
        private bool _isPlaying;
        /// <summary>
        /// Number of samples between X grid lines and labels; RenderXLabel divides by it, so Init
        /// must run before any labels are drawn.
        /// </summary>
        private int _gridDistance;
        private ByteType _byteType;
        private readonly Generals.CustomByteConverter _byteConverter = new Generals.CustomByteConverter();
        public ucVoiceSignalPlotter()
        {
            InitializeComponent();
        }



        public void Init(int bufferSize, ByteType byteType)
        {

            SuspendLayout();
            // A 4096-sample buffer gets 32 labelled divisions (4096 / 128); any other size uses
            // steps of 16, so a 256-sample buffer gets 16 divisions.
            _gridDistance = bufferSize == 4096 ? 128 : 16;
            plotter.Smoothing = System.Drawing.Drawing2D.SmoothingMode.None;
            // Clearing before adding leaves exactly one data source, which the index 0 used in the
            // other methods relies on.
            plotter.DataSources.Clear();
            plotter.SetDisplayRangeX(-1, bufferSize - 1);
            plotter.SetGridDistanceX(_gridDistance);
            plotter.DataSources.Add(new GraphLib.DataSource());
            plotter.DataSources[0].OnRenderXAxisLabel += RenderXLabel;
            plotter.PanelLayout = GraphLib.PlotterGraphPaneEx.LayoutMode.NORMAL;
            plotter.DataSources[0].Length = bufferSize;
            plotter.DataSources[0].AutoScaleY = false;
            // Y is fixed to the byte range instead of auto-scaled, so raw bytes and rescaled
            // linear samples share one axis.
            plotter.DataSources[0].SetDisplayRangeY(0, 255);
            plotter.DataSources[0].OnRenderYAxisLabel = RenderYLabel;
            plotter.ApplyColorSchema(4);
            plotter.DashedGridColor = System.Drawing.Color.DarkRed;
            plotter.Refresh();
            // SetByteType returns early unless a data source exists, so it has to follow the Add
            // above.
            SetByteType(byteType);
            ResumeLayout();
            _isPlaying = true;
        }

        /// <summary>
        /// Shows status icon i from imageList2; any exception, such as an index outside its three
        /// images, is ignored.
        /// </summary>
        public void SetHookReportImage(int i)
        {
            try
            {
                picBoxDC.Visible = true;
                picBoxDC.Image = imageList2.Images[i];
            }
            catch { }
        }
        /// <summary>
        /// Toggles only when paused, so repeated calls never pause; going through the click handler
        /// keeps the button image in step.
        /// </summary>
        public void StartPaly()
        {
            if (!_isPlaying)
            {
                btnPlayPause_Click(null, null);
            }
        }
        private void btnPlayPause_Click(object sender, EventArgs e)
        {
            _isPlaying = !_isPlaying;
            // Index 1 (pause image) is shown while playing and index 0 (play image) while paused.
            btnPlayPause.ImageIndex = _isPlaying ? 1 : 0;
        }

        private string RenderXLabel(GraphLib.DataSource s, int idx)
        {
            // Only indices on a grid line get a label, the division number; with distance 128, idx
            // 256 gives three spaces and "2", and with 16, idx 48 gives "3".
            return (idx % _gridDistance) == 0
                ? "".PadLeft(_gridDistance == 128 ? 3 : 0) + (idx / _gridDistance).ToString()
                : "";
        }

        private string RenderYLabel(GraphLib.DataSource s, float value)
        {
            // Raw mode labels only the exact values listed; Linear mode maps positions 0, 128 and
            // 255 to -1, 0 and 1.
            if (_byteType == ByteType.Raw)
                return (value == 0 || value == 50 || value == 100 || value == 150 || value == 200 || value == 255)
                    ? string.Format("{0:0}", value) : "";
            else
                return (value == 255) ? "1" : (value == 0) ? "-1" : (value == 128) ? "0" : "";
        }

        public void SetByteType(ByteType byteType)
        {
            // Before Init there is no data source, so the call is ignored and the stored type
            // keeps its default.
            if (plotter.DataSources.Count == 0)
                return;
            _byteType = byteType;
            if (byteType == ByteType.Linear)
            {
                // The linear labels sit where the rescaled samples land for the lowest, zero and
                // highest decoded values.
                plotter.SetYLabelList(
                    new List<GraphLib.YLabelModel>
                        {
                            new GraphLib.YLabelModel {Value = -1, YPosition = 0},
                            new GraphLib.YLabelModel {Value = 0, YPosition = 128},
                            new GraphLib.YLabelModel {Value = 1, YPosition = 255}
                        });
                plotter.DataSources[0].SetGridDistanceY(128);
            }
            else
            {
                plotter.SetYLabelList(
            new List<GraphLib.YLabelModel>
                        {
                            new GraphLib.YLabelModel {Value = 0, YPosition = 0},
                            new GraphLib.YLabelModel {Value = 64, YPosition = 64},
                            new GraphLib.YLabelModel {Value = 128, YPosition = 128},
                            new GraphLib.YLabelModel {Value = 192, YPosition = 192},
                            new GraphLib.YLabelModel {Value = 255, YPosition = 255}
                        });
                // Raw mode draws a grid line every 64 byte values, matching the five labels above.
                plotter.DataSources[0].SetGridDistanceY(64);
            }

        }

        public void AddValue(byte[] buffer)
        {
            if (!_isPlaying)
                return;

            // Length follows each buffer rather than the size passed to Init, but the X display
            // range from Init stays as it was.
            plotter.DataSources[0].Length = buffer.Length;
            // In Linear mode each byte is decoded through Alaw2Linear, shifted by 32768 and scaled
            // by 255 / 65536, so a decoded -32768 becomes 0 and 0 becomes about 127; raw bytes are
            // plotted unchanged.
            var points = buffer.Select((b, i) => new GraphLib.cPoint
            {
                x = i,
                y = _byteType == ByteType.Linear ? ((_byteConverter.Alaw2Linear[b] + 32768) * 255) / 65536 : b
            }).ToArray();
            plotter.DataSources[0].Samples = points;
            plotter.Refresh();
        }

        public void SetHookLevel(int iValue)
        {
            // Both level setters pass true with the value, turning the plotter's marker on each
            // time.
            plotter.SetHookLevel(true, iValue);
        }

        public void SetVoxLevel(int iValue)
        {
            plotter.SetVoxLevel(true, iValue);
        }
    }
}
