/*
 * Builds a hex dump of a byte stream, 16 values per line, showing raw bytes or, when IsLinear is
 * set, A-law bytes decoded to 16-bit linear values. AddValue adds text to in-memory buffers, and
 * PrintBytes copies the text to the text box on the UI thread and then resets every buffer and
 * counter for the next dump. Bytes are ignored until the Load event turns playing on.
 */
using System;
using System.Windows.Forms;
using RenraDex.Properties;

namespace RenraDex
{
    public partial class ucVoiceSignalStreamDump : UserControl
    {
        private bool _isPlaying;
        private int _byteCount;
        private int _lineCount;
        private string _str;
        private string _content;
        private readonly Generals.CustomByteConverter _customByteConverter = new Generals.CustomByteConverter();

        /// <summary>
        /// Marked volatile because AddValue and PrintBytes read it; it also chooses the header
        /// column spacing.
        /// </summary>
        public volatile bool IsLinear;
        public ucVoiceSignalStreamDump()
        {
            InitializeComponent();
            lblColumnIndex.Font = txtStreamText.Font = new System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, txtStreamText.Font.Size);

        }

        private void btnPlayPause_Click(object sender, EventArgs e)
        {
            _isPlaying = !_isPlaying;
            btnPlayPause.ImageIndex = _isPlaying ? 1 : 0;
        }

        public void AddValue(byte b)
        {
            if (!_isPlaying)
                return;
            if (IsLinear)
            {
                var c = Convert.ToInt16(_customByteConverter.Alaw2Linear[b]);
                // Linear values print as four hex digits in a five-wide cell; raw bytes as two
                // digits in a four-wide cell, so 0x7 becomes "  07".
                _str += c.ToString("X").PadLeft(4, '0').PadLeft(5);
            }
            else
                _str += b.ToString("X").PadLeft(2, '0').PadLeft(4);
            _byteCount++;
            if (_byteCount < 16)
                return;
            if (_lineCount != 0 && _lineCount % 8 != 0 && _lineCount % 4 == 0)
                _content += "".PadRight(IsLinear ? 9 : 10) + "".PadRight(79, '-') + Environment.NewLine;
            if (_lineCount % 8 == 0)
            {
                _content += ((_lineCount / 8 > 0) ? Environment.NewLine : "") + (_lineCount / 8).ToString().PadRight(8) + _str + Environment.NewLine;
            }
            else
                _content += "".PadRight(8) + _str + Environment.NewLine;
            _str = "";
            _byteCount = 0;
            _lineCount++;
        }

        public void PrintBytes()
        {
            // Invoke runs the update on the control's thread and waits for it to finish, so the
            // resets below happen only after the text has been shown.
            Invoke(new Action(() =>
            {
                txtStreamText.Text = _content;
                lblColumnIndex.Text = IsLinear ? "          00   01   02   03   04   05   06   07   08   09   0A   0B   0C   0D   0E   0F" :
                    "          00  01  02  03  04  05  06  07  08  09  0A  0B  0C  0D  0E  0F";
            }));
            _content = string.Empty;
            _str = string.Empty;
            _byteCount = 0;
            _lineCount = 0;
        }

        private void VoiceSignalStreamDump_Load(object sender, EventArgs e)
        {
            _isPlaying = true;
            btnPlayPause.ImageIndex = _isPlaying ? 1 : 0;
            _byteCount = 0;
            _lineCount = 0;
        }

        private void btnClear_Click(object sender, EventArgs e)
        {
            txtStreamText.Clear();
        }
    }
}
