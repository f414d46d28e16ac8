using SolveTia.Interfaces;

namespace SolveTia
{
    /// <summary>
    /// Resources shared across the program; MDIComm is the main window, through which forms and
    /// view models open other jobs (the program sets it when its main window starts).
    /// </summary>
    public class ESCStaticResources
    {
        public static IMDICommTarget MDIComm { get; set; }
    }
}
