/*
 * Event data carrying one aiTaskItem, fixed at construction with no setter.
 */
using System;

namespace AlviMex
{
    public class AITaskListClickEventArgs : EventArgs
    {
        private aiTaskItem _TaskItem;

        public AITaskListClickEventArgs(aiTaskItem aItem)
        {
            // Kept as given, so a null item is returned unchanged by TaskItem.
            _TaskItem = aItem;
        }

        public aiTaskItem TaskItem
        {
            get
            {
                return _TaskItem;
            }
        }
    }
}
