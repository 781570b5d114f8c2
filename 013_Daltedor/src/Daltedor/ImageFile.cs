using System.Drawing;
using System.IO;

namespace Daltedor
{
    /// <summary>
    /// Loads the images of the screens from the Image folder beside the program. The callers
    /// write the paths with Windows separators; GDI+ under Mono does not map them as the file
    /// functions do (MONO_IOMAP), so they are turned into this system's separators here.
    /// </summary>
    internal static class ImageFile
    {
        public static Image FromFile(string filename)
        {
            return Image.FromFile(filename.Replace('\\', Path.DirectorySeparatorChar));
        }
    }
}
