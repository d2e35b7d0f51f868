// Stand-in for ADODB.Stream of the ADO type library (Windows COM), text mode only: the text written
// is kept and saved to a file in the encoding that Charset names.
using System.IO;
using System.Text;

namespace ADODB
{
    public class Stream
    {
        readonly StringBuilder text = new StringBuilder();

        /// <summary>The encoding name of the saved text (ADO's default is "Unicode").</summary>
        public string Charset { get; set; } = "Unicode";

        public void Open() { text.Clear(); }

        public void WriteText(string data) { text.Append(data); }

        /// <summary>options 1: create only where no file is (adSaveCreateNotExist); 2: overwrite (adSaveCreateOverWrite).</summary>
        public void SaveToFile(string fileName, int options = 1)
        {
            if (options != 2 && File.Exists(fileName)) throw new IOException("Write to file failed: " + fileName + " exists.");
            File.WriteAllText(fileName, text.ToString(), Encoding.GetEncoding(Charset));
        }

        public void Close() { text.Clear(); }
    }
}
