/*
 * Event data carrying one aiTaskItem, exposed as ClosestTaskItem and fixed at construction.
 */
using System;

namespace AlviMex
{
    public class AITaskListDragEventArgs : EventArgs
    {
        private aiTaskItem _ClosestTaskItem;

        public AITaskListDragEventArgs(aiTaskItem aItem)
        {
            // There is no check here, so null passes straight through to ClosestTaskItem.
            _ClosestTaskItem = aItem;
        }

        public aiTaskItem ClosestTaskItem
        {
            get
            {
                return _ClosestTaskItem;
            }
        }
    }
}
