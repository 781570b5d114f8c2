/*
 * Tests the start of Daltedor.exe by running it under mono as separate processes and watching its
 * windows through Xlib on the same X display. Each test instance gets a fresh folder serving as
 * HOME and TMPDIR for the started processes, so the settings written by WriteTrayOption and the
 * mapped file read by SharedHandle belong to that test alone. WaitForWindow polls SharedHandle and
 * IsViewable until a window is published; TopLevel and StackIndex then compare its stacking place
 * with a covering window the test creates.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Runtime.InteropServices;
using System.Threading;
using Xunit;

namespace CsTests
{
    /// <summary>
    /// Daltedor's start (Program.Main): each test runs Daltedor.exe as its own process under the X
    /// display the tests run in, with its own home and temp folders, and looks at its windows
    /// through X11.
    /// </summary>
    public class DaltedorStartTests : IDisposable
    {
        /// <summary>
        /// A new GUID keeps folders apart; xUnit builds a fresh instance for every test, so each
        /// fact starts with an empty folder.
        /// </summary>
        private readonly string m_Folder = Path.Combine(Path.GetTempPath(), "Daltedor" + Guid.NewGuid().ToString("N"));
        private readonly IntPtr m_Display;

        public DaltedorStartTests()
        {
            Directory.CreateDirectory(Path.Combine(m_Folder, "tmp"));
            // A null name opens the display named by the DISPLAY variable, the same one the
            // started processes inherit.
            m_Display = XOpenDisplay(null);
            Assert.NotEqual(IntPtr.Zero, m_Display);
        }

        public void Dispose()
        {
            XCloseDisplay(m_Display);
            Directory.Delete(m_Folder, true);
        }

        private Process Start(string args)
        {
            // The relative name Daltedor.exe resolves because the working directory is set to the
            // test assembly's folder below.
            ProcessStartInfo info = new ProcessStartInfo("mono", "Daltedor.exe " + args);
            info.UseShellExecute = false;
            info.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory;
            info.EnvironmentVariables["HOME"] = m_Folder;
            // Without XDG_DATA_HOME, Mono's per-user data folder falls back to HOME/.local/share,
            // the path WriteTrayOption writes to.
            info.EnvironmentVariables.Remove("XDG_DATA_HOME");
            info.EnvironmentVariables["TMPDIR"] = Path.Combine(m_Folder, "tmp");
            info.EnvironmentVariables["MONO_IOMAP"] = "all";
            info.EnvironmentVariables["LR5000_DEVICES"] = Path.Combine(m_Folder, "LR5000Devices.xml");
            return Process.Start(info);
        }

        private void WriteTrayOption(bool bIsAllAlongStakeoutNotifyIcon)
        {
            // common.xml as ReadWriteXml finds it: beside the folder of LocalUserAppDataPath (company, product, version)
            string folder = Path.Combine(m_Folder, ".local", "share", "Daltedor", "Daltedor", "LR5000Setings");
            Directory.CreateDirectory(folder);
            // The tray flag written here decides whether a tasktray start stays running, as the
            // tray test checks.
            File.WriteAllText(Path.Combine(folder, "common.xml"),
                "<OptionSetXml><PaperFilePath>" + m_Folder + "</PaperFilePath><bIsAllAlongStakeoutNotifyIcon>"
                + (bIsAllAlongStakeoutNotifyIcon ? "true" : "false") + "</bIsAllAlongStakeoutNotifyIcon></OptionSetXml>");
        }

        /// <summary>The window handle the first instance keeps in its shared memory; 0 while there is none.</summary>
        private long SharedHandle()
        {
            // Only the first matching file is read, since the loop returns in its first pass; with
            // no file the result is 0.
            foreach (string file in Directory.GetFiles(Path.Combine(m_Folder, "tmp"), "*Daltedor.mmf"))
            {
                // FileShare.ReadWrite lets this open succeed while the running instance still
                // holds the file open for writing.
                using (FileStream stream = new FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                {
                    return new BinaryReader(stream).ReadInt64();
                }
            }
            return 0;
        }

        private long WaitForWindow(Process process)
        {
            // Polls every 100 ms at most 600 times, about 60 seconds, stopping early if the
            // process ends.
            for (int i = 0; i < 600 && !process.HasExited; i++)
            {
                long handle = SharedHandle();
                if (handle != 0 && IsViewable(handle))
                {
                    return handle;
                }
                Thread.Sleep(100);
            }
            // An ended process fails here with its own message; only a live process that never
            // showed a window reaches the timeout.
            Assert.False(process.HasExited, "Daltedor ended at its start");
            throw new TimeoutException("Daltedor showed no window");
        }

        /// <summary>The processor time a process has used (utime + stime of /proc, in ticks of 1/100 s): Mono gives none for another process.</summary>
        private static double ProcessorSeconds(Process process)
        {
            // Splitting after the parenthesis that closes the command name leaves an empty first
            // element, then the state, so field 14 (utime) lands at index 12 and field 15 (stime)
            // at index 13.
            string[] stat = File.ReadAllText("/proc/" + process.Id + "/stat").Split(')')[1].Split(' ');
            // For example 150 user and 50 system ticks give 200 / 100.0 = 2.0 seconds.
            return (long.Parse(stat[12]) + long.Parse(stat[13])) / 100.0;
        }

        private static void Stop(Process process)
        {
            if (!process.HasExited)
            {
                process.Kill();
            }
            // WaitForExit runs in both cases, so the process has ended before Dispose deletes its
            // folder.
            process.WaitForExit();
        }

        [Fact]
        public void StartShowsTheMainWindow()
        {
            Process first = Start("");
            try
            {
                long handle = WaitForWindow(first);
                Thread.Sleep(2000);
                Assert.False(first.HasExited);
                Assert.True(IsViewable(handle));
            }
            finally
            {
                Stop(first);
            }
        }

        [Fact]
        public void SecondStartBringsTheFirstWindowToTheFrontAndExits()
        {
            Process first = Start("");
            IntPtr cover = IntPtr.Zero;
            try
            {
                // The published handle is lifted to its child of the root window, the level at
                // which StackIndex compares.
                IntPtr window = TopLevel(m_Display, WaitForWindow(first));
                IntPtr root = XDefaultRootWindow(m_Display);
                cover = XCreateSimpleWindow(m_Display, root, 0, 0, 1600, 1200, 0, IntPtr.Zero, IntPtr.Zero);
                XMapRaised(m_Display, cover);
                // XSync waits until the server has handled the create and map requests, so the
                // next XQueryTree sees the new order.
                XSync(m_Display, false);
                Assert.True(StackIndex(root, window) < StackIndex(root, cover));

                Process second = Start("");
                Assert.True(second.WaitForExit(60000), "the second start did not end");
                Assert.Equal(0, second.ExitCode);
                // The raise reaches the server asynchronously, so the order is polled up to 100
                // times at 100 ms before the final check.
                for (int i = 0; i < 100 && StackIndex(root, window) < StackIndex(root, cover); i++)
                {
                    Thread.Sleep(100);
                }
                Assert.True(StackIndex(root, window) > StackIndex(root, cover));
                Assert.False(first.HasExited);
            }
            finally
            {
                if (cover != IntPtr.Zero)
                {
                    // Destroying and syncing removes the cover from the display the later tests
                    // also use.
                    XDestroyWindow(m_Display, cover);
                    XSync(m_Display, false);
                }
                Stop(first);
            }
        }

        [Fact]
        public void TasktrayStartExitsAtOnceUnlessTheTrayIconIsKept()
        {
            WriteTrayOption(false);
            Process tray = Start("tasktray");
            Assert.True(tray.WaitForExit(60000), "a tasktray start with the tray option off did not end");
            Assert.Equal(0, tray.ExitCode);
            // No shared handle shows the tasktray start ended without publishing a window.
            Assert.Equal(0, SharedHandle());

            WriteTrayOption(true);
            tray = Start("tasktray");
            try
            {
                for (int i = 0; i < 600 && SharedHandle() == 0 && !tray.HasExited; i++)
                {
                    Thread.Sleep(100);
                }
                Assert.False(tray.HasExited);
                Assert.NotEqual(0, SharedHandle());
                // It waits for the tray without spinning, and a start without the command shows its window.
                Thread.Sleep(2000);
                // After a 2 second settle, less than 1 second of processor time used over the next
                // 3 seconds counts as idle waiting.
                double busy = ProcessorSeconds(tray);
                Thread.Sleep(3000);
                Assert.True(ProcessorSeconds(tray) - busy < 1, "the tasktray start keeps the processor busy");
                Process second = Start("");
                Assert.True(second.WaitForExit(60000), "the second start did not end");
                Assert.NotEqual(0, WaitForWindow(tray));
            }
            finally
            {
                Stop(tray);
            }
        }

        // X11: a window handle of Mono's Windows Forms is its X window
        private const int IsViewableState = 2;

        private bool IsViewable(long handle)
        {
            XWindowAttributes attributes;
            // 2 is Xlib's IsViewable map state, meaning the window and all its ancestors are
            // mapped; a failed query, returning 0, counts as not viewable.
            return XGetWindowAttributes(m_Display, TopLevel(m_Display, handle), out attributes) != 0
                && attributes.map_state == IsViewableState;
        }

        private static IntPtr TopLevel(IntPtr display, long handle)
        {
            IntPtr window = new IntPtr(handle), root, parent, children;
            int count;
            // Climbs parent links until the parent is the root or none; if XQueryTree fails,
            // returning 0, the last window reached is returned.
            while (XQueryTree(display, window, out root, out parent, out children, out count) != 0)
            {
                // Xlib allocates the child list on every call; only parent is used, so it is freed
                // at once.
                XFree(children);
                if (parent == root || parent == IntPtr.Zero)
                {
                    break;
                }
                window = parent;
            }
            return window;
        }

        /// <summary>The place of a top-level window in the stacking order, bottom first.</summary>
        private int StackIndex(IntPtr root, IntPtr window)
        {
            IntPtr rootOut, parent, children;
            int count;
            // A higher index means nearer the top, so "window above cover" is index(window) >
            // index(cover); -1 means not a direct child of the root.
            XQueryTree(m_Display, root, out rootOut, out parent, out children, out count);
            try
            {
                for (int i = 0; i < count; i++)
                {
                    // Each entry is an X Window ID, an unsigned long, read at IntPtr.Size strides,
                    // which matches its size on 64-bit Linux.
                    if (Marshal.ReadIntPtr(children, i * IntPtr.Size) == window)
                    {
                        return i;
                    }
                }
                return -1;
            }
            finally
            {
                XFree(children);
            }
        }

        /// <summary>
        /// Field order follows Xlib's XWindowAttributes: C int and Bool fields map to int, while
        /// long, unsigned long, XID and pointer fields map to IntPtr, so map_state lands at its
        /// offset.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        private struct XWindowAttributes
        {
            public int x, y, width, height, border_width, depth;
            public IntPtr visual, root;
            public int c_class, bit_gravity, win_gravity, backing_store;
            public IntPtr backing_planes, backing_pixel;
            public int save_under;
            public IntPtr colormap;
            public int map_installed, map_state;
            public IntPtr all_event_masks, your_event_mask, do_not_propagate_mask;
            public int override_redirect;
            public IntPtr screen;
        }

        [DllImport("libX11.so.6")] private static extern IntPtr XOpenDisplay(string name);
        [DllImport("libX11.so.6")] private static extern int XCloseDisplay(IntPtr display);
        [DllImport("libX11.so.6")] private static extern IntPtr XDefaultRootWindow(IntPtr display);
        [DllImport("libX11.so.6")] private static extern IntPtr XCreateSimpleWindow(IntPtr display, IntPtr parent, int x, int y, uint width, uint height, uint border, IntPtr borderPixel, IntPtr background);
        [DllImport("libX11.so.6")] private static extern int XMapRaised(IntPtr display, IntPtr window);
        [DllImport("libX11.so.6")] private static extern int XDestroyWindow(IntPtr display, IntPtr window);
        [DllImport("libX11.so.6")] private static extern int XSync(IntPtr display, bool discard);
        [DllImport("libX11.so.6")] private static extern int XFree(IntPtr data);
        [DllImport("libX11.so.6")] private static extern int XQueryTree(IntPtr display, IntPtr window, out IntPtr root, out IntPtr parent, out IntPtr children, out int count);
        [DllImport("libX11.so.6")] private static extern int XGetWindowAttributes(IntPtr display, IntPtr window, out XWindowAttributes attributes);
    }
}
