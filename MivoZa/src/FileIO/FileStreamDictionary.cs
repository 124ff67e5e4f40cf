/*
 * Keeps files open read-only with the chosen FileShare, keyed by the name given, until Close is
 * called with that name.
 */
using System.Collections.Generic;
using System.IO;

namespace MivoZa.FileIO
{
    public class FileStreamDictionary
    {
        private Dictionary<string, FileStream> fs = new Dictionary<string, FileStream>();

        public FileStreamDictionary()
        {
        }

        public void Add(string fileName, FileShare fileShare)
        {
            var stream = new FileStream(fileName, FileMode.Open, FileAccess.Read, fileShare);
            // A duplicate name makes Add throw, and the new stream is closed before the exception
            // is rethrown.
            try { fs.Add(fileName, stream); }
            catch { stream.Close(); throw; }
        }

        public void Close(string fileName)
        {
            fs[fileName].Close();
            fs.Remove(fileName);
        }

    }
}
