using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;
using NUnit;
using NUnit.Framework.Api;
using NUnit.Framework.Interfaces;
using NUnit.Framework.Internal;

namespace PRISATRO.Tests
{
    /// <summary>
    /// Runs the C# and the Visual Basic tests on this main STA thread, where the forms live, and
    /// ends with "N passed, N failed".
    /// </summary>
    static class Program
    {
        // NUnit takes over Console.Out while the tests run: the results go to the real one.
        static readonly TextWriter Out = Console.Out;

        [DllImport("libc")]
        static extern void _exit(int status);

        [STAThread]
        static int Main()
        {
            // The programs read their files from their working directory, as their start commands set it.
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory;
            int passed = 0, failed = 0;
            foreach (Assembly assembly in new[] { typeof(Program).Assembly, typeof(SolviNo.Tests.CategoryTests).Assembly })
            {
                var runner = new NUnitTestAssemblyRunner(new DefaultTestAssemblyBuilder());
                runner.Load(assembly, new Dictionary<string, object> { { FrameworkPackageSettings.NumberOfTestWorkers, 0 } });
                ITestResult result = runner.Run(new Listener(), TestFilter.Empty);
                passed += result.PassCount;
                failed += result.FailCount;
            }
            Console.WriteLine(passed + " passed, " + failed + " failed");
            Console.Out.Flush();
            // Mono closes its display connection before it finalizes the tray icons still known to
            // it, which then crash the process: end it here, with the run's own answer.
            _exit(failed == 0 ? 0 : 1);
            return 1;
        }

        class Listener : ITestListener
        {
            public void TestStarted(ITest test) { }
            public void TestOutput(TestOutput output) { Out.Write(output.Text); }
            public void SendMessage(TestMessage message) { }

            public void TestFinished(ITestResult result)
            {
                if (result.Test.IsSuite)
                {
                    if (result.ResultState.Status == TestStatus.Failed && result.ResultState.Site != FailureSite.Child)
                        Out.WriteLine("FAILED " + result.FullName + ": " + result.Message);
                    return;
                }
                Out.WriteLine((result.ResultState.Status == TestStatus.Passed ? "ok     " : "FAILED ") + result.FullName);
                if (result.ResultState.Status == TestStatus.Failed)
                    Out.WriteLine("  " + result.Message + "\n" + result.StackTrace);
            }
        }
    }
}
