/*
 * Event data that carries one aiTaskItem, set once at construction and read-only afterwards.
 */
using System;

namespace AlviMex
{
    public class AITaskItemEventArgs : EventArgs
    {
        private aiTaskItem _TaskItem;

        public AITaskItemEventArgs(aiTaskItem aItem)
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
