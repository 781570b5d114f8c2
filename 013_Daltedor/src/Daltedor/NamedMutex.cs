// Stands in for a named System.Threading.Mutex across processes: Mono keeps a named mutex inside
// one process, so a second launch would never see the first. The mutex is a lock on a file of that
// name in the temp folder; the system drops the lock when the owning process ends.
using System;
using System.IO;

namespace Daltedor
{
    internal sealed class NamedMutex
    {
        private readonly FileStream m_LockFile;
        private bool m_bIsOwned;

        public NamedMutex(bool initiallyOwned, string name)
        {
            foreach (char c in Path.GetInvalidFileNameChars())
            {
                name = name.Replace(c, '_');
            }
            m_LockFile = new FileStream(Path.Combine(Path.GetTempPath(), name.Replace('\\', '_') + ".lock"), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite);
            if (initiallyOwned)
            {
                WaitOne(0, false);
            }
        }

        /// <summary>Takes the mutex; only a zero timeout (a test without waiting) is used.</summary>
        public bool WaitOne(int millisecondsTimeout, bool exitContext)
        {
            if (!m_bIsOwned)
            {
                try
                {
                    m_LockFile.Lock(0, 1);
                    m_bIsOwned = true;
                }
                catch (IOException)
                {
                }
            }
            return m_bIsOwned;
        }

        public void ReleaseMutex()
        {
            if (!m_bIsOwned)
            {
                throw new ApplicationException("The mutex is not owned by this process.");
            }
            m_LockFile.Unlock(0, 1);
            m_bIsOwned = false;
        }
    }
}
