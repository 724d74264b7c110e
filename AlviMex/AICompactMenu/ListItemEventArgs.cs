using System;

namespace AlviMex
{
    /// <summary>
    /// Event data for a click on a list item link: the item's CustomTag, its title and its index
    /// in ListItems.
    /// </summary>
    public class ListItemEventArgs : EventArgs
    {
        private object _CustomTag;
        private string _ItemTitle;
        private int _Index;

        public ListItemEventArgs(object aCustomTag, string aItemTitle, int aIndex)
        {
            _CustomTag = aCustomTag;
            _ItemTitle = aItemTitle;
            _Index = aIndex;
        }

        public object CustomTag
        {
            get { return _CustomTag; }
        }

        public string ItemTitle
        {
            get { return _ItemTitle; }
        }

        public int Index
        {
            get { return _Index; }
        }
    }
}
