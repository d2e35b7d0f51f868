/*
 * Persists an in-memory INI as a compressed file of '\n'-joined lines encoded with SJis.Encoding;
 * reading undoes the same steps in reverse.
 */
using System.IO;
using Ionic.Zlib;

namespace Ralvero.Common.Data
{
  public class IniOnMemoryGZip : IniOnMemory
  {
    public IniOnMemoryGZip(string path) : base(path)
    {
    }

    protected override void ReadAllInner()
    {
      var lines = File.ReadAllBytes(FilePath).Decompress().DecodeToStr(SJis.Encoding).Split('\n');
      FromStrings(lines);
    }

    protected override void WriteAllInner()
    {
      var bytes = ToStrings().JoinStr("\n").EncodeToBytes(SJis.Encoding).Compress(CompressionLevel.BestSpeed);
      File.WriteAllBytes(FilePath, bytes);
    }
  }
}
