using System;
using System.Diagnostics;
using System.IO;

namespace FBNewsFeed
{
    /// <summary>
    /// Tells whether this is the only running copy of the program.
    /// </summary>
    static class ProcessChecker
    {
        /// <summary>
        /// True when no other process runs this program. The title names the suite the caller
        /// belongs to; the check itself is by program name.
        /// </summary>
        public static bool IsOnlyProcess(string title)
        {
            Process current = Process.GetCurrentProcess();
            foreach (Process process in Process.GetProcesses())
            {
                if (process.Id != current.Id && ProgramName(process) == current.ProcessName)
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Under Mono every program runs as the runtime ("mono-sgen"), so a program's name is
        /// then the .exe that its command line names.
        /// </summary>
        static string ProgramName(Process process)
        {
            try
            {
                string commandLine = "/proc/" + process.Id + "/cmdline";
                if (process.ProcessName.StartsWith("mono") && File.Exists(commandLine))
                {
                    foreach (string argument in File.ReadAllText(commandLine).Split('\0'))
                    {
                        if (argument.EndsWith(".exe", StringComparison.OrdinalIgnoreCase))
                            return Path.GetFileNameWithoutExtension(argument);
                    }
                }
                return process.ProcessName;
            }
            catch (Exception)
            {
                // The process ended meanwhile.
                return "";
            }
        }
    }
}
