/*
 * A collapsible menu control with a title bar, a +/- button, and a hidden panel of LinkLabels
 * built from ListItems. Setting ExpandList shows or hides that panel, resizes the control to fit
 * the labels, and swaps the button's text or image through DoSetButton. DoAddLinks rebuilds the
 * labels from _ListLinks, and each label's Tag holds its list position, so a click can be mapped
 * back to its item and raised as ListItemClicked. The Paint handlers fill the title bar with a
 * gradient chosen by StyleType and give the list panel a fixed gradient.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using System.Security.Permissions;
using System.Security.Cryptography.X509Certificates;
using System.Security;


namespace AlviMex
{
    [ToolboxBitmap(typeof(AICompactMenu), "AICompactMenu1.bmp")]
    public partial class AICompactMenu : UserControl
    {
        #region Enums

        /// <summary>
        /// SetColors has a gradient pair only for _XP, _VISTA and _AI1; with _BUSINESS the title
        /// bar keeps whatever _FromColor/_ToColor already hold.
        /// </summary>
        public enum AIStyleTypes
        {
            _XP = 0,
            _VISTA = 1,
            _AI1 = 2,
            _BUSINESS = 3,
        }

        #endregion

        #region Private Global Vars

        private AIStyleTypes _StyleType = AIStyleTypes._XP;

        /// <summary>
        /// Read by DoRedraw and DoSetButton; assign it through ExpandList so that both run.
        /// </summary>
        private bool _ExpandList = false;
        /// <summary>
        /// The label at position i in flowLayoutPanel1 is built from element i of this list, and
        /// click handling relies on that match.
        /// </summary>
        private List<AILinkItem> _ListLinks;
        private Bitmap _ExpandImage = null;
        private Bitmap _CollapseImage = null;
        /// <summary>
        /// SetColors copies the Blend pair for the current StyleType into _FromColor/_ToColor.
        /// </summary>
        private Color VistaMOverBlendFrom = Color.FromArgb(231, 233, 237);
        private Color VistaMOverBlendTo = Color.FromArgb(250, 250, 250);
        private Color VistaBlendFrom = Color.FromArgb(126, 153, 233);
        private Color VistaBlendTo = Color.FromArgb(250, 250, 250);

        private Color XPMOverBlendFrom = Color.FromArgb(231, 233, 237);
        private Color XPMOverBlendTo = Color.FromArgb(250, 250, 250);
        private Color XPBlendFrom = Color.FromArgb(202, 209, 225);
        private Color XPBlendTo = Color.FromArgb(250, 250, 250);

        private Color AI1MOverBlendFrom = Color.FromArgb(194, 194, 252);
        private Color AI1MOverBlendTo = Color.FromArgb(250, 250, 250);
        private Color AI1BlendFrom = Color.FromArgb(134, 155, 242);
        private Color AI1BlendTo = Color.FromArgb(250, 250, 250);

        /// <summary>
        /// The title bar gradient in use; panel1_Paint refreshes it from StyleType before each
        /// fill.
        /// </summary>
        private Color _FromColor = Color.FromArgb(162, 189, 236);
        private Color _ToColor = Color.FromArgb(250, 250, 250);

        /// <summary>
        /// Copied onto each LinkLabel only when it is created, so existing labels keep the old
        /// padding until the links are rebuilt.
        /// </summary>
        private Padding _ListItemPadding = new Padding(0);
        /// <summary>
        /// Pixels of this colour become transparent in ExpandImage/CollapseImage at the moment they
        /// are assigned.
        /// </summary>
        private Color _ButtonTransparentColour = Color.White;

        /// <summary>
        /// Backing delegate for the ListItemClicked event accessors.
        /// </summary>
        private ListItemClickHandler ListItemClick;
        #endregion

        #region Public Construction
        public AICompactMenu()
        {
            InitializeComponent();
            // InitializeComponent runs first so the child controls exist before any property
            // touches them.
            if (_ListLinks == null)
            {
                _ListLinks = new List<AILinkItem>();
            }
        }

        public AICompactMenu(IContainer container)
        {
            // Registers the control with the container so it is disposed along with it.
            container.Add(this);

            InitializeComponent();
            if (_ListLinks == null)
            {
                _ListLinks = new List<AILinkItem>();
            }
        }
        #endregion

        #region Control Events
        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);

            // An expanded menu needs its labels built and its height fitted to them before it is
            // shown.
            if (ExpandList)
            {
                this.DoRedraw();
            }

            // Brings the button's text or image into line with the current expanded state.
            DoSetButton();
             
        }
        #endregion

        #region Public Properties

        [Category("Style Options")]
        [Description("The style type to apply to the button design")]
        public AIStyleTypes StyleType
        {
            get
            {
                return _StyleType;
            }
            set
            {
                // Stored only; the new style appears on the next paint, because the setter does
                // not invalidate the control.
                _StyleType = value;
            }
        }

        [Category("Panel Menu")]
        [Description("The menu title for the panel")]
        public string Title
        {
            get
            {
                return lTitle.Text;
            }
            set
            {
                lTitle.Text = value;
            }
        }

        [Category("Panel Menu")]
        [Description("The menu title font")] 
        public Font TitleFont
        {
            get
            {
                return lTitle.Font;
            }
            set
            {
                lTitle.Font = value;
            }
        }

        [Category("Panel Menu")]
        [Description("The menu title padding")]
        public Padding TitlePadding
        {
            get
            {
                return lTitle.Padding;
            }
            set
            {
                lTitle.Padding = value;
            }
        }

        [Category("Panel Sub Items")]
        [Description("The indent padding for list items")]
        public Padding ListItemPadding
        {
            get
            {
                return _ListItemPadding;
            }
            set
            {
                // Stored only; takes effect on labels created after this, for example through
                // DoFullRefresh.
                _ListItemPadding = value;
            }
        }

        [Category("Panel Sub Items")]
        [Description("The offset between the menu title bar and the list items")]
        public int ListPanelOffset
        {
            get
            {
                return panel2.Padding.Top;
            }
            set
            {
                // Replaces the whole padding, so left, right and bottom become 0 and only the top
                // carries the offset.
                panel2.Padding = new Padding(0, value, 0, 0);
            }
        }

        [Category("Panel Menu")]
        [Description("The font color for the menu title")]
        public Color TitleForeColor
        {
            get
            {
                return lTitle.ForeColor;
            }
            set
            {
                lTitle.ForeColor = value;
            }
        }

        [Category("Panel Sub Items")]
        [Description("If the sub items panel should be shown for the menu")]
        public bool ExpandList
        {
            get
            {
                return _ExpandList;
            }
            set
            {
                // Stored before the calls below because both DoSetButton and DoRedraw read
                // _ExpandList.
                _ExpandList = value;

                DoSetButton();
                DoRedraw();
            }

        }

        [Category("Panel Sub Items")]
        [Description("The collection of list item links (sub menu items)")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public List<AILinkItem> ListItems
        {
            get
            {
                return _ListLinks;
            }
            set
            {
                // Assigning a list rebuilds the labels at once, but adding to the returned list
                // does not; call DoFullRefresh after that.
                _ListLinks = value;
                DoAddLinks();
            }
        }

        [Category("Panel Menu")]
        [Description("The expand image to use instead of the default text '+'")]
        public Bitmap ExpandImage
        {
            get
            {
                return _ExpandImage;
            }
            set
            {
                _ExpandImage = value;
                // MakeTransparent changes the given bitmap in place using the colour that is
                // current now, so set ButtonTransparentColour before the image.
                if (_ExpandImage != null)
                {
                    _ExpandImage.MakeTransparent(_ButtonTransparentColour);
                }
                DoSetButton();
            }
        }

        [Category("Panel Menu")]
        [Description("The collapse image to use instead of the default text '-'")]
        public Bitmap CollapseImage
        {
            get
            {
                return _CollapseImage;
            }
            set
            {
                _CollapseImage = value;
                if (_CollapseImage != null)
                {
                    _CollapseImage.MakeTransparent(_ButtonTransparentColour);
                }
                DoSetButton();
            }
        }

        [Category("Panel Menu")]
        [Description("The transparent colour to use for the button images")]
        public Color ButtonTransparentColour
        {
            get
            {
                return _ButtonTransparentColour;
            }
            set
            {
                // Images already assigned keep the transparency they were given when assigned.
                _ButtonTransparentColour = value;
            }
        }
        #endregion

        #region Private Property Methods

        /// <summary>
        /// With no ExpandImage the button shows "+" or "-" text and no image, even if CollapseImage
        /// is set. With ExpandImage set, the collapsed state shows it, and the expanded state shows
        /// CollapseImage or falls back to "-" text with FlatStyle.Standard.
        /// </summary>
        private void DoSetButton()
        {
            if (ExpandImage == null)
            {
                button1.Image = null;

            if (_ExpandList)
            {
                button1.Text = "-";
            }
            else
            {
                button1.Text = "+";
            }
            }
            else
            {
                if (_ExpandList)
                {
                    if (CollapseImage == null)
                    {
                        button1.FlatStyle = FlatStyle.Standard;
                        button1.Text = "-";
                        button1.Image = null;
                    }
                    else
                    {
                        button1.Image = CollapseImage;
                        button1.Text = "";
                    }
                }
                else
                {
                    if (ExpandImage == null)
                    {
                        button1.FlatStyle = FlatStyle.Standard;
                        button1.Text = "+";
                        button1.Image = null;
                    }
                    else
                    {
                        button1.Image = ExpandImage;
                        button1.Text = "";
                    }
                }
            }
        }
        #endregion

        #region Public Methods

        [Description("Refresh the list of items and redraw the control")]
        public void DoFullRefresh()
        {
            // The redraw sizes the control from the current labels, and then the links are rebuilt
            // from _ListLinks, so edits to existing items show up even when the count is
            // unchanged.
            this.DoRedraw();
            this.DoAddLinks();
        }
        #endregion

        #region Private Methods

        /// <summary>
        /// When expanded, this makes sure the labels exist, shows the list panel and sets the
        /// height from the labels. When collapsed, it hides the panel and shrinks the control to
        /// the title bar.
        /// </summary>
        private void DoRedraw()
        {
            if (_ExpandList)
            {
                // The labels are rebuilt only when their count differs from the list, so edited
                // titles with an unchanged count are not picked up here.
                if (flowLayoutPanel1.Controls.Count == 0 | flowLayoutPanel1.Controls.Count != _ListLinks.Count)
                {
                    DoAddLinks();
                }

                panel2.Visible = true;

                if (_ListLinks != null)
                {
                    int i = 0;
                    int panelheights = 0;

                    // Sums the heights of the labels, which are stacked top-down in the flow
                    // panel.
                    for (i = 0; i < flowLayoutPanel1.Controls.Count; i++)
                    {
                        panelheights += flowLayoutPanel1.Controls[i].Height;
                    }

                    // The 40 adds room for the title bar and margins; for example, three labels 23
                    // pixels high give 69 + 40 = 109.
                    this.Height = panelheights + 40;
                }
            }
            else
            {
                panel2.Visible = false;
                // With the designer's 32-pixel title bar this gives a height of 34.
                this.Height = panel1.Height + 2;
            }
        }

        private void DoAddLinks()
        {
            if (_ListLinks == null)
            {
                return; //nothing to do
            }

            int i = 0;

            // Clearing first makes Controls.Count start at 0, which DoCreateLink relies on to give
            // each label its index as Tag.
            flowLayoutPanel1.Controls.Clear();

            for (i = 0; i < _ListLinks.Count; i++)
            {
                DoCreateLink(i);
            }
        }

        private void DoCreateLink(int i)
        {

            LinkLabel aLinkLabel = new LinkLabel();
            aLinkLabel.Text = _ListLinks[i].ItemTitle;

            aLinkLabel.BackColor = Color.Transparent;
            aLinkLabel.Enabled = _ListLinks[i].Enabled;
            aLinkLabel.Padding = _ListItemPadding;
            aLinkLabel.ActiveLinkColor = _ListLinks[i].ClickColor;
            aLinkLabel.VisitedLinkColor = _ListLinks[i].VisitedColor;
            aLinkLabel.Font = _ListLinks[i].LinkItemFont;
            aLinkLabel.LinkColor = _ListLinks[i].LinkColor;
            // The count taken before Add equals i after the Clear; for example, the third label
            // gets Tag 2 and maps back to _ListLinks[2].
            aLinkLabel.Tag = flowLayoutPanel1.Controls.Count;

            flowLayoutPanel1.Controls.Add(aLinkLabel);
            // Hooks Click rather than LinkClicked; the handler finds the item through Tag.
            aLinkLabel.Click += new EventHandler(aLinkLabel_Click);
        }
        #endregion

        #region Dispatcher

        [Description("Raised when a List Item is clicked")]
        public event ListItemClickHandler ListItemClicked
        {
            // Synchronized makes add and remove take a lock on this instance.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                ListItemClick += value;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                ListItemClick -= value;
            }
        }

        public delegate void ListItemClickHandler(Object sender, ListItemEventArgs e);

        #endregion

        #region Private Eventss
        /// <summary>
        /// Toggles through the property, so the button and layout are updated by its setter.
        /// </summary>
        private void button1_Click(object sender, EventArgs e)
        {
            ExpandList = !ExpandList;
            if (ExpandList)
            {
                this.DoRedraw();
            }
        }

        private void aLinkLabel_Click(object sender, EventArgs e)
        {
            LinkLabel aLink = (LinkLabel)sender;
            int index = -1;
            // A label without a Tag leaves the index at -1, which leads to the exception below.
            if (aLink.Tag != null)
            {
                index = (int)aLink.Tag;
            }

            ListItemEventArgs args = null;

            if (index > -1)
            {
                args = new ListItemEventArgs(_ListLinks[index].CustomTag, _ListLinks[index].ItemTitle, index);
            }
            else
            {
                throw new Exception("ListItem could not be associated for click event");
            }

            // Raised only when someone has subscribed.
            if (ListItemClick != null)
            {
                this.ListItemClick(this, args);
            }
        }
        #endregion

        #region Control DrawStyles

        /// <summary>
        /// Picks the gradient pair for StyleType into _FromColor/_ToColor; no style matches
        /// _BUSINESS, so the fields are left unchanged for it.
        /// </summary>
        private void SetColors(Color aFromColor, Color aToColor)
        {
            if (_StyleType == AIStyleTypes._AI1)
            {
                _FromColor = AI1BlendFrom;
                _ToColor = AI1BlendTo;
            }

            if (_StyleType == AIStyleTypes._VISTA)
            {
                _FromColor = VistaBlendFrom;
                _ToColor = VistaBlendTo;
            }

            if (_StyleType == AIStyleTypes._XP)
            {
                _FromColor = XPBlendFrom;
                _ToColor = XPBlendTo;
            }
        }

        private void panel1_Paint(object sender, PaintEventArgs e)
        {
            // Syncing from StyleType here is what lets a StyleType change show on the next paint.
            SetColors(_FromColor, _ToColor); //make sure we are where we are supposed to be

            Graphics g = e.Graphics;
            Panel aPanel = (Panel)sender;

            // A 45-degree diagonal blend across the whole panel, from _FromColor to _ToColor.
            LinearGradientBrush backBrush = new LinearGradientBrush(new Rectangle(0, 0, aPanel.Width, aPanel.Height), _FromColor, _ToColor, 45, true);

            g.FillRectangle(backBrush, 0, 0, aPanel.Width, aPanel.Height);

            Pen myPen = new Pen(Color.FromArgb(50, 50, 50), 1);
            // Drawing at Width-3/Height-3 keeps the outline inside the panel's visible area.
            g.DrawRectangle(myPen, 0, 0, aPanel.Width - 3, aPanel.Height - 3);
        }

        private void flowLayoutPanel1_Paint(object sender, PaintEventArgs e)
        {
            // The list panel always uses these fixed colours, whatever StyleType is; SetColors
            // only changes the title bar fields.
            Color aFromColor = Color.FromArgb(250, 250, 250);
            Color aToColor = Color.FromArgb(228, 233, 248);

            SetColors(aFromColor, aToColor);

            Graphics g = e.Graphics;
            Panel aPanel = (Panel)sender;

            LinearGradientBrush backBrush = new LinearGradientBrush(new Rectangle(0, 0, aPanel.Width, aPanel.Height), aFromColor, aToColor, 45, true);

            g.FillRectangle(backBrush, 0, 0, aPanel.Width, aPanel.Height);

            Pen myPen = new Pen(Color.Gray, 1);
            g.DrawRectangle(myPen, 0, 0, aPanel.Width - 3, aPanel.Height - 3);
            Pen innerPen = new Pen(Color.LightGray, 1);
            // Every style except _AI1 gets a second, lighter border inset by 2 pixels.
            if (StyleType != AIStyleTypes._AI1)
            {
                g.DrawRectangle(innerPen, 2, 2, aPanel.Width - 5, aPanel.Height - 5);
            }
        }

        private void button1_MouseEnter(object sender, EventArgs e)
        {
            // The hover border applies only to Flat buttons; a Standard button keeps its own
            // border.
            if (((Button)sender).FlatStyle == FlatStyle.Flat)
            {
                ((Button)sender).FlatAppearance.BorderSize = 1;
            }
        }

        private void button1_MouseLeave(object sender, EventArgs e)
        {
            // Puts back the borderless look set in the designer when the pointer leaves.
            if (((Button)sender).FlatStyle == FlatStyle.Flat)
            {
                ((Button)sender).FlatAppearance.BorderSize = 0;
            }
        }
        #endregion

    }
}
