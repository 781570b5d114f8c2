namespace SerialCommunication
{
    using System;
    using System.Configuration;
    using System.Diagnostics;
    using System.IO;
    using System.Windows.Forms;
    using Daltedor.OperationRecorder;

    /// <summary>
    /// Opens a record in the record viewer of the LR5000 product (LR5000Viewer.exe), showing the
    /// graph or the table of all its items over the whole span. The record is named as the read
    /// screens keep it, folder and name without the extension. The viewer is the file that the
    /// environment variable LR5000_VIEWER names, else the appSetting LR5000Viewer of the program's
    /// config file (the build writes the viewer it builds there), else LR5000Viewer.exe beside
    /// this program.
    /// </summary>
    internal static class ViewerManager
    {
        public const string ViewerFileName = "LR5000Viewer.exe";
        public const string ViewerVariable = "LR5000_VIEWER";

        public static void OpenViewer(string strFileName, bool bIsShowGraph)
        {
            string strArguments = "";
            if (!string.IsNullOrEmpty(strFileName))
            {
                if (Path.GetExtension(strFileName) != PublicMethods.GetHrpExtension())
                {
                    strFileName += PublicMethods.GetHrpExtension();
                }
                strArguments = "\"" + strFileName + "\" /all /allspan";
                if (!bIsShowGraph)
                {
                    strArguments += " /table";
                }
            }
            ProcessStartInfo viewer = new ProcessStartInfo(GetViewerPath(), strArguments);
            viewer.UseShellExecute = false;
            Process.Start(viewer);
        }

        private static string GetViewerPath()
        {
            string strViewer = Environment.GetEnvironmentVariable(ViewerVariable);
            if (string.IsNullOrEmpty(strViewer))
            {
                strViewer = ConfigurationManager.AppSettings["LR5000Viewer"];
            }
            if (string.IsNullOrEmpty(strViewer))
            {
                strViewer = ViewerFileName;
            }
            return Path.Combine(Application.StartupPath, strViewer);
        }
    }
}
