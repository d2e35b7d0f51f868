/*
 * Registers two file extensions and a URI scheme under HKEY_CLASSES_ROOT, using an executable path
 * and a product name taken from the command line. Main returns without writing anything if either
 * value is empty. Otherwise both extensions point to one file type named after the product, and
 * that type gets a description, an open verb, a command line and an icon. Each key is written
 * through SetSubKeyValue, which opens or creates the subkey, sets one value and closes it. A
 * success toast or an error box reports the outcome.
 */
using System;
using Microsoft.Win32;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace FileAssociation
{
    class Program
    {
        private const string ExePathKey = "ExePath"; //!< コマンド引数のExePathKeyを取得するときに使用するキー
        private const string ProductNameKey = "ProdName"; //!< コマンド引数のProductNameKeyを取得するときに使用するキー

        private const string ViewerShareExt = ".komv"; //!< ビューア共有ファイルの拡張子
        private const string WithoutEncryptionExt = ".koms"; //!< 暗号化なしファイルの拡張子
        private const string Description = "KOM-MICS VIEWER";  //!< KOM-MICS VIEWER定義
        private const int IconIndex = 0;  //!< アイコンインデックス
        private const string Verb = "open"; //!< open
        private const string VerbDescription = "Open with KOM-MICS(&O)"; //!< Open with KOM-MICS(&O)

        private static string ExePath { get; set; } //!< コマンド引数のExePathKeyを取得した内容
        private static string ProductName { get; set; } //!< コマンド引数のProductNameKeyを取得した内容

        // プロセスの起動パス - コマンドラインパラメータ
        private static string CommandLine { get { return "\"" + ExePath + "\" \"/ShareFile=%1\""; } } //!< 関連付けで実行するコマンドライン
        private static string FileType { get { return ProductName + ".0"; } } //!< ファイルタイプ名 (製品名 + ".0")

        static void Main(string[] args)
        {
            try
            {
                foreach (var item in args)
                {
                    Console.WriteLine(item);
                }
                // H.94 ファイル名関連付け登録/解除を引数で設定できるように
                CommandLineArgs commandLine = new CommandLineArgs(args);
                // Every command line and icon reference below is built from this path, so
                // registration stops here when it is missing.
                ExePath = commandLine.ValueOrDefault(ExePathKey, "");
                if (ExePath.IsNullOrEmpty())
                {
                    return;
                }
                ProductName = commandLine.ValueOrDefault(ProductNameKey, "");
                if (ProductName.IsNullOrEmpty())
                {
                    return;
                }

                RegistryKey classKey = Registry.ClassesRoot;
                // The default value of each extension key names the shared file type, so both
                // extensions open the same way. For example, product name "Viewer" gives type
                // "Viewer.0".
                SetSubKeyValue(classKey, ViewerShareExt, FileType);
                SetSubKeyValue(classKey, WithoutEncryptionExt, FileType);
                SetSubKeyValue(classKey, FileType, Description);
                SetSubKeyValue(classKey, FileType + @"\shell\" + Verb, VerbDescription);
                // The shell replaces %1 with the opened file's path. Quoting keeps paths with
                // spaces as single arguments, for example "C:\A\v.exe" "/ShareFile=%1".
                SetSubKeyValue(classKey, FileType + @"\shell\" + Verb + @"\command", CommandLine);
                // The form "path,0" selects the first icon resource inside the executable.
                SetSubKeyValue(classKey, FileType + @"\DefaultIcon", ExePath + @"," + IconIndex.ToString());

                RegistUriShortcut(@"kom-mics-viewer", ExePath, ExePath + @"," + IconIndex.ToString());

                Toast.Show("Extension registration complete.");
            }
            catch (Exception ex)
            {
                // Any registry failure, such as missing write access to ClassesRoot, ends up here.
                MsgBox.Show("Error when registering extension.\n" + ex.Message, "Error");
            }
        }

        //! サブキーを作成して値を設定する
        //! @param rootKey RootKey
        //! @param subKeyName SubKeyName
        //! @param subKeyValue SubKeyValue
        //! @param name Name
        private static void SetSubKeyValue(RegistryKey rootKey, string subKeyName, string subKeyValue, string name = "")
        {
            // CreateSubKey opens the key if it already exists, so running again overwrites values
            // rather than failing.
            RegistryKey registryKey = rootKey.CreateSubKey(subKeyName);
            // The default empty name sets the key's default value.
            registryKey.SetValue(name, subKeyValue);
            registryKey.Close();
        }

        //! URIスキームを登録する
        //! @param uriName uri名
        //! @param exeFilePath 実行ファイルのパス
        //! @param defaultIcon アイコンファイルのパス
        private static void RegistUriShortcut(string uriName, string exeFilePath, string defaultIcon)
        {
            // URL Protocol登録
            SetSubKeyValue(Registry.ClassesRoot, uriName, @"URL:" + uriName + " Protocol");
            // This second write is needed because each call sets only one value. An empty "URL
            // Protocol" value is what marks the key as a URI scheme.
            SetSubKeyValue(Registry.ClassesRoot, uriName, "", "URL Protocol");
            SetSubKeyValue(Registry.ClassesRoot, uriName + @"\DefaultIcon", defaultIcon);
            // The URI is passed as the only quoted argument, without the /ShareFile prefix that
            // file opens use.
            SetSubKeyValue(Registry.ClassesRoot, uriName + @"\shell\open\command", "\"" + exeFilePath + "\" \"%1\"");
        }
    }
}
