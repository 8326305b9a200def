/*
 * Wraps a list of dropped files as one string, stored whole without splitting or null checks.
 */
namespace AxVRDEditOCXLib
{
    public class _DVRDEditOCXEvents_DragAndDropFilesEvent
    {
        public string szFileList;

        public _DVRDEditOCXEvents_DragAndDropFilesEvent(string szFileList)
        {
            this.szFileList = szFileList;
        }
    }
}
