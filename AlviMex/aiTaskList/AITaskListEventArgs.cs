/*
 * Event data carrying one aiTaskItem, fixed at construction with no setter.
 */
using System;

namespace AlviMex
{
    public class AITaskListEventArgs : EventArgs
    {
        private aiTaskItem _TaskItem;

        public AITaskListEventArgs(aiTaskItem aItem)
        {
            // Stored unchecked, so a null item comes back from TaskItem.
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
