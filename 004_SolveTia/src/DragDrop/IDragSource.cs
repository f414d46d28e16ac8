namespace SolveTia.DragDrop
{
    /// <summary>
    /// A UI element object should implement this if it wants to support drag initiation.
    /// When the user has decided to drag, and the drag manager has asked the element
    /// to begin the drag, the element should populate the given DragInfo object.
    /// </summary>
    public interface IDragSource
    {
        /// <summary>
        /// Called by the DragManager when asking the element to initiate a drag.
        /// </summary>
        /// <param name="dragInfo">The drag information to populate.</param>
        void StartDrag(DragInfo dragInfo);
    }
}
