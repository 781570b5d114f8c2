// Stand-in for ShareMemoryWrapper.MemoryMappedFile (a named shared-memory block holding one window
// handle), built on System.IO.MemoryMappedFiles. A named map without a file is seen only inside one
// process under Mono, so the map is backed by a file of that name in the temp folder, which every
// process of the user opens alike.
using System;
using System.IO;
using Maps = System.IO.MemoryMappedFiles;

namespace ShareMemoryWrapper
{
    public class MemoryMappedFile
    {
        public enum FileAccess
        {
            ReadOnly,
            ReadWrite,
        }

        private readonly Maps.MemoryMappedFile m_Map;
        private readonly Maps.MemoryMappedViewAccessor m_View;

        private MemoryMappedFile(Maps.MemoryMappedFile map, Maps.MemoryMappedFileAccess access)
        {
            m_Map = map;
            m_View = map.CreateViewAccessor(0, 0, access);
        }

        private static string BackingFile(string name)
        {
            foreach (char c in Path.GetInvalidFileNameChars())
            {
                name = name.Replace(c, '_');
            }
            return Path.Combine(Path.GetTempPath(), name.Replace(':', '_') + ".mmf");
        }

        /// <summary>Creates (or opens) the named block of the given size.</summary>
        public static MemoryMappedFile CreateMMF(string name, FileAccess access, int size)
        {
            Maps.MemoryMappedFileAccess mapAccess = access == FileAccess.ReadWrite ? Maps.MemoryMappedFileAccess.ReadWrite : Maps.MemoryMappedFileAccess.Read;
            Maps.MemoryMappedFile map = Maps.MemoryMappedFile.CreateFromFile(BackingFile(name), FileMode.OpenOrCreate, null, size, Maps.MemoryMappedFileAccess.ReadWrite);
            return new MemoryMappedFile(map, mapAccess);
        }

        /// <summary>The handle kept in the named block; throws FileNotFoundException when no such block exists.</summary>
        public static IntPtr ReadHandle(string name)
        {
            string file = BackingFile(name);
            if (!File.Exists(file))
            {
                throw new FileNotFoundException(name, file);
            }
            using (Maps.MemoryMappedFile map = Maps.MemoryMappedFile.CreateFromFile(file, FileMode.Open, null, 0, Maps.MemoryMappedFileAccess.Read))
            using (Maps.MemoryMappedViewAccessor view = map.CreateViewAccessor(0, 0, Maps.MemoryMappedFileAccess.Read))
            {
                return new IntPtr(view.ReadInt64(0));
            }
        }

        /// <summary>Keeps the handle in this block.</summary>
        public void WriteHandle(IntPtr handle)
        {
            m_View.Write(0, handle.ToInt64());
            m_View.Flush();
        }
    }
}
