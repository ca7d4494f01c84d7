/*
 * Test helpers that reach a form's private members by reflection and keep the message queue
 * running. WaitFor pumps Application.DoEvents until a condition holds. Field, Call and Raise read
 * private fields, call handlers and raise protected On-methods. Dialogs runs a Windows Forms timer
 * that finds open message box and file dialog forms and clicks their buttons. That timer ticks
 * only while messages are pumped, so dialogs are answered only inside WaitFor, a modal dialog's
 * loop or Application.Run.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

namespace PRISATRO.Tests
{
    /// <summary>Drives forms as a user would: pumps their messages and answers their dialogs.</summary>
    static class Ui
    {
        /// <summary>
        /// Covers instance and static members of any visibility.
        /// </summary>
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.Static | BindingFlags.Public | BindingFlags.NonPublic;

        public static void WaitFor(Func<bool> condition, int milliseconds = 15000)
        {
            // The condition is tested before each pump, so one already true returns at once;
            // otherwise it polls every 20 ms, up to 15 s by default.
            DateTime end = DateTime.Now.AddMilliseconds(milliseconds);
            while (!condition())
            {
                if (DateTime.Now > end)
                    throw new TimeoutException("The condition was not met in time");
                Application.DoEvents();
                Thread.Sleep(20);
            }
        }

        public static T Field<T>(object owner, string name)
        {
            Type type = owner.GetType();
            // Private fields of base classes are not returned through the derived type, so the
            // loop walks up. A name found nowhere leaves type null and ends in a
            // NullReferenceException.
            while (type.GetField(name, Any) == null)
                type = type.BaseType;
            return (T)type.GetField(name, Any).GetValue(owner);
        }

        /// <summary>Calls a method of the form, such as an event handler, by its name.</summary>
        public static object Call(object owner, string name, params object[] args)
        {
            // Only the owner's runtime type is searched; an overloaded name makes GetMethod throw
            // AmbiguousMatchException.
            return owner.GetType().GetMethod(name, Any).Invoke(owner, args);
        }

        public static void Raise(Control control, string onEvent, EventArgs e)
        {
            // The On-method is looked up on Control, yet Invoke dispatches virtually, so an
            // override in the control's own class still runs.
            typeof(Control).GetMethod(onEvent, Any).Invoke(control, new object[] { e });
        }

        public static void Press(Form form, int x, int y)
        {
            // A down and an up at the same client point with no move between, as a single left
            // click.
            Raise(form, "OnMouseDown", new MouseEventArgs(MouseButtons.Left, 1, x, y, 0));
            Raise(form, "OnMouseUp", new MouseEventArgs(MouseButtons.Left, 1, x, y, 0));
        }

        public static IEnumerable<Form> OpenForms<T>() where T : Form
        {
            // The list is copied, so callers may close forms while looping over it; forms already
            // disposed are left out.
            return Application.OpenForms.Cast<Form>().Where(f => f is T && !f.IsDisposed).ToList();
        }
    }

    /// <summary>
    /// While it lives, answers every message box with its first button, remembering its text, and
    /// every file dialog with FileName.
    /// </summary>
    sealed class Dialogs : IDisposable
    {
        /// <summary>
        /// A Windows Forms timer ticks on the UI thread, so Answer can work the dialogs' controls
        /// directly.
        /// </summary>
        readonly System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer { Interval = 100 };
        public readonly List<string> Messages = new List<string>();
        public string FileName;

        public Dialogs()
        {
            timer.Tick += delegate { Answer(); };
            timer.Start();
        }

        void Answer()
        {
            // The snapshot matters because clicking a button closes its form, which changes
            // Application.OpenForms.
            foreach (Form form in Application.OpenForms.Cast<Form>().ToList())
            {
                string type = form.GetType().FullName;
                if (!form.Visible)
                    continue;
                // Both dialogs are internal nested form types of the Windows Forms library in use,
                // matched by full name and read through its private fields.
                if (type == "System.Windows.Forms.MessageBox+MessageBoxForm")
                {
                    Messages.Add(Ui.Field<string>(form, "msgbox_text"));
                    // The click closes the box and lets the code that showed it go on; the text is
                    // kept first, for the tests to check.
                    Ui.Field<Button[]>(form, "buttons")[0].PerformClick();
                }
                else if (type == "System.Windows.Forms.CommonDialog+DialogForm")
                {
                    // The dialog form's owner field holds the dialog object, whose file name box
                    // takes FileName before the open or save button is clicked.
                    object dialog = Ui.Field<object>(form, "owner");
                    Ui.Field<ComboBox>(dialog, "fileNameComboBox").Text = FileName;
                    Ui.Field<Button>(dialog, "openSaveButton").PerformClick();
                }
            }
        }

        public void Dispose()
        {
            // Disposing stops the timer; boxes shown afterwards stay unanswered.
            timer.Dispose();
        }
    }
}
