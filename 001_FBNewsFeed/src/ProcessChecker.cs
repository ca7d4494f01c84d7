using System.Diagnostics;

namespace FBNewsFeed
{
    /// <summary>
    /// Tells whether this is the only running copy of the program.
    /// </summary>
    static class ProcessChecker
    {
        /// <summary>
        /// True when no other process runs under this program's name. The title names the suite
        /// the caller belongs to; the check itself is by process name.
        /// </summary>
        public static bool IsOnlyProcess(string title)
        {
            Process current = Process.GetCurrentProcess();
            foreach (Process process in Process.GetProcessesByName(current.ProcessName))
            {
                if (process.Id != current.Id)
                    return false;
            }
            return true;
        }
    }
}
