// Stand-in for Infragistics.Win.Misc (labels, buttons, group boxes, panels, grid-bag layout manager),
// each on the nearest WinForms control, with the members the 007 forms name.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.Layout;

namespace Infragistics.Win.Misc
{
    public enum GroupBoxBorderStyle { Default, None, Rectangular, Rectangle3D, RectangularDoubleSolid, RectangularInset, RectangularSolid, HeaderDoubleSolid, HeaderSolid, RoundedSolid }
    public enum GroupBoxCaptionAlignment { Default, Near, Center, Far }

    public class UltraLabel : Label, ISupportInitialize
    {
        private readonly AppearanceHolder appearance;
        private UIElementBorderStyle borderStyleOuter;
        public UltraLabel() { appearance = new AppearanceHolder(this, a => TextAlign = a.ContentAlignment(TextAlign)); }
        public Appearance Appearance { get => appearance.Value; set => appearance.Value = value; }
        public UIElementBorderStyle BorderStyleOuter { get => borderStyleOuter; set { borderStyleOuter = value; BorderStyle = BorderStyles.ToWinForms(value); } }
        public bool UseAppStyling { get; set; } = true;
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class UltraButton : Button, ISupportInitialize
    {
        private readonly AppearanceHolder appearance;
        public UltraButton() { appearance = new AppearanceHolder(this, a => { TextAlign = a.ContentAlignment(TextAlign); if (a.Image is Image i) Image = i; }); }
        public Appearance Appearance { get => appearance.Value; set => appearance.Value = value; }
        public Size ImageSize { get; set; }
        public TextRenderingMode TextRenderingMode { get; set; }
        public bool UseAppStyling { get; set; } = true;
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A GroupBox; with BorderStyle None it draws only its caption.</summary>
    public class UltraGroupBox : GroupBox, ISupportInitialize
    {
        private readonly AppearanceHolder appearance;
        private GroupBoxBorderStyle borderStyle;
        public UltraGroupBox() { appearance = new AppearanceHolder(this, null); HeaderAppearance = new Appearance(); }
        public Appearance Appearance { get => appearance.Value; set => appearance.Value = value; }
        public Appearance HeaderAppearance { get; set; }
        public new GroupBoxBorderStyle BorderStyle { get => borderStyle; set { borderStyle = value; Invalidate(); } }
        public GroupBoxCaptionAlignment CaptionAlignment { get; set; }
        public UIElementBorderStyle HeaderBorderStyle { get; set; }
        public bool UseAppStyling { get; set; } = true;
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>With no caption no room is kept for one: the children sit within the padding alone.</summary>
        public override Rectangle DisplayRectangle => string.IsNullOrEmpty(Text) ? new Rectangle(Padding.Left, Padding.Top, Width - Padding.Horizontal, Height - Padding.Vertical) : base.DisplayRectangle;

        protected override void OnPaint(PaintEventArgs e)
        {
            if (borderStyle != GroupBoxBorderStyle.None) { base.OnPaint(e); return; }
            if (!string.IsNullOrEmpty(Text))
                TextRenderer.DrawText(e.Graphics, Text, Font, new Point(6, 0), Enabled ? ForeColor : SystemColors.GrayText);
        }
    }

    /// <summary>A Panel whose children go on its ClientArea.</summary>
    public class UltraPanel : Panel, ISupportInitialize
    {
        public UltraPanel() { ClientArea = new Panel { Dock = DockStyle.Fill }; Controls.Add(ClientArea); }
        public Panel ClientArea { get; }
        public Appearance Appearance { get; set; } = new Appearance();
        public void BeginInit() { }
        public void EndInit() { }
        // The designer sizes the panel while its layout is suspended, then places the ClientArea's anchored
        // children: the ClientArea takes the panel's size at once, so they keep their distances to its edges.
        protected override void OnSizeChanged(EventArgs e) { base.OnSizeChanged(e); if (ClientArea != null) ClientArea.Size = DisplayRectangle.Size; }
    }

    public class UltraExpandableGroupBoxPanel : Panel { }

    /// <summary>A GroupBox that collapses to its caption when Expanded is False (clicking the caption toggles it).</summary>
    public class UltraExpandableGroupBox : GroupBox, ISupportInitialize
    {
        private bool expanded = true; private Size expandedSize;
        public event EventHandler ExpandedStateChanged;
        public bool Expanded
        {
            get => expanded;
            set
            {
                if (expanded == value) return;
                if (expanded) expandedSize = Size;
                expanded = value;
                Height = value ? (expandedSize.Height > 0 ? expandedSize.Height : Height) : Font.Height + 6;
                foreach (Control c in Controls) c.Visible = value;
                ExpandedStateChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public Size ExpandedSize { get => expanded ? Size : expandedSize; set { expandedSize = value; if (expanded) Size = value; } }
        protected override void OnMouseClick(MouseEventArgs e) { base.OnMouseClick(e); if (e.Y < Font.Height + 4) Expanded = !Expanded; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>
    /// Grid-bag layout manager: keeps each control's constraint and preferred size. The container keeps
    /// the docking layout its controls are given in the designer, which places them the same way.
    /// </summary>
    public class UltraGridBagLayoutManager : Component, ISupportInitialize
    {
        private readonly Dictionary<Control, GridBagConstraint> constraints = new Dictionary<Control, GridBagConstraint>();
        private readonly Dictionary<Control, Size> preferred = new Dictionary<Control, Size>();
        public UltraGridBagLayoutManager() { }
        public UltraGridBagLayoutManager(IContainer container) { container?.Add(this); }
        public Control ContainerControl { get; set; }
        public void SetGridBagConstraint(Control control, GridBagConstraint constraint) => constraints[control] = constraint;
        public void SetPreferredSize(Control control, Size size) => preferred[control] = size;
        public void BeginInit() { }
        public void EndInit() { }
    }
}
