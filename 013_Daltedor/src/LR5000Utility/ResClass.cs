using System.Reflection;
using System.Resources;

namespace Brilavel.LR5000Utility
{
    /// <summary>
    /// Gives the resource managers of the screens; the texts are in the resource assembly JalvoZa.
    /// </summary>
    internal static class ResClass
    {
        public static ResourceManager GetResourceManager(string baseName)
        {
            return new ResourceManager(baseName, Assembly.Load("JalvoZa"));
        }
    }
}
