/*
 * Persists an in-memory INI as an encrypted, compressed file. Reading decompresses the bytes,
 * decodes them with SJis.Encoding, then decrypts with Key; writing joins the lines with '\n' and
 * applies the same steps in reverse order.
 */
using System.IO;
using Ionic.Zlib;

namespace Ralvero.Common.Data
{
  public class IniOnMemoryEncryption : IniOnMemory
  {
    private const string Key = "ENCRYPTION_KEY_PLACEHOLDER";

    public IniOnMemoryEncryption(string path) : base(path)
    {
    }

    protected override void ReadAllInner()
    {
      var bytes = File.ReadAllBytes(FilePath);
      string str;
      try
      {
        str = bytes.Decompress().DecodeToStr(SJis.Encoding);
        str = str.Decrypto(Key);
      }
      catch (System.Exception ex)
      {
        Err.Common.SetErr(ex);
        str = "";
      }
      FromStrings(str.Split('\n'));
    }

    protected override void WriteAllInner()
    {
      var bytes = ToStrings().JoinStr("\n").Encrypto(Key).EncodeToBytes(SJis.Encoding).Compress(CompressionLevel.BestSpeed);
      File.WriteAllBytes(FilePath, bytes);
    }
  }
}
