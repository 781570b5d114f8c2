// Stand-in for hh.exe, the Windows viewer of compiled help (.chm) files (a host program), started as
// "hh.exe -mapid <topic> <file.chm>" or "hh.exe <file.chm>". It cannot show a .chm: it names the
// help file and the topic in its window and appends them, one start a line ending with its process
// id, to hh.log beside itself.
using System;
using System.IO;
using System.Windows.Forms;

namespace HelpViewer
{
    static class Program
    {
        [STAThread]
        static void Main(string[] args)
        {
            string topic = "";
            string file = "";
            for (int i = 0; i < args.Length; i++)
            {
                if (args[i] == "-mapid" && i + 1 < args.Length) topic = args[++i];
                else file = args[i];
            }
            File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "hh.log"),
                file + "\t" + topic + "\t" + System.Diagnostics.Process.GetCurrentProcess().Id + Environment.NewLine);

            Form form = new Form { Text = Path.GetFileName(file), Width = 480, Height = 160 };
            form.Controls.Add(new Label
            {
                Dock = DockStyle.Fill,
                Text = file + Environment.NewLine + "-mapid " + topic + (File.Exists(file) ? "" : Environment.NewLine + "(not found)")
            });
            Application.Run(form);
        }
    }
}
