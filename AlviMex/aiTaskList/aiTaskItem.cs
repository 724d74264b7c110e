using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

//-----------------------------------------------------------
// aiTaskItem
// Notes:   One item of an aiTaskList. The list places it,
//          numbers it and sets its style; the item paints
//          itself, reports clicks and starts a drag with
//          itself as the data.
//-----------------------------------------------------------
namespace AlviMex
{
    [ToolboxItem(false)]
    public class aiTaskItem : Control
    {
        //-------------------------------------------------------------
        // internal vars
        //-------------------------------------------------------------
        private int _Index = -1;
        private bool _IsSelected = false;
        private bool _IsItemMouseDown = false;
        private bool _InUpdate = false;
        private bool _UseBlendStyle = false;
        private Color _DragBorderColor = Color.Khaki;
        private Color _SelectedBorderColor = Color.Blue;
        private SmoothingMode _PaintMode = SmoothingMode.HighSpeed;
        private Rectangle _DragBox = Rectangle.Empty;

        //-------------------------------------------------------------
        // events
        //-------------------------------------------------------------
        public delegate void TaskItemClickHandler(object sender, MouseEventArgs e, AITaskItemEventArgs ItemArgs);
        [Category("Task Item"), Description("Raised when the user clicks the task item")]
        public event TaskItemClickHandler TaskItemClick;

        //-------------------------------------------------------------
        // constructers
        //-------------------------------------------------------------
        public aiTaskItem()
        {
            this.SetStyle(ControlStyles.AllPaintingInWmPaint, true);
            this.SetStyle(ControlStyles.UserPaint, true);
            this.SetStyle(ControlStyles.DoubleBuffer, true);
            this.SetStyle(ControlStyles.ResizeRedraw, true);
            this.SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            this.BackColor = Color.Transparent;
            this.Dock = DockStyle.Top;
            this.Height = 24;
        }

        //-------------------------------------------------------------
        // properties
        //-------------------------------------------------------------
        [Browsable(false)]
        public int Index
        {
            set { _Index = value; }
            get { return _Index; }
        }

        [Browsable(false)]
        public bool IsSelected
        {
            set
            {
                _IsSelected = value;
                this.Invalidate();
            }
            get { return _IsSelected; }
        }

        [Browsable(false)]
        public bool IsItemMouseDown
        {
            set
            {
                _IsItemMouseDown = value;
                this.Invalidate();
            }
            get { return _IsItemMouseDown; }
        }

        /// <summary>
        /// Set by the list while it rearranges its items; painting waits until it is cleared.
        /// </summary>
        [Browsable(false)]
        public bool InUpdate
        {
            set
            {
                _InUpdate = value;
                if (!value)
                {
                    this.Invalidate();
                }
            }
            get { return _InUpdate; }
        }

        [Category("Style Options")]
        public bool UseBlendStyle
        {
            set
            {
                _UseBlendStyle = value;
                this.Invalidate();
            }
            get { return _UseBlendStyle; }
        }

        [Category("Style Options")]
        public Color DragBorderColor
        {
            set
            {
                _DragBorderColor = value;
                this.Invalidate();
            }
            get { return _DragBorderColor; }
        }

        [Category("Style Options")]
        public Color SelectedBorderColor
        {
            set
            {
                _SelectedBorderColor = value;
                this.Invalidate();
            }
            get { return _SelectedBorderColor; }
        }

        [Category("Style Options")]
        public SmoothingMode PaintMode
        {
            set
            {
                _PaintMode = value;
                this.Invalidate();
            }
            get { return _PaintMode; }
        }

        //-------------------------------------------------------------
        // mouse: click and drag
        //-------------------------------------------------------------
        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            // The list clears every item's mouse-down flag when it selects this one, so the flag
            // is set after the click is reported.
            if (TaskItemClick != null)
            {
                TaskItemClick(this, e, new AITaskItemEventArgs(this));
            }
            if (e.Button == MouseButtons.Left)
            {
                Size ds = SystemInformation.DragSize;
                _DragBox = new Rectangle(e.X - ds.Width / 2, e.Y - ds.Height / 2, ds.Width, ds.Height);
                IsItemMouseDown = true;
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (_IsItemMouseDown && e.Button == MouseButtons.Left && !_DragBox.Contains(e.X, e.Y))
            {
                this.DoDragDrop(this, DragDropEffects.Move);
                IsItemMouseDown = false;
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            IsItemMouseDown = false;
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            this.Invalidate();
        }

        //-------------------------------------------------------------
        // painting
        //-------------------------------------------------------------
        protected override void OnPaint(PaintEventArgs e)
        {
            if (_InUpdate)
            {
                return;
            }
            Graphics g = e.Graphics;
            g.SmoothingMode = _PaintMode;
            Rectangle r = new Rectangle(0, 0, this.Width - 1, this.Height - 1);
            if (r.Width < 1 || r.Height < 1)
            {
                return;
            }

            if (_UseBlendStyle)
            {
                using (LinearGradientBrush b = new LinearGradientBrush(r, Color.FromArgb(250, 250, 250), Color.FromArgb(215, 222, 240), LinearGradientMode.Vertical))
                {
                    g.FillRectangle(b, r);
                }
            }
            else
            {
                using (SolidBrush b = new SolidBrush(Color.FromArgb(250, 250, 250)))
                {
                    g.FillRectangle(b, r);
                }
            }

            Color border = Color.FromArgb(160, 160, 160);
            if (_IsSelected)
            {
                border = _SelectedBorderColor;
            }
            if (_IsItemMouseDown)
            {
                border = _DragBorderColor;
            }
            using (Pen p = new Pen(border))
            {
                g.DrawRectangle(p, r);
            }

            TextRenderer.DrawText(g, this.Text, this.Font, new Rectangle(6, 0, this.Width - 12, this.Height), this.ForeColor,
                TextFormatFlags.Left | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
        }
    }
}
