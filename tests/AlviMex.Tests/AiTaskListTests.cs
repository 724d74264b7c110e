using System.Collections.Generic;
using System.Windows.Forms;
using Xunit;

namespace AlviMex.Tests
{
    public class AiTaskListTests
    {
        private static aiTaskList NewList(params string[] texts)
        {
            aiTaskList list = new aiTaskList();
            foreach (string t in texts)
            {
                aiTaskItem item = new aiTaskItem();
                item.Text = t;
                list.AddTaskItem(item);
            }
            return list;
        }

        // The texts in list order, each checked against the Index the list gave it.
        private static string Order(aiTaskList list)
        {
            List<string> texts = new List<string>();
            for (int i = 0; i < list.TaskItemsCount; i++)
            {
                Assert.Equal(i, list.GetTaskItem(i).Index);
                texts.Add(list.GetTaskItem(i).Text);
            }
            return string.Join(",", texts);
        }

        [Fact]
        public void AddedItemsAreListedInOrderAndTheNewestIsSelected()
        {
            aiTaskList list = NewList("a", "b");
            aiTaskItem top = new aiTaskItem();
            top.Text = "t";
            list.AddTaskItem(top, 0);

            Assert.Equal("t,a,b", Order(list));
            Assert.Same(top, list.GetSelectedItem());
        }

        [Fact]
        public void ClickSelectsTheItemAndRaisesTaskListClick()
        {
            aiTaskList list = NewList("a", "b", "c");
            aiTaskItem b = list.GetTaskItem(1);
            AITaskListClickEventArgs got = null;
            list.TaskListClick += (s, e, a) => got = a;

            Host.Click(b, MouseButtons.Left);

            Assert.Same(b, got.TaskItem);
            Assert.Same(b, list.GetSelectedItem());
            Assert.False(list.GetTaskItem(2).IsSelected);
        }

        [Fact]
        public void RightClickSelectsWithoutTaskListClick()
        {
            aiTaskList list = NewList("a", "b");
            bool clicked = false;
            list.TaskListClick += (s, e, a) => clicked = true;

            Host.Click(list.GetTaskItem(0), MouseButtons.Right);

            Assert.False(clicked);
            Assert.Same(list.GetTaskItem(0), list.GetSelectedItem());
        }

        [Fact]
        public void MoveToTopAndBottomAskTaskListItemMoveWhichCanVeto()
        {
            aiTaskList list = NewList("a", "b", "c");
            bool allow = true;
            List<string> asked = new List<string>();
            list.TaskListItemMove += (object s, AITaskListEventArgs a, int from, int to, out bool ok) =>
            {
                asked.Add(a.TaskItem.Text + from + ">" + to);
                ok = allow;
            };

            Host.Click(list.GetTaskItem(2), MouseButtons.Left);
            Host.Menu(list, "Move to Top");
            Assert.Equal("c,a,b", Order(list));

            Host.Click(list.GetTaskItem(1), MouseButtons.Left);
            Host.Menu(list, "Move to Bottom");
            Assert.Equal("c,b,a", Order(list));

            allow = false;
            Host.Menu(list, "Move to Top");
            Assert.Equal("c,b,a", Order(list));
            Assert.Equal(new[] { "c2>0", "a1>-1", "a2>0" }, asked);
        }

        [Fact]
        public void DropOnTheListMovesTheDraggedItemAboveTheItemUnderIt()
        {
            aiTaskList list = NewList("a", "b", "c");
            aiTaskItem a = list.GetTaskItem(0), c = list.GetTaskItem(2);
            Panel taskPanel = (Panel)a.Parent;
            bool allow = false, after = false;
            list.TaskListItemMove += (object s, AITaskListEventArgs e, int from, int to, out bool ok) =>
            {
                Assert.Equal(2, from);
                Assert.Equal(0, to);
                ok = allow;
            };
            list.TaskListAfterItemMove += (s, e) => after = true;
            System.Drawing.Point p = taskPanel.PointToScreen(new System.Drawing.Point(1, a.Top - 1));
            DragEventArgs drop = new DragEventArgs(new DataObject(c), 0, p.X, p.Y, DragDropEffects.All, DragDropEffects.Move);

            Host.Raise(taskPanel, "OnDragDrop", drop);
            Assert.Equal("a,b,c", Order(list));

            allow = true;
            Host.Raise(taskPanel, "OnDragDrop", drop);
            Assert.Equal("c,a,b", Order(list));
            Assert.True(after);
        }

        [Fact]
        public void DropFromAnotherListMovesTheItemOutOfThatList()
        {
            aiTaskList from = NewList("a", "b", "c"), to = NewList("x");
            aiTaskItem b = from.GetTaskItem(1), x = to.GetTaskItem(0);
            Panel fromPanel = (Panel)b.Parent, toPanel = (Panel)x.Parent;
            bool clicked = false;
            from.TaskListClick += (s, e, a) => clicked = true;
            System.Drawing.Point p = toPanel.PointToScreen(new System.Drawing.Point(1, x.Top - 1));

            Host.Raise(toPanel, "OnDragDrop", new DragEventArgs(new DataObject(b), 0, p.X, p.Y, DragDropEffects.All, DragDropEffects.Move));

            Assert.Equal("b,x", Order(to));
            Assert.Equal("a,c", Order(from));
            Assert.Equal(5, fromPanel.Controls.Count);
            Host.Click(b, MouseButtons.Left);
            Assert.False(clicked);
            from.RemoveTaskItem(0);
            Assert.Equal("c", Order(from));
        }

        [Fact]
        public void WithReorderOffAnOutsideObjectIsStillDroppedButATaskItemIsNot()
        {
            aiTaskList list = NewList("a", "b", "c");
            list.AllowReorder = false;
            aiTaskItem a = list.GetTaskItem(0), c = list.GetTaskItem(2);
            Panel taskPanel = (Panel)a.Parent;
            AITaskListDragEventArgs got = null;
            list.TaskListDragDrop += (s, e, args) => got = args;
            System.Drawing.Point p = taskPanel.PointToScreen(new System.Drawing.Point(1, a.Top - 1));
            DragEventArgs outside = new DragEventArgs(new DataObject("a file"), 0, p.X, p.Y, DragDropEffects.All, DragDropEffects.None);
            DragEventArgs item = new DragEventArgs(new DataObject(c), 0, p.X, p.Y, DragDropEffects.All, DragDropEffects.None);

            Host.Raise(taskPanel, "OnDragOver", outside);
            Host.Raise(taskPanel, "OnDragOver", item);
            Assert.NotEqual(DragDropEffects.None, outside.Effect);
            Assert.Equal(DragDropEffects.None, item.Effect);

            Host.Raise(taskPanel, "OnDragDrop", outside);
            Assert.Same(a, got.ClosestTaskItem);
            Host.Raise(taskPanel, "OnDragDrop", item);
            Assert.Equal("a,b,c", Order(list));
        }

        [Fact]
        public void DeleteAsksTaskListItemDeleteAndOnlyADoneDeleteIsReported()
        {
            aiTaskList list = NewList("a", "b", "c");
            bool allow = false;
            List<string> deleted = new List<string>();
            list.TaskListItemDelete += (object s, AITaskListEventArgs a, out bool ok) => ok = allow;
            list.TaskListAfterItemDelete += (s, a) => deleted.Add(a.TaskItem.Text);

            Host.Click(list.GetTaskItem(0), MouseButtons.Left);
            Host.Menu(list, "Delete");
            Assert.Equal("a,b,c", Order(list));
            Assert.Empty(deleted);

            allow = true;
            Host.Menu(list, "Delete");
            Assert.Equal("b,c", Order(list));
            Assert.Equal(new[] { "a" }, deleted);
        }

        [Fact]
        public void OutOfRangePositionsAreIgnored()
        {
            aiTaskList list = NewList("a", "b");

            list.MoveTaskItem(2, 0);
            list.MoveTaskItem(0, 3);
            list.RemoveTaskItem(2);

            Assert.Equal("a,b", Order(list));
            Assert.Null(list.GetTaskItem(2));
            Assert.Null(list.GetTaskItem(-1));
        }

        [Fact]
        public void MenuWithNothingSelectedDoesNothing()
        {
            aiTaskList list = NewList("a", "b");
            bool asked = false;
            list.TaskListItemDelete += (object s, AITaskListEventArgs a, out bool ok) => { asked = true; ok = true; };
            list.GetSelectedItem().IsSelected = false;

            Host.Menu(list, "Delete");

            Assert.False(asked);
            Assert.Equal("a,b", Order(list));
        }
    }
}
