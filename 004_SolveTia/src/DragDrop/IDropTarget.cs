/*
 * Receives drag-over and drop notifications, each given a DropInfo.
 */
namespace SolveTia.DragDrop
{
    public interface IDropTarget
    {
        void DragOver(DropInfo dropInfo);
        void Drop(DropInfo dropInfo);
    }
}
