using System;
using System.Drawing;
using System.Windows.Forms;
using AlviMex;

namespace AlviMexExample
{
    // A form with an expanded AICompactMenu of three links and an aiTaskList of four items.
    // Clicks, moves and deletes are written to the status label.
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();

            Form form = new Form();
            form.Text = "AlviMex example";
            form.ClientSize = new Size(420, 300);

            Label status = new Label();
            status.Dock = DockStyle.Bottom;
            status.Text = "Click a link or a task";

            AICompactMenu menu = new AICompactMenu();
            menu.Title = "Actions";
            menu.Location = new Point(10, 10);
            menu.Width = 160;
            menu.StyleType = AICompactMenu.AIStyleTypes._VISTA;
            foreach (string t in new string[] { "New task", "Open list", "Settings" })
            {
                AILinkItem link = new AILinkItem();
                link.ItemTitle = t;
                link.CustomTag = t.ToLower();
                menu.ListItems.Add(link);
            }
            menu.ExpandList = true;
            menu.ListItemClicked += delegate(object s, ListItemEventArgs e) { status.Text = "Link " + e.Index + ": " + e.ItemTitle; };

            aiTaskList tasks = new aiTaskList();
            tasks.Title = "Today";
            tasks.Location = new Point(190, 10);
            tasks.Size = new Size(210, 240);
            tasks.UseItemBlend = true;
            foreach (string t in new string[] { "Collect orders", "Check stock", "Send invoices", "Call supplier" })
            {
                aiTaskItem item = new aiTaskItem();
                item.Text = t;
                tasks.AddTaskItem(item);
            }
            tasks.TaskListClick += delegate(object s, MouseEventArgs e, AITaskListClickEventArgs a) { status.Text = "Task " + a.TaskItem.Index + ": " + a.TaskItem.Text; };
            tasks.TaskListAfterItemMove += delegate(object s, AITaskListEventArgs a) { status.Text = "Moved: " + a.TaskItem.Text; };
            tasks.TaskListAfterItemDelete += delegate(object s, AITaskListEventArgs a) { status.Text = "Deleted: " + a.TaskItem.Text; };

            form.Controls.Add(menu);
            form.Controls.Add(tasks);
            form.Controls.Add(status);
            Application.Run(form);
        }
    }
}
