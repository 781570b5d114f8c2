using System.Drawing;

namespace Daltedor.WinShell
{
    /// <summary>
    /// Icons of the shell for the folder trees of the data clear-up screens.
    /// </summary>
    public static class API
    {
        /// <summary>
        /// The small (16×16) icon of the folder nodes. The Windows shell's folder icon is not to
        /// be had here; the application icon in small size stands in for it.
        /// </summary>
        public static Icon GetSmallIcon()
        {
            return new Icon(SystemIcons.Application, 16, 16);
        }
    }
}
