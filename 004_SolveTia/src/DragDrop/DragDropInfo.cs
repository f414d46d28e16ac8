namespace SolveTia.DragDrop
{
    /// <summary>What is being dragged, handed to IDragSource.StartDrag.</summary>
    public class DragInfo
    {
    }

    /// <summary>Where something is being dropped, handed to IDropTarget.DragOver and Drop.</summary>
    public class DropInfo
    {
    }
}
