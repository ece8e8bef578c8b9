// Stand-in for DevComponents DotNetBar (Office2007Form, ButtonX, LabelX, PanelEx, TextBoxX, ComboBoxEx,
// CheckBoxX, DataGridViewX, GroupPanel, ProgressBarX, MessageBoxEx, ComboItem): only the members the
// store parts call. Each control derives from its Windows Forms counterpart; the styling members are
// kept as plain values.
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public enum eButtonColor { Flat, BlueOrb, Magenta, OrangeWithBackground }
    public enum eButtonTextAlignment { Left, Center, Right }
    public enum eCheckBoxStyle { CheckBox, RadioButton }
    public enum eDotNetBarStyle { Office2007 }
    public enum eBorderType { None, SingleLine }
    public enum eStyleBorderType { None, Solid }
    public enum eStyleTextAlignment { Near, Center, Far }
    public enum eCornerType { Square, Rounded }
    public enum eColorSchemePart
    {
        None, BarBackground, BarBackground2, BarDockedBorder, ItemText, Lavender, LavenderText,
        PanelBackground, PanelBackground2, PanelBorder, PanelText, Sage, SageText
    }

    public class Office2007Form : Form
    {
        public Font CaptionFont { get; set; }
        public bool EnableGlass { get; set; }
    }

    public class ButtonX : Button
    {
        public eButtonColor ColorTable { get; set; }
        public eButtonTextAlignment TextAlignment { get; set; }
        public Size ImageFixedSize { get; set; }
        public string Tooltip { get; set; }
    }

    public class LabelX : Label { }

    public static class MessageBoxEx
    {
        public static DialogResult Show(string text) { return MessageBox.Show(text); }
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon)
        {
            return MessageBox.Show(text, caption, buttons, icon);
        }
    }

    public class ColorSchemeColor { public eColorSchemePart ColorSchemePart { get; set; } }

    public class ItemStyle
    {
        public StringAlignment Alignment { get; set; }
        public ColorSchemeColor BackColor1 { get; } = new ColorSchemeColor();
        public ColorSchemeColor BackColor2 { get; } = new ColorSchemeColor();
        public ColorSchemeColor BorderColor { get; } = new ColorSchemeColor();
        public ColorSchemeColor ForeColor { get; } = new ColorSchemeColor();
        public eBorderType Border { get; set; }
        public int GradientAngle { get; set; }
    }

    public class PanelEx : Panel
    {
        public Color CanvasColor { get; set; }
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public ItemStyle Style { get; } = new ItemStyle();
    }
}

namespace DevComponents.DotNetBar.Controls
{
    public class TextBoxX : TextBox
    {
        public class BorderStyle { public string Class { get; set; } }
        public BorderStyle Border { get; } = new BorderStyle();
        public Color FocusHighlightColor { get; set; }
        public string WatermarkText { get; set; }
    }

    public class ComboBoxEx : ComboBox { }

    public class CheckBoxX : CheckBox
    {
        public eCheckBoxStyle CheckBoxStyle { get; set; }

        // A radio-button style box unchecks the other radio-button style boxes of its container.
        protected override void OnCheckedChanged(System.EventArgs e)
        {
            if (Checked && CheckBoxStyle == eCheckBoxStyle.RadioButton && Parent != null)
                foreach (Control c in Parent.Controls)
                    if (c != this && c is CheckBoxX x && x.CheckBoxStyle == eCheckBoxStyle.RadioButton) x.Checked = false;
            base.OnCheckedChanged(e);
        }
    }

    public class DataGridViewX : DataGridView { }

    public class ProgressBarX : ProgressBar
    {
        public ProgressBarX() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); }
        public bool TextVisible { get; set; }
    }

    public class ElementStyle
    {
        public eColorSchemePart BackColor2SchemePart { get; set; }
        public int BackColorGradientAngle { get; set; }
        public eColorSchemePart BackColorSchemePart { get; set; }
        public eStyleBorderType BorderBottom { get; set; }
        public int BorderBottomWidth { get; set; }
        public eColorSchemePart BorderColorSchemePart { get; set; }
        public eStyleBorderType BorderLeft { get; set; }
        public int BorderLeftWidth { get; set; }
        public eStyleBorderType BorderRight { get; set; }
        public int BorderRightWidth { get; set; }
        public eStyleBorderType BorderTop { get; set; }
        public int BorderTopWidth { get; set; }
        public int CornerDiameter { get; set; }
        public eCornerType CornerType { get; set; }
        public eStyleTextAlignment TextAlignment { get; set; }
        public eColorSchemePart TextColorSchemePart { get; set; }
        public eStyleTextAlignment TextLineAlignment { get; set; }
    }

    public class GroupPanel : Panel
    {
        public Color CanvasColor { get; set; }
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public ElementStyle Style { get; } = new ElementStyle();
    }
}

namespace DevComponents.Editors
{
    public class ComboItem
    {
        public string Text { get; set; }
        public override string ToString() { return Text; }
    }
}
