using System;
using System.Reflection;
using System.Windows.Forms;

namespace AlviMex.Tests
{
    // What a user does with the mouse, done on the control the way Windows Forms does it.
    static class Host
    {
        public static void Raise(Control c, string method, EventArgs e)
        {
            c.GetType().GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic, null, new Type[] { e.GetType() }, null).Invoke(c, new object[] { e });
        }

        public static void Click(aiTaskItem item, MouseButtons button)
        {
            Raise(item, "OnMouseDown", new MouseEventArgs(button, 1, 5, 5, 0));
            Raise(item, "OnMouseUp", new MouseEventArgs(button, 1, 5, 5, 0));
        }

        public static T Find<T>(Control parent) where T : Control
        {
            foreach (Control c in parent.Controls)
            {
                T found = c as T ?? Find<T>(c);
                if (found != null)
                {
                    return found;
                }
            }
            return null;
        }

        // The list's own context menu, as a right click on the list shows it.
        public static void Menu(aiTaskList list, string text)
        {
            foreach (Control c in list.Controls[0].Controls[0].Controls)
            {
                if (c.ContextMenuStrip != null)
                {
                    foreach (ToolStripItem mi in c.ContextMenuStrip.Items)
                    {
                        if (mi.Text == text)
                        {
                            mi.PerformClick();
                            return;
                        }
                    }
                }
            }
            throw new InvalidOperationException("no menu item " + text);
        }
    }
}
