using System;
using System.Drawing;
using System.Windows.Forms;

namespace AlviMex
{
    /// <summary>
    /// One link (sub menu item) of an AICompactMenu. The colours and font are copied onto the
    /// link's label when the labels are built.
    /// </summary>
    public class AILinkItem
    {
        private string _ItemTitle = "";
        private bool _Enabled = true;
        private Color _LinkColor = Color.Blue;
        private Color _ClickColor = Color.Red;
        private Color _VisitedColor = Color.Purple;
        private Font _LinkItemFont = Control.DefaultFont;
        private object _CustomTag = null;

        public string ItemTitle
        {
            get { return _ItemTitle; }
            set { _ItemTitle = value; }
        }

        public bool Enabled
        {
            get { return _Enabled; }
            set { _Enabled = value; }
        }

        public Color LinkColor
        {
            get { return _LinkColor; }
            set { _LinkColor = value; }
        }

        public Color ClickColor
        {
            get { return _ClickColor; }
            set { _ClickColor = value; }
        }

        public Color VisitedColor
        {
            get { return _VisitedColor; }
            set { _VisitedColor = value; }
        }

        public Font LinkItemFont
        {
            get { return _LinkItemFont; }
            set { _LinkItemFont = value; }
        }

        public object CustomTag
        {
            get { return _CustomTag; }
            set { _CustomTag = value; }
        }
    }
}
