/*
 * Shows an ordered, reorderable list of aiTaskItem controls inside a rounded gradient frame, as a
 * WinForms user control. Items live in two structures that must stay in step. _TaskItemList holds
 * their logical top-to-bottom order. taskPanel's children hold each item, docked to the top, with
 * a transparent buffer gap just above it, plus one bottom buffer at child index 0. Every add or
 * move goes through AddItemToListAt, which updates the list and then calls DoRestructure to
 * rebuild the child order; removals go through RemoveItemFromList, and both renumber Index through
 * ReIndex. Drag-and-drop, the context menu and the public methods all funnel into these paths, and
 * the drag and menu paths raise events whose Allow flag can veto a move or delete.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

//-----------------------------------------------------------
// Aitaskslist
// Notes:   The AI Task List is a very visual way for users
//          to perform sequential actions on tasks they are
//          associated with. A classic example is user scripts
//          or querys or anywhere the user needs to do something
//          via a list. 
//-----------------------------------------------------------
namespace AlviMex
{
    /// <summary>
    /// An item sits in taskPanel, which sits in taskback1, then backPanel, then this control.
    /// DoRestructure relies on that four-level parent chain to find the list an item is being
    /// dragged from.
    /// </summary>
    [ToolboxBitmap(typeof(aiTaskList), "AITaskList.bmp")]
    public class aiTaskList : UserControl
    {
        //-------------------------------------------------------------
        // designer controls
        //-------------------------------------------------------------
        private IContainer components;
        private Panel backPanel;
        private Panel topPanel;
        private Label topTitle;
        private Panel rightPanel;
        private Panel leftPanel;
        private Panel bottomPanel;
        /// <summary>
        /// Fills the area between the side flaps and paints the gray rounded frame behind the
        /// items; it holds taskPanel and a 5-pixel left spacer.
        /// </summary>
        private Panel taskback1;
        private Panel taskbackbuffer;
        /// <summary>
        /// Scrolling, drop-accepting container whose children are the items and their gaps, all
        /// docked to the top. The child with the highest index is docked first and so shows at the
        /// top, which is why index 0 is the bottom of the list.
        /// </summary>
        private Panel taskPanel;
        private ContextMenuStrip TaskListOptions;
        private ToolStripMenuItem miDelete;
        private ToolStripMenuItem miTop;
        private ToolStripMenuItem miBottom;
        private ToolStripMenuItem menuDelete;
        private ToolStripMenuItem menuTop;
        private ToolStripMenuItem menuBottom;
        private ToolStripSeparator toolStripSeparator1;

        //-------------------------------------------------------------
        // internal vars
        //-------------------------------------------------------------
        private Color XPBlendFrom = Color.FromArgb(231, 233, 237);
        /// <summary>
        /// Gradient pairs per style, picked by SetColors when the header paints.
        /// </summary>
        private Color XPBlendTo = Color.FromArgb(250, 250, 250);
        private Color VistaBlendFrom = Color.FromArgb(126, 153, 233);
        private Color VistaBlendTo = Color.FromArgb(250, 250, 250);
        private Color AI1BlendFrom = Color.FromArgb(194, 194, 252);
        private Color AI1BlendTo = Color.FromArgb(250, 250, 250);
        /// <summary>
        /// Scratch colors overwritten by SetColors or SetStandardColors just before each frame is
        /// painted.
        /// </summary>
        private Color _FromColor = Color.White;
        private Color _ToColor = Color.White;
        /// <summary>
        /// -1 means append; otherwise the zero-based target position. Written by AddItemToListAt
        /// and read by DoRestructure.
        /// </summary>
        private int _NewItemPos = -1;
        /// <summary>
        /// Logical order of the items, top to bottom; it must match the display order of the items
        /// in taskPanel.
        /// </summary>
        private List<aiTaskItem> _TaskItemList;
        private aiTaskItem _CurTaskItem;
        /// <summary>
        /// The item DoRestructure is to place; set just before each call to it.
        /// </summary>
        private aiTaskItem _LastItemAffected;
        /// <summary>
        /// Read only when the header paints, through SetColors.
        /// </summary>
        private AIStyleTypes _StyleType = AIStyleTypes._VISTA;
        private bool _UseItemBlend = false;
        private Color _TaskItemDragColor = Color.Khaki;
        private Color _TaskItemSelectedColor = Color.Blue;
        private bool _paddingFlaps = true;
        private string _Title = "Task List";
        /// <summary>
        /// Both pads reach taskPanel only through their property setters.
        /// </summary>
        private int _ItemRightPad = 6;
        private int _ListTopPad = 8;
        private bool _AllowReorder = true;
        private SmoothingMode _PaintMode = SmoothingMode.HighSpeed;
        /// <summary>
        /// Height given to each buffer gap when it is created.
        /// </summary>
        private int _BufferSpacing = 6;
        private bool _WithContextMenu = true;
        /// <summary>
        /// _BUSINESS has no case in SetColors and so keeps its default blue-gray pair.
        /// </summary>
        public enum AIStyleTypes
        {
            _XP,
            _VISTA,
            _AI1,
            _BUSINESS
        }

        //-------------------------------------------------------------
        // events
        //-------------------------------------------------------------
        public delegate void TaskListDragDropHandler(object sender, DragEventArgs e, AITaskListDragEventArgs ItemArgs);
        /// <summary>
        /// ItemArgs carries the item nearest below the drop point, or null when the drop is below
        /// every item or the list is empty.
        /// </summary>
        [Category("Task List"), Description("Raised when a drag drop occurs (from a source other than Task Item)")]
        public event TaskListDragDropHandler TaskListDragDrop;
        public delegate void TaskListClickHandler(object sender, MouseEventArgs e, AITaskListClickEventArgs ItemArgs);
        /// <summary>
        /// Not raised for right-button clicks.
        /// </summary>
        [Category("Task List"), Description("Raised when the user clicks a task item")]
        public event TaskListClickHandler TaskListClick;
        public delegate void TaskListDragOverHandler(object sender, DragEventArgs e);
        [Category("Task List"), Description("Raised when the user drags an object over the list (an object other than TaskItem)")]
        public event TaskListDragOverHandler TaskListDragOver;
        /// <summary>
        /// Allow is an out parameter, so each handler must assign it; with several handlers
        /// attached, the value left by the last one decides. ToPos is -1 for a move to the end (the
        /// bottom menu item, or a drop below every item).
        /// </summary>
        public delegate void TaskListItemMoveHandler(object sender, AITaskListEventArgs ItemArgs, int FromPos, int ToPos, out bool Allow);
        [Category("Task List"), Description("Raised when the user moves an item in the list (set Allow to specify if the action can continue)")]
        public event TaskListItemMoveHandler TaskListItemMove;
        public delegate void TaskListAfterItemMoveHandler(object sender, AITaskListEventArgs ItemArgs);
        [Category("Task List"), Description("Raised after the user moves an item in the list")]
        public event TaskListAfterItemMoveHandler TaskListAfterItemMove;
        /// <summary>
        /// As with moves, the last handler's Allow decides whether the selected item is removed.
        /// </summary>
        public delegate void TaskListItemDeleteHandler(object sender, AITaskListEventArgs ItemArgs, out bool Allow);
        [Category("Task List"), Description("Raised when the user deletes an item in the list (set Allow to specify if the action can continue)")]
        public event TaskListItemDeleteHandler TaskListItemDelete;
        public delegate void TaskListAfterItemDeleteHandler(object sender, AITaskListEventArgs ItemArgs);
        [Category("Task List"), Description("Raised after the user deletes an item in the list")]
        public event TaskListAfterItemDeleteHandler TaskListAfterItemDelete;

        //-------------------------------------------------------------
        // constructers
        //-------------------------------------------------------------
        public aiTaskList()
        {
            // Painting happens only in WM_PAINT, by the control itself, into a back buffer, which
            // keeps redraws of the frame and items from flickering.
            this.SetStyle(ControlStyles.AllPaintingInWmPaint, true);
            this.SetStyle(ControlStyles.UserPaint, true);
            this.SetStyle(ControlStyles.DoubleBuffer, true);
            InitializeComponent();

            _TaskItemList = new List<aiTaskItem>();
            
        }

        //-------------------------------------------------------------
        // overrides
        //-------------------------------------------------------------
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        //-------------------------------------------------------------
        // designer layout
        //-------------------------------------------------------------
        private void InitializeComponent()
        {
            this.components = new Container();
            this.backPanel = new Panel();
            this.taskback1 = new Panel();
            this.taskPanel = new Panel();
            this.TaskListOptions = new ContextMenuStrip(this.components);
            this.menuTop = new ToolStripMenuItem();
            this.menuBottom = new ToolStripMenuItem();
            this.toolStripSeparator1 = new ToolStripSeparator();
            this.menuDelete = new ToolStripMenuItem();
            this.taskbackbuffer = new Panel();
            this.rightPanel = new Panel();
            this.leftPanel = new Panel();
            this.bottomPanel = new Panel();
            this.topPanel = new Panel();
            this.topTitle = new Label();
            this.miDelete = new ToolStripMenuItem();
            this.miTop = new ToolStripMenuItem();
            this.miBottom = new ToolStripMenuItem();
            this.backPanel.SuspendLayout();
            this.taskback1.SuspendLayout();
            this.TaskListOptions.SuspendLayout();
            this.topPanel.SuspendLayout();
            this.SuspendLayout();
            // 
            // backPanel
            // 
            this.backPanel.Controls.Add(this.taskback1);
            this.backPanel.Controls.Add(this.rightPanel);
            this.backPanel.Controls.Add(this.leftPanel);
            this.backPanel.Controls.Add(this.bottomPanel);
            this.backPanel.Controls.Add(this.topPanel);
            this.backPanel.Dock = DockStyle.Fill;
            this.backPanel.Location = new Point(0, 0);
            this.backPanel.Name = "backPanel";
            this.backPanel.Size = new Size(161, 192);
            this.backPanel.TabIndex = 0;
            // 
            // taskback1
            // 
            this.taskback1.BackColor = Color.Transparent;
            this.taskback1.Controls.Add(this.taskPanel);
            this.taskback1.Controls.Add(this.taskbackbuffer);
            this.taskback1.Dock = DockStyle.Fill;
            this.taskback1.Location = new Point(10, 32);
            this.taskback1.Name = "taskback1";
            this.taskback1.Size = new Size(141, 160);
            this.taskback1.TabIndex = 10;
            this.taskback1.Paint += new PaintEventHandler(this.taskPanel_Paint);
            // 
            // taskPanel
            // 
            this.taskPanel.AllowDrop = true;
            this.taskPanel.AutoScroll = true;
            this.taskPanel.BackColor = Color.Transparent;
            this.taskPanel.ContextMenuStrip = this.TaskListOptions;
            this.taskPanel.Dock = DockStyle.Fill;
            this.taskPanel.Location = new Point(5, 0);
            this.taskPanel.Name = "taskPanel";
            this.taskPanel.Padding = new Padding(0, 2, 0, 0);
            this.taskPanel.Size = new Size(136, 160);
            this.taskPanel.TabIndex = 12;
            this.taskPanel.DragOver += new DragEventHandler(this.taskPanel_DragOver);
            this.taskPanel.DragDrop += new DragEventHandler(this.taskPanel_DragDrop);
            this.taskPanel.Scroll += new ScrollEventHandler(this.taskPanel_Scroll_1);
            // 
            // TaskListOptions
            // 
            this.TaskListOptions.Items.AddRange(new ToolStripItem[] {
            this.menuTop,
            this.menuBottom,
            this.toolStripSeparator1,
            this.menuDelete});
            this.TaskListOptions.Name = "TaskListOptions";
            this.TaskListOptions.Size = new Size(162, 76);
            this.TaskListOptions.ItemClicked += new ToolStripItemClickedEventHandler(this.TaskListOptions_ItemClicked);
            // 
            // menuTop
            // 
            this.menuTop.Image = Properties.Resources.arrowup;
            this.menuTop.ImageTransparentColor = Color.White;
            this.menuTop.Name = "menuTop";
            this.menuTop.Size = new Size(161, 22);
            this.menuTop.Text = "Move to Top";
            this.menuTop.Click += new EventHandler(this.menuTop_Click);
            // 
            // menuBottom
            // 
            this.menuBottom.Image = Properties.Resources.arrowdown;
            this.menuBottom.ImageTransparentColor = Color.White;
            this.menuBottom.Name = "menuBottom";
            this.menuBottom.Size = new Size(161, 22);
            this.menuBottom.Text = "Move to Bottom";
            this.menuBottom.Click += new EventHandler(this.menuBottom_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new Size(158, 6);
            // 
            // menuDelete
            // 
            this.menuDelete.Image = Properties.Resources.redcross;
            this.menuDelete.ImageTransparentColor = Color.White;
            this.menuDelete.Name = "menuDelete";
            this.menuDelete.Size = new Size(161, 22);
            this.menuDelete.Text = "Delete";
            this.menuDelete.Click += new EventHandler(this.menuDelete_Click);
            // 
            // taskbackbuffer
            // 
            this.taskbackbuffer.Dock = DockStyle.Left;
            this.taskbackbuffer.Location = new Point(0, 0);
            this.taskbackbuffer.Name = "taskbackbuffer";
            this.taskbackbuffer.Size = new Size(5, 160);
            this.taskbackbuffer.TabIndex = 11;
            // 
            // rightPanel
            // 
            this.rightPanel.Dock = DockStyle.Right;
            this.rightPanel.Location = new Point(151, 32);
            this.rightPanel.Name = "rightPanel";
            this.rightPanel.Size = new Size(10, 160);
            this.rightPanel.TabIndex = 8;
            // 
            // leftPanel
            // 
            this.leftPanel.Dock = DockStyle.Left;
            this.leftPanel.Location = new Point(0, 32);
            this.leftPanel.Name = "leftPanel";
            this.leftPanel.Size = new Size(10, 160);
            this.leftPanel.TabIndex = 7;
            // 
            // bottomPanel
            // 
            this.bottomPanel.Dock = DockStyle.Top;
            this.bottomPanel.Location = new Point(0, 31);
            this.bottomPanel.Name = "bottomPanel";
            this.bottomPanel.Size = new Size(161, 1);
            this.bottomPanel.TabIndex = 4;
            // 
            // topPanel
            // 
            this.topPanel.Controls.Add(this.topTitle);
            this.topPanel.Dock = DockStyle.Top;
            this.topPanel.Location = new Point(0, 0);
            this.topPanel.Name = "topPanel";
            this.topPanel.Size = new Size(161, 31);
            this.topPanel.TabIndex = 0;
            this.topPanel.Paint += new PaintEventHandler(this.topPanel_Paint);
            // 
            // topTitle
            // 
            this.topTitle.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            this.topTitle.BackColor = Color.Transparent;
            this.topTitle.Location = new Point(12, 8);
            this.topTitle.Name = "topTitle";
            this.topTitle.Size = new Size(139, 21);
            this.topTitle.TabIndex = 0;
            this.topTitle.Text = "Task List";
            // 
            // miDelete
            // 
            this.miDelete.Image = Properties.Resources.redcross;
            this.miDelete.ImageTransparentColor = Color.White;
            this.miDelete.Name = "miDelete";
            this.miDelete.Size = new Size(161, 22);
            this.miDelete.Text = "Delete Item";
            // 
            // miTop
            // 
            this.miTop.Image = Properties.Resources.arrowup;
            this.miTop.ImageTransparentColor = Color.White;
            this.miTop.Name = "miTop";
            this.miTop.Size = new Size(161, 22);
            this.miTop.Text = "Move to Top";
            // 
            // miBottom
            // 
            this.miBottom.Image = Properties.Resources.arrowdown;
            this.miBottom.ImageTransparentColor = Color.White;
            this.miBottom.Name = "miBottom";
            this.miBottom.Size = new Size(161, 22);
            this.miBottom.Text = "Move to Bottom";
            // 
            // aiTaskList
            // 
            this.AllowDrop = true;
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Controls.Add(this.backPanel);
            this.Name = "aiTaskList";
            this.Size = new Size(161, 192);
            this.Resize += new EventHandler(this.aiTaskList_Resize);
            this.backPanel.ResumeLayout(false);
            this.taskback1.ResumeLayout(false);
            this.TaskListOptions.ResumeLayout(false);
            this.topPanel.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        //-------------------------------------------------------------
        // properties
        //-------------------------------------------------------------
        [Category("Style Options")]
        [Description("The style type to apply to the component design")]
        public AIStyleTypes StyleType
        {
            // Only stores the value and requests no repaint, so the header shows the new style on
            // its next paint, when DoPanelPaint calls SetColors.
            set
            {
                _StyleType = value;
            }
            get
            {
                return _StyleType;
            }
        }

        [Category("Style Options")]
        [Description("Create new items using the blend style (also updates all items when property is changed)")]
        public bool UseItemBlend
        {
            // Applied to every item already in the list; AddItemToListAt copies it onto items
            // added later.
            set
            {
                _UseItemBlend = value;
                if (_TaskItemList != null)
                {
                    for (int i = 0; i < _TaskItemList.Count; i++)
                    {
                        _TaskItemList[i].UseBlendStyle = value;
                    }
                }
            }
            get
            {
                return _UseItemBlend;
            }
        }

        [Category("Style Options")]
        [Description("The default border color for Task Item when dragged")]
        public Color TaskItemDragColor
        {
            // Pushed to the items present at the time of the set.
            set
            {
                _TaskItemDragColor = value;
                if (_TaskItemList != null)
                {
                    for (int i = 0; i < _TaskItemList.Count; i++)
                    {
                        _TaskItemList[i].DragBorderColor = value;
                    }
                }
            }
            get { return _TaskItemDragColor; }
        }

        [Category("Style Options")]
        [Description("The default border color for Task Item when selected")]
        public Color TaskItemSelectedColor
        {
            // Pushed to existing items here and copied onto each newly added item by
            // AddItemToListAt.
            set
            {
                _TaskItemSelectedColor = value;
                if (_TaskItemList != null)
                {
                    for (int i = 0; i < _TaskItemList.Count; i++)
                    {
                        _TaskItemList[i].SelectedBorderColor = value;
                    }
                }
            }
            get { return _TaskItemSelectedColor; }
        }

        [Category("Task List Options")]
        [Description("If padding flaps should be used")]
        public bool PaddingFlaps
        {
            // Hiding the 10-pixel side panels lets the fill-docked taskback1 take the freed width.
            set
            {
                _paddingFlaps = value;
                leftPanel.Visible = value;
                rightPanel.Visible = value;
            }
            get
            {
                return _paddingFlaps;
            }
        }

        [Category("Task List Options")]
        [Description("The main title for the task list")]
        public string Title
        {
            set
            {
                _Title = value;
                topTitle.Text = value;
            }
            get
            {
                return _Title;
            }
        }

        [Category("Task List Options")]
        [Description("The right padding for Task items")]
        public int ItemRightPad
        {
            // Replaces only the right side of taskPanel's padding. The getter returns the field,
            // which matches the panel only once this setter has run; the designer layout starts
            // the panel with right padding 0.
            set
            {
                _ItemRightPad = value;
                taskPanel.Padding = new Padding(taskPanel.Padding.Left, taskPanel.Padding.Top, value, taskPanel.Padding.Bottom);
            }
            get
            {
                return _ItemRightPad;
            }
        }

        [Category("Task List Options")]
        [Description("The top padding for Task items list")]
        public int ListTopPad
        {
            // Replaces only the top padding; the designer layout starts it at 2, not the field's
            // 8, until this setter runs.
            set
            {
                _ListTopPad = value;
                taskPanel.Padding = new Padding(taskPanel.Padding.Left, value, taskPanel.Padding.Right, taskPanel.Padding.Bottom);
            }
            get
            {
                return _ListTopPad;
            }
        }

        [Category("Task List Options")]
        [Description("The height of the top panel (heading panel)")]
        public int TopPanelHeight
        {
            // No backing field: reads and writes topPanel.Height directly.
            set
            {
                topPanel.Height = value;
            }
            get
            {
                return topPanel.Height;
            }
        }

        /// <summary>
        /// Content serialization makes the designer write the existing label's properties rather
        /// than a new label instance.
        /// </summary>
        [Category("Task List Options")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Description("Title Label")]
        public Label TitleLabel
        {
            // Swaps only the reference; the new label is not placed in topPanel, though later
            // Title writes go to it.
            set
            {
                topTitle = value;
            }
            get
            {
                return topTitle;
            }
        }

        [Category("Task List Options")]
        [Description("The number of Task Items in the Task List")]
        public int TaskItemsCount
        {
            // Counts _TaskItemList entries, not panel children, so buffer gaps are not included.
            get
            {
                if (_TaskItemList != null)
                {
                    return _TaskItemList.Count;
                }
                return 0;
            }
        }

        [Category("Task List Options")]
        [Description("Allow reorder of Task Items")]
        public bool AllowReorder
        {
            // Checked only by the drag handlers; MoveTaskItem and the context menu move items
            // regardless.
            set
            {
                _AllowReorder = value;
            }
            get
            {
                return _AllowReorder;
            }
        }

        [Category("Style Options")]
        [Description("The smoothing mode to use when painting the component")]
        public SmoothingMode PaintMode
        {
            // Pushed to existing items and copied onto new ones by AddItemToListAt.
            set
            {
                _PaintMode = value;
                if (_TaskItemList != null)
                {
                    for (int i = 0; i < _TaskItemList.Count; i++)
                    {
                        _TaskItemList[i].PaintMode = value;
                    }
                }
            }
            get
            {
                return _PaintMode;
            }
        }

        [Category("Task List Options")]
        [Description("The amount of buffer space between Task Items")]
        public int BufferSpacing
        {
            // Existing gaps keep their height; only gaps created by later adds or moves use the
            // new value.
            set
            {
                _BufferSpacing = value;
            }
            get
            {
                return _BufferSpacing;
            }
        }

        [Category("Task List Options")]
        [Description("If the component should use the built in context menu")]
        public bool WithContextMenu
        {
            // Attaches or detaches the built-in menu on taskPanel only.
            set
            {
                _WithContextMenu = value;
                if (value)
                {
                    taskPanel.ContextMenuStrip = TaskListOptions;
                }
                else
                {
                    taskPanel.ContextMenuStrip = null;
                }
            }
            get
            {
                return _WithContextMenu;
            }
        }

        //-------------------------------------------------------------
        // exposed methods
        //-------------------------------------------------------------
        [Description("Add a Task Item to the list")]
        public void AddTaskItem(aiTaskItem aItem)
        {
            // Index -1 makes AddItemToListAt append to the end.
            AddItemToListAt(aItem, -1);
        }

        /// <summary>
        /// An item already in the list is moved, not duplicated; AddItemToListAt adjusts index when
        /// the item sat before it.
        /// </summary>
        [Description("Add a Task Item to the list at the specified position (zero based index)")]
        public void AddTaskItem(aiTaskItem aItem, int index)
        {
            AddItemToListAt(aItem, index);
        }

        [Description("Get the Task Item at the specified position (zero based index)")]
        public aiTaskItem GetTaskItem(int index)
        {
            // Out-of-range indexes return null instead of throwing.
            if (index < 0)
            {
                return null;
            }
            if (index >= _TaskItemList.Count)
            {
                return null;
            }
            return _TaskItemList[index];
        }

        [Description("Move a Task Item from the FromPos to ToPos (zero based index)")]
        public void MoveTaskItem(int FromPos, int ToPos)
        {
            // ToPos may equal Count or be -1, and both leave the item last. With 3 items,
            // MoveTaskItem(0, 3) has AddItemToListAt lower 3 to 2 because the item sits before it,
            // then remove it and insert at 2, the end.
            if ((FromPos >= _TaskItemList.Count) || (ToPos > _TaskItemList.Count))
            {
                return;
            }
            AddItemToListAt(_TaskItemList[FromPos], ToPos);
        }

        [Description("Remove (delete) a Task Item from the task list at the given index (zero based index)")]
        public void RemoveTaskItem(int index)
        {
            // Indexes at or past Count are ignored.
            if (index >= _TaskItemList.Count)
            {
                return;
            }
            RemoveItemFromList(index, null);
        }

        [Description("Remove (delete) a Task Item from the task list")]
        public void RemoveTaskItem(aiTaskItem aItem)
        {
            // RemoveItemFromList ignores the 0 index when an item is passed.
            RemoveItemFromList(0, aItem);
        }

        [Description("Gets the currently selected Task Item")]
        public aiTaskItem GetSelectedItem()
        {
            // If more than one item were flagged, the loop keeps the last in list order; null when
            // none is selected.
            aiTaskItem curItem = null;
            for (int i = 0; i < _TaskItemList.Count; i++)
            {
                if (_TaskItemList[i].IsSelected)
                {
                    curItem = _TaskItemList[i];
                }
            }
            return curItem;
        }

        //-------------------------------------------------------------
        // internal methods and painting
        //-------------------------------------------------------------
        private void topPanel_Paint(object sender, PaintEventArgs e)
        {
            // Only the header uses the style colors.
            DoPanelPaint(sender, e, true);
        }

        /// <summary>
        /// Wired to taskback1's Paint, not taskPanel's, so sender is taskback1 and the frame behind
        /// the items gets the fixed light gray pair.
        /// </summary>
        private void taskPanel_Paint(object sender, PaintEventArgs e)
        {
            DoPanelPaint(sender, e, false);
        }

        private void SetStandardColors()
        {
            _FromColor = Color.FromArgb(250, 250, 250);
            _ToColor = Color.FromArgb(240, 240, 240);
        }

        /// <summary>
        /// The first pair is the default kept for _BUSINESS; each if replaces it for one other
        /// style.
        /// </summary>
        private void SetColors()
        {
            _FromColor = Color.FromArgb(250, 250, 250);
            _ToColor = Color.FromArgb(228, 233, 248);
            if (_StyleType == AIStyleTypes._XP)
            {
                _FromColor = XPBlendFrom;
                _ToColor = XPBlendTo;
            }
            if (_StyleType == AIStyleTypes._VISTA)
            {
                _FromColor = VistaBlendFrom;
                _ToColor = VistaBlendTo;
            }
            if (_StyleType == AIStyleTypes._AI1)
            {
                _FromColor = AI1BlendFrom;
                _ToColor = AI1BlendTo;
            }
        }

        /// <summary>
        /// Draws a rounded rectangle over the whole sender panel. The outline path is filled with a
        /// diagonal gradient, then traced in dark gray with four corner arcs and four straight
        /// edges.
        /// </summary>
        private void DoPanelPaint(object sender, PaintEventArgs e, bool withStyle)
        {
            //-------------------------------------------------------------
            // always paint from from top...
            //-------------------------------------------------------------
            if (withStyle)
            {
                SetColors();
            }
            else
            {
                SetStandardColors();
            }
            Graphics g = e.Graphics;
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed;
            // Width and height minus one keep the right and bottom edges inside the panel.
            int w = ((Panel)sender).Width - 1;
            int h = ((Panel)sender).Height - 1;

            GraphicsPath gp = new GraphicsPath();
            int pad = 1;
            // x is the top offset of the shape; at 0 the h - x * 2 terms reduce to h.
            int x = 0;
            int per = 40;
            // The corner size is one fortieth of the inner height, and anything under 4 becomes 2.
            // For the 31-pixel header, h is 30 and (30 - 2) / 40 is 0, so rad is 2; a 203-pixel
            // panel gives 200 / 40 = 5.
            int rad = (h - pad * 2) / per;
            if (rad < 4)
            {
                rad = 2;
            }

            // Corner arcs run clockwise from top-left; the region built from the path closes it
            // back to the start.
            gp.AddArc(pad, x, rad, rad, 180, 90);
            gp.AddArc(w - pad - rad, x, rad, rad, 270, 90);
            gp.AddArc(w - pad - rad, h - x * 2 - rad, rad, rad, 0, 90);
            gp.AddArc(pad, h - x * 2 - rad, rad, rad, 90, 90);

            gp.AddLine(pad, h - x * 2 - rad, pad, x + rad / 2);
            Region rg = new Region(gp);

            // ForwardDiagonal puts _ToColor at the top-left and _FromColor at the bottom-right; in
            // the Vista style the header fades from near-white to blue.
            LinearGradientBrush b = new LinearGradientBrush(new Rectangle(0, 0, w, h), _ToColor, _FromColor, System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal);

            float[] f1 = { 0.0f, 1.0f };
            float[] f2 = { 0.0f, 1.0f };
            // Factors 0 to 1 at positions 0 to 1 give a plain linear blend across the rectangle.
            Blend bl = new Blend();
            bl.Factors = f1;
            bl.Positions = f2;
            b.Blend = bl;

            g.FillRegion(b, rg);

            Pen p = new Pen(Color.FromArgb(90,90,90));
            g.DrawArc(p, pad, x, rad, rad, 180, 90);
            g.DrawArc(p, w - pad - rad, x, rad, rad, 270, 90);
            g.DrawArc(p, w - pad - rad, h - x * 2 - rad, rad, rad, 0, 90);
            g.DrawArc(p, pad, h - x * 2 - rad, rad, rad, 90, 90);

            // Straight edges stop rad / 2 short of each corner, where the arcs take over.
            g.DrawLine(p, pad + rad / 2, x, w - pad - rad / 2, x);
            g.DrawLine(p, pad + rad / 2, h - x * 2, w - pad - rad / 2, h - x * 2);
            g.DrawLine(p, pad, x + rad / 2, pad, h - x * 2 - rad / 2);
            g.DrawLine(p, w - pad, x + rad / 2, w - pad, h - x * 2 - rad / 2);
            
        }

        /// <summary>
        /// base.OnPaint is not called, so handlers on this control's own Paint event are not
        /// raised; all drawing is done by the child panels' Paint handlers.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            
        }

        private void taskPanel_Scroll(object sender, ScrollEventArgs e)
        {
            
        }

        /// <summary>
        /// Gaps share the list's drag handlers, so a drop between items is handled the same as a
        /// drop on the panel.
        /// </summary>
        private Panel CreateBufferPanel()
        {
            Panel p = new Panel();
            p.BackColor = Color.Transparent;
            p.Dock = DockStyle.Top;
            p.Height = _BufferSpacing;
            p.DragOver += new DragEventHandler(taskPanel_DragOver);
            p.DragDrop += new DragEventHandler(taskPanel_DragDrop);
            p.AllowDrop = true;
            return p;
        }

        /// <summary>
        /// Walks children from the highest index, which is docked topmost, down to 1, numbering
        /// items 0, 1, ... in display order. Index 0 is not visited; in this layout it holds the
        /// bottom buffer.
        /// </summary>
        private void ReIndex()
        {
            int j = 0;
            for (int i = taskPanel.Controls.Count - 1; i > 0; i--)
            {
                if (taskPanel.Controls[i] is aiTaskItem)
                {
                    ((aiTaskItem)taskPanel.Controls[i]).Index = j;
                    j++;
                }
            }
        }

        /// <summary>
        /// DoRestructure raises InUpdate on every item while it moves children and clears it when
        /// done.
        /// </summary>
        private void AllInUpdate(bool aInUpdate)
        {
            for (int i = 0; i < taskPanel.Controls.Count; i++)
            {
                if (taskPanel.Controls[i] is aiTaskItem)
                {
                    ((aiTaskItem)taskPanel.Controls[i]).InUpdate = aInUpdate;
                }
            }
        }

        /// <summary>
        /// Places _LastItemAffected in taskPanel at _NewItemPos. Each item keeps its own gap at the
        /// next higher child index, above one bottom buffer at index 0. Layout stays suspended for
        /// the whole rebuild.
        /// </summary>
        private void DoRestructure()
        {
            taskPanel.SuspendLayout();
            AllInUpdate(true);
            // Set separately because an item new to this panel is not reached by AllInUpdate.
            _LastItemAffected.InUpdate = true;
            
            // On an empty panel the bottom buffer is created first, and the next check then sees
            // one child and adds the first item with its gap.
            if (taskPanel.Controls.Count == 0)
            {
                // add a buffer
                taskPanel.Controls.Add(CreateBufferPanel());
            }

            if (taskPanel.Controls.Count == 1)
            {
                // add the item then buffer
                taskPanel.Controls.Add(_LastItemAffected);
                taskPanel.Controls.Add(CreateBufferPanel());
            }
            else
            {
                // check if the item exists then move it if it does
                // else add it
                if (taskPanel.Controls.Contains(_LastItemAffected))
                {
                    // remove item and the panel after
                    int pos = taskPanel.Controls.GetChildIndex(_LastItemAffected);
                    // The second RemoveAt takes the control that slid into pos, the item's own gap
                    // just above it, so the pair leaves together.
                    taskPanel.Controls.RemoveAt(pos);
                    taskPanel.Controls.RemoveAt(pos);

                    // now re add the item at the new pos
                    int pp = taskPanel.Controls.Count;
                    // The item is appended at pp and then moved down. With pp = 5 (buffer 0, B 1,
                    // gap 2, A 3, gap 4) and _NewItemPos 1, the item goes to 5 - 2 = 3, lifting A
                    // and its gap to 4 and 5. The new gap is appended and set to 4, lifting A to
                    // 5. Top-down: gap, A, gap, item, gap, B, buffer, so the item is second.
                    taskPanel.Controls.Add(_LastItemAffected);
                    Panel bp = CreateBufferPanel();
                    if (_NewItemPos > -1)
                    {
                        // insert where requested
                        taskPanel.Controls.SetChildIndex(_LastItemAffected, pp - (_NewItemPos * 2));
                        taskPanel.Controls.Add(bp);
                        taskPanel.Controls.SetChildIndex(bp, pp - (_NewItemPos * 2) + 1);
                    }
                    else
                    {
                        // insert at end of list
                        taskPanel.Controls.SetChildIndex(_LastItemAffected, 0);
                        // Index 0 is docked last, so the item goes to the bottom. Moving the new
                        // gap to 0 makes it the bottom buffer and leaves the old bottom buffer
                        // above the item as its gap.
                        taskPanel.Controls.Add(bp);
                        taskPanel.Controls.SetChildIndex(bp, 0);
                    }
                }
                else
                {
                    // item being moved from another task list, which first gives up the item,
                    // its click hook and its gap...
                    if (_LastItemAffected.Parent != null)
                    {
                        // Four Parent steps climb from the item through taskPanel, taskback1 and
                        // backPanel to the owning list; the cast assumes the item sits in such a
                        // panel.
                        aiTaskList source = (aiTaskList)_LastItemAffected.Parent.Parent.Parent.Parent;
                        _LastItemAffected.TaskItemClick -= new aiTaskItem.TaskItemClickHandler(source.TaskItemClick);
                        source.RemoveItemFromList(0, _LastItemAffected);
                    }
                    // Count is taken before the item is added, so the same pp - position * 2
                    // placement as in the move branch applies.
                    int pp = taskPanel.Controls.Count;
                    Panel bp = CreateBufferPanel();
                    taskPanel.Controls.Add(_LastItemAffected);
                    if (_NewItemPos == -1)
                    {
                        // Net result of this sequence: the item ends at child index 1 and the new
                        // gap at 0, as at the end of the move branch.
                        taskPanel.Controls.Add(bp);
                        taskPanel.Controls.SetChildIndex(_LastItemAffected, 0);
                        taskPanel.Controls.Add(bp);
                        taskPanel.Controls.SetChildIndex(bp, 0);
                    }
                    else
                    {
                        taskPanel.Controls.SetChildIndex(_LastItemAffected, pp - (_NewItemPos * 2));
                        taskPanel.Controls.Add(bp);
                        taskPanel.Controls.SetChildIndex(bp, pp - (_NewItemPos * 2) + 1);
                    }
                }
            }
            // Renumbering after placement makes each Index follow the display order.
            ReIndex();
            AllInUpdate(false);
            taskPanel.Invalidate();
            taskPanel.ResumeLayout();
        }

        /// <summary>
        /// Puts aItem into _TaskItemList at index, or at the end for -1, and copies the list's
        /// style settings onto it. It then has DoRestructure place the item on screen and selects
        /// it.
        /// </summary>
        private void AddItemToListAt(aiTaskItem aItem, int index)
        {
            // When the item already sits before the target, removing it shifts the target down by
            // one. For [A, B, C] with A sent to 2 (before C), index becomes 1, and inserting at 1
            // after removal gives [B, A, C].
            if((_TaskItemList.IndexOf(aItem) < index) && (_TaskItemList.IndexOf(aItem) > -1))
            {
                index--;
            }
            _TaskItemList.Remove(aItem);
            // Removing the handler first keeps a single subscription when an item already in this
            // list is re-added.
            aItem.TaskItemClick -= new aiTaskItem.TaskItemClickHandler(TaskItemClick);
            aItem.TaskItemClick += new aiTaskItem.TaskItemClickHandler(TaskItemClick);
            aItem.UseBlendStyle = UseItemBlend;
            aItem.SelectedBorderColor = TaskItemSelectedColor;
            aItem.PaintMode = PaintMode;
            if (index > -1)
            {
                aItem.Index = index;
                _TaskItemList.Insert(index, aItem);
            }
            else
            {
                aItem.Index = _TaskItemList.Count;
                _TaskItemList.Add(aItem);
            }
            // Selection is cleared before the restructure and set on the affected item after it.
            DoResetAllSelected();
            _LastItemAffected = aItem;
            // The adjusted index is the item's display position too, since the list and the panel
            // share one order.
            _NewItemPos = index;
            DoRestructure();
            aItem.IsSelected = true;
            aItem.Invalidate();
        }

        /// <summary>
        /// Removes an item by list index, or by reference when aItem is non-null, taking it and its
        /// gap out of taskPanel. It then clears selection and renumbers.
        /// </summary>
        private void RemoveItemFromList(int index, aiTaskItem aItem)
        {
            if(aItem == null)
            {
                aiTaskItem xItem = _TaskItemList[index];
                int xPos = taskPanel.Controls.IndexOf(xItem);
                // remove the item and the panel after
                taskPanel.Controls.RemoveAt(xPos);
                taskPanel.Controls.RemoveAt(xPos);
                // The list entry goes last because xItem was looked up through it.
                _TaskItemList.RemoveAt(index);
            }
            else
            {
                _TaskItemList.Remove(aItem);
                int xPos = taskPanel.Controls.IndexOf(aItem);
                // remove the item and the panel after
                taskPanel.Controls.RemoveAt(xPos);
                taskPanel.Controls.RemoveAt(xPos);
            }
            this.Invalidate();
            DoResetAllSelected();
            ReIndex();
        }

        //-------------------------------------------------------------
        // event handlers
        //-------------------------------------------------------------
        private void taskPanel_DragDrop(object sender, DragEventArgs e)
        {
            //-------------------------------------------------------------
            // look for a task item...
            //-------------------------------------------------------------
            aiTaskItem taskItem = (aiTaskItem)e.Data.GetData(typeof(aiTaskItem));
            // Data that isn't a task item is handed to the host through TaskListDragDrop, along
            // with the item nearest below the drop point.
            if (taskItem == null)
            {
                if (TaskListDragDrop != null)
                {
                    TaskListDragDrop(this, e, new AITaskListDragEventArgs(GetClosestItem(e.Y)));
                }
                return;
            }
            // With reordering off, task item drops are ignored, including items dragged in from
            // another list.
            if (!AllowReorder)
            {
                return;
            }
            taskItem.IsItemMouseDown = false;
            aiTaskItem itemAfter = GetClosestItem(e.Y);
            
            // check if allowed to process order move
            bool allowIt = true;
            // FromPos is the item's Index in the list it came from; ToPos is the target's position
            // here, or -1 when nothing lies below the drop point.
            if (TaskListItemMove != null)
            {
                TaskListItemMove(this, new AITaskListEventArgs(taskItem), taskItem.Index, _TaskItemList.IndexOf(itemAfter), out allowIt);
            }

            // now resetup the list in the position dropped
            if (allowIt)
            {
                // With no item below the drop point the item is appended; otherwise it is inserted
                // at the target's position, just above it.
                if (itemAfter == null)
                {
                    AddTaskItem(taskItem);                   
                }
                if(itemAfter != null)
                {
                    AddItemToListAt(taskItem, _TaskItemList.IndexOf(itemAfter));
                }
                if (TaskListAfterItemMove != null)
                {
                    TaskListAfterItemMove(this, new AITaskListEventArgs(taskItem));
                }
            }
        }

        /// <summary>
        /// Finds the first item whose top edge lies below y, the item a drop should go in front of.
        /// DragEventArgs.Y is in screen coordinates, so it is converted to taskPanel client
        /// coordinates, where child Top values lie.
        /// </summary>
        private aiTaskItem GetClosestItem(int y)
        {
            int i = 0;
            int curCount = taskPanel.Controls.Count;
            if (curCount < 1)
            {
                return null;
            }
            Point mPt = new Point(1, y);
            Point cPt = taskPanel.PointToClient(mPt);
            // Scanning down from the highest index walks the items top to bottom; if none lies
            // below y, i ends at -1 and null is returned. Example: A at Top 8, B at Top 40,
            // pointer at client y 20: A fails, B passes, so the drop lands between A and B.
            for (i = taskPanel.Controls.Count - 1; i > -1; i--)
            {
                if (taskPanel.Controls[i].GetType() == typeof(aiTaskItem))
                {
                    if ((cPt.Y < taskPanel.Controls[i].Top && taskPanel.Controls[i].GetType() == typeof(aiTaskItem)))
                    {
                        break;                        
                    }
                }
            }
            if (i > -1)
            {
                return (aiTaskItem)taskPanel.Controls[i];
            }
            return null;
        }

        /// <summary>
        /// Shared by taskPanel and every buffer gap.
        /// </summary>
        private void taskPanel_DragOver(object sender, DragEventArgs e)
        {
            if (sender.GetType() != typeof(aiTaskItem))
            {
                if (TaskListDragOver != null)
                {
                    TaskListDragOver(sender, e);
                }
            }
            // This runs after the host's TaskListDragOver handler, so the Effect set here replaces
            // any the host chose. With reordering off only a task item is refused.
            if (AllowReorder || !e.Data.GetDataPresent(typeof(aiTaskItem)))
            {
                e.Effect = DragDropEffects.All;
            }
            else
            {
                e.Effect = DragDropEffects.None;
            }
        }

        /// <summary>
        /// Subscribed to each item by AddItemToListAt. Every click, right-button ones included,
        /// selects the item, so commands working on GetSelectedItem target it; only non-right
        /// clicks reach the host through TaskListClick.
        /// </summary>
        private void TaskItemClick(object sender, MouseEventArgs e, AITaskItemEventArgs ItemArgs)
        {
            if (!ItemArgs.TaskItem.IsSelected)
            {
                DoResetAllSelected();
                ItemArgs.TaskItem.IsSelected = true;
                _CurTaskItem = ItemArgs.TaskItem;
                taskPanel.Invalidate();
            }
            if ((e.Button != MouseButtons.Right) && (TaskListClick != null))
            {
                TaskListClick(this, e, new AITaskListClickEventArgs(ItemArgs.TaskItem));
            }
        }

        /// <summary>
        /// Uses an exact type match, so a subclass of aiTaskItem is not reset, unlike the is test
        /// in ReIndex; the pressed state is cleared too.
        /// </summary>
        private void DoResetAllSelected()
        {
            for (int i = 0; i < taskPanel.Controls.Count; i++)
            {
                if (taskPanel.Controls[i].GetType() == typeof(aiTaskItem))
                {
                    ((aiTaskItem)taskPanel.Controls[i]).IsSelected = false;
                    ((aiTaskItem)taskPanel.Controls[i]).IsItemMouseDown = false;
                }
            }
        }

        /// <summary>
        /// Repaints the whole panel on scroll so items and gaps are redrawn at their new offsets.
        /// </summary>
        private void taskPanel_Scroll_1(object sender, ScrollEventArgs e)
        {
            taskPanel.Invalidate();
        }

        private void aiTaskList_Resize(object sender, EventArgs e)
        {
            // Only the bottom third is invalidated: for a 160-pixel panel, a band from y 107 with
            // height 53.
            taskPanel.Invalidate(new Rectangle(0, taskPanel.Height - (taskPanel.Height / 3), taskPanel.Width, taskPanel.Height / 3));
            taskbackbuffer.Invalidate(new Rectangle(0, taskbackbuffer.Height - taskbackbuffer.Height / 3, taskbackbuffer.Width, taskbackbuffer.Height / 3));
            leftPanel.Invalidate();
            rightPanel.Invalidate();
        }

        private void TaskListOptions_ItemClicked(object sender, ToolStripItemClickedEventArgs e)
        {
            
        }

        /// <summary>
        /// The item is captured before removal because RemoveTaskItem clears every selection, after
        /// which GetSelectedItem returns null; the after-event uses the captured reference.
        /// </summary>
        private void menuDelete_Click(object sender, EventArgs e)
        {
            bool allow = true;
            aiTaskItem item = null;
            if (GetSelectedItem() != null)
            {
                item = GetSelectedItem();
                if (TaskListItemDelete != null)
                {
                    TaskListItemDelete(this, new AITaskListEventArgs(GetSelectedItem()), out allow);
                }
                if (allow)
                {
                    RemoveTaskItem(GetSelectedItem());
                }
                if (allow && TaskListAfterItemDelete != null)
                {
                    TaskListAfterItemDelete(this, new AITaskListEventArgs(item));
                }
            }
        }

        /// <summary>
        /// Asks TaskListItemMove with ToPos 0, then moves the selected item to the top.
        /// </summary>
        private void menuTop_Click(object sender, EventArgs e)
        {
            bool allow = true;
            if (GetSelectedItem() != null)
            {
                if (TaskListItemMove != null)
                {
                    TaskListItemMove(this, new AITaskListEventArgs(GetSelectedItem()), GetSelectedItem().Index, 0, out allow);
                }
                if (allow)
                {
                    MoveTaskItem(GetSelectedItem().Index, 0);
                }
            }
        }

        /// <summary>
        /// ToPos -1 passes MoveTaskItem's range check and makes AddItemToListAt append, so the item
        /// goes last.
        /// </summary>
        private void menuBottom_Click(object sender, EventArgs e)
        {
            bool allow = true;
            if (GetSelectedItem() != null)
            {
                if (TaskListItemMove != null)
                {
                    TaskListItemMove(this, new AITaskListEventArgs(GetSelectedItem()), GetSelectedItem().Index, -1, out allow);
                }
                if (allow)
                {
                    MoveTaskItem(GetSelectedItem().Index, -1);
                }
            }
        }
    }
}
