using System.Collections.Generic;
using System.Windows.Forms;
using Xunit;

namespace AlviMex.Tests
{
    public class AICompactMenuTests
    {
        private static AICompactMenu NewMenu(params string[] titles)
        {
            AICompactMenu menu = new AICompactMenu();
            menu.Title = "Actions";
            foreach (string t in titles)
            {
                AILinkItem link = new AILinkItem();
                link.ItemTitle = t;
                link.CustomTag = t.ToUpper();
                menu.ListItems.Add(link);
            }
            return menu;
        }

        [Fact]
        public void PlusButtonExpandsAndCollapsesTheList()
        {
            AICompactMenu menu = NewMenu("a", "b", "c");
            Button button = Host.Find<Button>(menu);

            button.PerformClick();
            List<LinkLabel> links = Links(menu);
            Assert.True(menu.ExpandList);
            Assert.Equal("-", button.Text);
            Assert.Equal(new[] { "a", "b", "c" }, links.ConvertAll(l => l.Text));
            Assert.Equal(links[0].Height * 3 + 40, menu.Height);

            button.PerformClick();
            Assert.False(menu.ExpandList);
            Assert.Equal("+", button.Text);
            Assert.Equal(button.Parent.Parent.Height + 2, menu.Height);
        }

        [Fact]
        public void LinkClickRaisesListItemClickedWithTheItem()
        {
            AICompactMenu menu = NewMenu("a", "b", "c");
            menu.ExpandList = true;
            ListItemEventArgs got = null;
            menu.ListItemClicked += (s, e) => got = e;

            Host.Raise(Links(menu)[1], "OnClick", System.EventArgs.Empty);

            Assert.Equal(1, got.Index);
            Assert.Equal("b", got.ItemTitle);
            Assert.Equal("B", got.CustomTag);
        }

        [Fact]
        public void NewListItemsAreBuiltSoClicksReportTheNewItems()
        {
            AICompactMenu menu = NewMenu("a", "b");
            menu.ExpandList = true;
            ListItemEventArgs got = null;
            menu.ListItemClicked += (s, e) => got = e;

            menu.ListItems = NewMenu("x").ListItems;
            List<LinkLabel> links = Links(menu);
            Host.Raise(links[0], "OnClick", System.EventArgs.Empty);

            Assert.Single(links);
            Assert.Equal("X", got.CustomTag);
        }

        private static List<LinkLabel> Links(AICompactMenu menu)
        {
            List<LinkLabel> links = new List<LinkLabel>();
            foreach (Control c in Host.Find<FlowLayoutPanel>(menu).Controls)
            {
                links.Add((LinkLabel)c);
            }
            return links;
        }
    }
}
