/*
 * Allows only one copy of the program per session by using a named mutex. A second launch finds
 * the mutex already held, reads the first instance's window handle from shared memory named after
 * the process, sends that window a notification message and quits. The first launch creates that
 * 8-byte shared mapping and checks whether its arguments ask for a "tasktray" start. It then reads
 * the option XML and either exits at once or runs MainWindow with the mapping.
 */
using System;
using System.Windows.Forms;
using System.Threading;
using System.Reflection; // AssemblyクラスやAssemblyNameを使用
using System.Runtime.InteropServices;
using DataStructFile;
using NotifyIconStructFile;
using ReadOrWriteXmlFile;
using ShareMemoryWrapper;

namespace Daltedor
{
    internal static class Program
    {
        private const int WM_SHOW = 0x6A;  // 起動された場合に通知するユーザー定義メッセージ
        private static string ProcessName = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name;
        /// <summary>
        /// The "Local\" prefix keeps the mutex inside the current logon session, so users in other
        /// sessions can each run their own instance.
        /// </summary>
        private static string mutexName = @"Local\" + ProcessName;
        private static NamedMutex mutex = null;
        private static IntPtr mainWindowHandle = IntPtr.Zero;
        private static MemoryMappedFile sharedMemory;
        [DllImport("User32.dll")]
        static extern int SendMessage(int hWnd, uint Msg, uint wParam, uint lParam);
        /// <summary>
        /// ネイティブアプリケーションのエントリ ポイントです。
        /// </summary>
        [STAThread]
        static void Main(string[] str)
        {
            try
            {
                // Mutex の作成
                mutex = new NamedMutex(false, mutexName);
            }
            catch
            {
                Application.Exit();
            }

            // A timeout of 0 makes this a quick test that does not wait. False means another
            // process already holds the mutex.
            if (!mutex.WaitOne(0, false))
            {
                try
                {
                    // This lock only serializes threads inside this process and has no effect on
                    // the other instance.
                    lock (typeof(MainWindow))
                    {
                        mainWindowHandle = MemoryMappedFile.ReadHandle("Localfile://" + ProcessName);
                    }
                    // Zero means no handle has been stored in the mapping yet, so no message is
                    // sent.
                    if (mainWindowHandle != IntPtr.Zero)
                    {
                        SendMessage((int)mainWindowHandle, WM_SHOW, 0, 0);
                    }
                    return;
                }
                catch (Exception)
                {
                }
            }
            else
            {
                string strCommand;

                lock (typeof(MainWindow))
                {
                    // The mapping gets the same name the second-instance branch reads from. It is
                    // passed to MainWindow, and its 8 bytes can hold a handle-sized value.
                    sharedMemory = MemoryMappedFile.CreateMMF("Localfile://" + ProcessName, MemoryMappedFile.FileAccess.ReadWrite, 8);
                }

                if (str.Length == 0)
                {
                    NotifyIconStruct.NotifyIconCommand.m_bIsHaveTasktrayCommand = false;
                }
                else
                {
                    strCommand = "";

                    // The arguments are joined with no separator, so launching with "task" "tray"
                    // gives "tasktray" and still turns on tray mode.
                    foreach (string strID in str)
                    {
                        strCommand += strID;
                    }

                    if (strCommand.CompareTo("tasktray") == 0)
                    {
                        NotifyIconStruct.NotifyIconCommand.m_bIsHaveTasktrayCommand = true;
                    }
                    else
                    {
                        NotifyIconStruct.NotifyIconCommand.m_bIsHaveTasktrayCommand = false;
                    }
                }

                // The options have to be loaded first, because the check below reads a flag that
                // comes from them.
                ReadWriteXml.ReadOptionSetXmlFile();

                // A tray start while the always-in-tray option is off ends the process without
                // showing any window.
                if ((NotifyIconStruct.NotifyIconCommand.m_bIsHaveTasktrayCommand) && (!DataStruct.OptionSetParticularSetingDataStruct.m_bIsAllAlongStakeoutNotifyIcon))
                {
                    return;
                }
                else
                {
                    Application.EnableVisualStyles();
                    Application.SetCompatibleTextRenderingDefault(false);
                    // Run blocks until the main form closes, and the return after it ends Main.
                    Application.Run(new MainWindow(sharedMemory));
                    return;
                }
            }

            // Both branches above return, so execution reaches this point only when reading or
            // signalling in the second-instance branch throws.
            GC.KeepAlive(mutex); // すべての呼び出しが終了するまで GC を禁止する

            // アプリケーションの終了時に Mutex を開放する
            try
            {
                mutex.ReleaseMutex();
            }
            catch (System.ApplicationException)
            {
                GC.Collect(); // GC に解放を促す
            }
        }
        struct ProTime
        {
            public String strName;
            public IntPtr ID;
            public DateTime DTime;
        }
    }
}
