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
            fs.Add(fileName, new FileStream(fileName, FileMode.Open, FileAccess.Read, fileShare));
        }

        public void Close(string fileName)
        {
            fs[fileName].Close();
            fs.Remove(fileName);
        }

    }
}
