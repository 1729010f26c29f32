// Stand-in for GrapeCity ActiveReports' WinForms viewer (GrapeCity.ActiveReports.Viewer.Win.Viewer): a
// scrolling control that shows the document's pages one under the other as images, redrawn when a run lays
// the pages out. The sidebar panels the designer code sets are plain settings; the viewer shows no sidebar.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Drawing;
using System.Windows.Forms;
using SectionDocument = GrapeCity.ActiveReports.Document.SectionDocument;

namespace GrapeCity.ActiveReports.Viewer.Win
{
    /// <summary>
    /// Sidebar and its panels, CurrentPage and PreviewPages only store their values here. Setting
    /// Document, or the document raising PagesChanged, disposes the previous page images and
    /// renders each page again at 96 dpi into its own bordered picture box.
    /// </summary>
    public class SidebarPanel
    {
        public ContextMenu ContextMenu { get; set; }
        public int Width { get; set; } = 200;
        public bool Enabled { get; set; } = true;
    }

    public class Sidebar
    {
        public SidebarPanel ParametersPanel { get; } = new SidebarPanel();
        public SidebarPanel SearchPanel { get; } = new SidebarPanel();
        public SidebarPanel ThumbnailsPanel { get; } = new SidebarPanel();
        public SidebarPanel TocPanel { get; } = new SidebarPanel();
        public int Width { get; set; } = 200;
    }

    public class Viewer : UserControl
    {
        private const float Dpi = 96f;
        private SectionDocument document;
        private readonly FlowLayoutPanel pages;

        public Viewer()
        {
            pages = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoScroll = true, FlowDirection = FlowDirection.TopDown, WrapContents = false, BackColor = SystemColors.AppWorkspace };
            Controls.Add(pages);
        }

        public Sidebar Sidebar { get; } = new Sidebar();
        public int CurrentPage { get; set; }
        public int PreviewPages { get; set; }

        public SectionDocument Document
        {
            get { return document; }
            set
            {
                if (document != null) document.PagesChanged -= OnPagesChanged;
                document = value;
                if (document != null) document.PagesChanged += OnPagesChanged;
                ShowPages();
            }
        }

        private void OnPagesChanged(object sender, EventArgs e)
        {
            ShowPages();
        }

        private void ShowPages()
        {
            pages.SuspendLayout();
            List<PictureBox> old = pages.Controls.OfType<PictureBox>().ToList();
            pages.Controls.Clear();
            foreach (PictureBox pb in old)
            {
                Image image = pb.Image;
                pb.Dispose();
                if (image != null) image.Dispose();
            }
            if (document != null)
                foreach (var page in document.Pages)
                {
                    Bitmap bmp = page.ToBitmap(Dpi);
                    pages.Controls.Add(new PictureBox { Image = bmp, Size = bmp.Size, Margin = new Padding(12), BorderStyle = BorderStyle.FixedSingle });
                }
            pages.ResumeLayout();
        }
    }
}
