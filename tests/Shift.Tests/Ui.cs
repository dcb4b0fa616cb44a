/*
 * Runs pages the way a host does and answers modal dialogs from a WinForms timer. A handler called
 * through Click blocks in its dialog's nested message loop, where the timer keeps ticking. Each
 * tick handles every newly visible modal form once: a message box has its text recorded and is
 * confirmed, a dialog of the queued type goes to its filler, and any other dialog is recorded and
 * closed. Host clears the messages and the queue for each page, and Click fails the test when an
 * exception message or an unexpected dialog was recorded.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using NUnit.Framework;

namespace Shift.Tests
{
    /// <summary>
    /// 像宿主一样把页面放进窗体，按钮的处理方法直接调用；弹出的对话框由计时器接手：
    /// 消息框记下文字后确认（是/确定），预先登记的对话框按登记的动作填写并确定
    /// </summary>
    internal static class Ui
    {
        /// <summary>
        /// Message-box texts, plus notes for unexpected or forcibly closed dialogs, in the order
        /// they arrive.
        /// </summary>
        public static readonly List<string> Messages = new List<string>();
        /// <summary>
        /// First in, first out. Only the head is compared, so a dialog of another type is closed as
        /// unexpected while the head keeps waiting.
        /// </summary>
        private static readonly Queue<KeyValuePair<Type, Action<Form>>> pending = new Queue<KeyValuePair<Type, Action<Form>>>();
        /// <summary>
        /// The time each modal form was first handled, so each form is handled only once. Entries
        /// are never removed.
        /// </summary>
        private static readonly Dictionary<Form, DateTime> seen = new Dictionary<Form, DateTime>();
        private static Timer timer;

        public static Form Host(Control page)
        {
            if (timer == null)
            {
                // Created once per process. The 50 ms Tick runs on the UI thread, including inside
                // modal loops.
                timer = new Timer { Interval = 50 };
                timer.Tick += Tick;
                timer.Start();
            }
            Messages.Clear();
            // Each page starts with no messages and no fillers, so leftovers from an earlier test
            // cannot match.
            pending.Clear();
            Form form = new Form { Width = 1200, Height = 800 };
            page.Dock = DockStyle.Fill;
            form.Controls.Add(page);
            form.Show();
            // Lets the messages queued by showing the form run before the test reads the page's
            // grids.
            Application.DoEvents();
            return form;
        }

        /// <summary>
        /// 下一个出现的 T 对话框交给 fill 处理（在对话框的消息循环里执行）
        /// </summary>
        public static void OnDialog<T>(Action<T> fill) where T : Form
        {
            // The cast to T happens when the filler runs, on the form whose type matched.
            pending.Enqueue(new KeyValuePair<Type, Action<Form>>(typeof(T), f => fill((T)f)));
        }

        private static void Tick(object sender, EventArgs e)
        {
            // Takes a snapshot, since closing forms changes Application.OpenForms during the loop.
            foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
            {
                if (!f.Visible || !f.Modal)
                {
                    continue;
                }
                if (seen.ContainsKey(f))
                {
                    // 填写后十秒仍开着的对话框（如校验失败）关掉，测试随之失败而不是挂住
                    if (DateTime.Now - seen[f] > TimeSpan.FromSeconds(10))
                    {
                        // With MaxValue stored, Now minus it is negative, so the form is never
                        // closed a second time.
                        seen[f] = DateTime.MaxValue;
                        Messages.Add("未预料的对话框：" + f.Text + " 没有关闭");
                        f.Close();
                    }
                    continue;
                }
                seen[f] = DateTime.Now;
                // Message boxes are recognized by type name and read through their private fields.
                if (f.GetType().Name == "MessageBoxForm")
                {
                    Messages.Add((string)Field(f, "msgbox_text"));
                    bool yesNo = (MessageBoxButtons)Field(f, "msgbox_buttons") == MessageBoxButtons.YesNo;
                    // BeginInvoke sets the result after this tick returns, inside the box's own
                    // loop: Yes for a YesNo box, otherwise OK.
                    f.BeginInvoke((Action)delegate { f.DialogResult = yesNo ? DialogResult.Yes : DialogResult.OK; });
                }
                else if (pending.Count > 0 && pending.Peek().Key.IsInstanceOfType(f))
                {
                    Action<Form> fill = pending.Dequeue().Value;
                    // The filler runs later on the dialog's own loop, so dialogs it opens are
                    // served by later ticks.
                    f.BeginInvoke((Action)delegate { fill(f); });
                }
                else
                {
                    Messages.Add("未预料的对话框：" + f.Text);
                    f.BeginInvoke((Action)delegate { f.Close(); });
                }
            }
        }

        public static object Field(object o, string name)
        {
            // Walks up the base types because reflection finds a private field only on the type
            // that declares it. A field that no type has throws MissingFieldException naming the
            // runtime type.
            for (Type t = o.GetType(); t != null; t = t.BaseType)
            {
                FieldInfo fi = t.GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public);
                if (fi != null)
                {
                    return fi.GetValue(o);
                }
            }
            throw new MissingFieldException(o.GetType().Name, name);
        }

        public static T Get<T>(object o, string name)
        {
            return (T)Field(o, name);
        }

        /// <summary>
        /// 调用控件或窗体的事件处理方法（sender、e 为 null），再处理积压的消息
        /// </summary>
        public static void Click(object o, string handler)
        {
            Invoke(o, handler);
            Application.DoEvents();
            // The failure text lists every message, followed by the newest error log.
            Assert.IsFalse(Messages.Any(s => s.StartsWith("程序出现异常") || s.StartsWith("未预料")), string.Join("\n", Messages) + ErrorLog());
        }

        /// <summary>
        /// 只调用处理方法（在对话框里填写时用，不做断言）
        /// </summary>
        public static void Invoke(object o, string handler, params object[] args)
        {
            MethodInfo m = o.GetType().GetMethod(handler, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public);
            // With no args, passes one null per parameter, so (sender, e) handlers get null for
            // both. An exception inside the handler arrives wrapped in a
            // TargetInvocationException.
            m.Invoke(o, args.Length > 0 ? args : new object[m.GetParameters().Length]);
        }

        private static string ErrorLog()
        {
            // The folder next to the test binaries. Its files are ordered by name and the last one
            // is read; when there is none, the result is empty text.
            string folder = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ErrorLog");
            return System.IO.Directory.Exists(folder)
                ? System.IO.Directory.GetFiles(folder).OrderBy(f => f).Select(System.IO.File.ReadAllText).LastOrDefault() ?? ""
                : "";
        }
    }
}
