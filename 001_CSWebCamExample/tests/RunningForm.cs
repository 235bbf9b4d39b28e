using System;
using System.Collections.Concurrent;
using System.Diagnostics;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

namespace CSWebCamExample.Tests
{
    // Starts the program through its own entry point, and drives its frmMain from the test thread as
    // a user would. Every run shares one STA thread: Mono posts to the first UI thread for good.
    internal sealed class RunningForm : IDisposable
    {
        private static readonly BlockingCollection<Action> Runs = new BlockingCollection<Action>();
        private readonly ManualResetEventSlim _ended = new ManualResetEventSlim();
        private Exception _error;

        public readonly frmMain Form;

        static RunningForm()
        {
            var thread = new Thread(() =>
            {
                foreach (var run in Runs.GetConsumingEnumerable())
                    run();
            }) { IsBackground = true };
            thread.SetApartmentState(ApartmentState.STA);
            thread.Start();
        }

        public RunningForm()
        {
            Runs.Add(() =>
            {
                try
                {
                    typeof(frmMain).Assembly.EntryPoint.Invoke(null, null);
                }
                catch (Exception e)
                {
                    _error = e;
                }
                _ended.Set();
            });
            Form = WaitFor(() => Application.OpenForms.OfType<frmMain>().FirstOrDefault(f => f.IsHandleCreated));
        }

        public T Field<T>(string name) =>
            (T)typeof(frmMain).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(Form);

        public T Ui<T>(Func<T> func) => (T)Form.Invoke(func);

        public void Ui(Action action) => Form.Invoke(action);

        // BeginInvoke, so that a dialog the click opens leaves the test thread free to answer it.
        public void Click(string button) => Form.BeginInvoke((Action)(() => Field<Button>(button).PerformClick()));

        public Form WaitForDialog() =>
            WaitFor(() => Ui(() => Application.OpenForms.Cast<Form>().FirstOrDefault(f => f != Form && f.Visible)));

        public string CloseMessageBox()
        {
            var box = WaitForDialog();
            var text = (string)box.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(box);
            Ui(box.Close);
            return text;
        }

        public static T WaitFor<T>(Func<T> probe, int seconds = 60)
        {
            var until = DateTime.Now.AddSeconds(seconds);
            while (DateTime.Now < until)
            {
                var value = probe();
                if (!Equals(value, default(T)))
                    return value;
                Thread.Sleep(100);
            }
            throw new TimeoutException();
        }

        // Closing the form inside a dialog's loop would end that loop, not the program's.
        public void Dispose()
        {
            WaitFor(() => Ui(() => new StackTrace().GetFrames().Count(f => f.GetMethod().Name == "RunLoop") == 1));
            Ui(Form.Close);
            _ended.Wait();
            if (_error != null)
                throw _error;
        }
    }
}
