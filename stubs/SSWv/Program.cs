// Stand-in for SSWv.exe, the maker's wave-data viewer (an outside program, not in the tree), as the
// record viewer starts it (014 ClassControlSSSWv): one wave file as a quoted argument, several as
// /MERGE "file1 file2 ...", or /MEM name /ID ccmm for shared memory. It reads no wave data: it lists
// the files it was given in its window and appends them, one start a line ending with its process
// id, to SSWv.log beside itself.
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;

namespace SSWv
{
    static class Program
    {
        [STAThread]
        static void Main(string[] args)
        {
            List<string> files = new List<string>();
            if (args.Length >= 1 && args[0] == "/MERGE")
            {
                for (int i = 1; i < args.Length; i++)
                    files.AddRange(args[i].Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries));
            }
            else
            {
                files.AddRange(args);
            }
            File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SSWv.log"),
                string.Join("\t", files.ToArray()) + "\t" + System.Diagnostics.Process.GetCurrentProcess().Id + Environment.NewLine);

            Form form = new Form { Text = "SSWv", Width = 640, Height = 240 };
            ListBox list = new ListBox { Dock = DockStyle.Fill };
            foreach (string file in files)
                list.Items.Add(file + (File.Exists(file) ? "  (" + new FileInfo(file).Length + " bytes)" : "  (not found)"));
            form.Controls.Add(list);
            Application.Run(form);
        }
    }
}
