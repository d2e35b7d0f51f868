/*
 * Base class for settings objects that persist through IniBase; subclasses supply ReadInner and
 * WriteInner and may override DefaultFilePath and CreateIni. The public Read and Write overloads
 * funnel from the default path to a file path to an open IniBase, and each layer catches
 * exceptions, records them in Err.Common and returns false. Copying, cloning, comparing, clearing
 * and text or byte conversion all go through an in-memory IniOnMemory written with all set to
 * true, so they see exactly what WriteInner emits. Rewrite keeps a backup file while it writes to
 * disk.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using System.Xml.Serialization;
using Ralvero.Common;

namespace Ralvero.Common.Data
{
    [DataContractAttribute()]
    public abstract class ConfigBase : ICloneable, INameAndValuesGetMethod
    {
        /// <summary>
        /// Only this constructor calls Program.Init; the copy constructor goes straight to
        /// CopyFrom.
        /// </summary>
        protected ConfigBase()
        {
            Program.Init();

        }
        protected ConfigBase(ConfigBase src)
        {
            CopyFrom(src);
        }

        protected abstract bool ReadInner(IniBase ini);
        protected abstract bool WriteInner(IniBase ini, bool all);

        /// <summary>
        /// Empty by default, so the parameterless Read, Write and Rewrite use an empty path unless
        /// a subclass overrides this.
        /// </summary>
        protected virtual string DefaultFilePath
        {
            get
            {
                return "";
            }
        }
        /// <summary>
        /// Override to use another IniBase implementation; the default comes from
        /// IniBase.NewStdIni.
        /// </summary>
        protected virtual IniBase CreateIni(string path)
        {
            return IniBase.NewStdIni(path);
        }

        private static string ResStr(int no)
        {
            return Program.ResStr.Get("ConfigBase", no);
        }


        public bool Read()
        {
            try
            {
                return this.Read(DefaultFilePath);
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                return false;
            }
        }
        public bool Read(FileInfo file)
        {
            return this.Read(file.FullName);
        }
        public bool Read(string path)
        {
            try
            {
                // The ini is disposed after reading even when ReadInner fails.
                using (var ini = this.CreateIni(path))
                {
                    return this.Read(ini);
                }
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                return false;
            }
        }
        public bool Read(IniBase ini)
        {
            // Section and SubKey are captured before ReadInner and put back in finally, because
            // ReadInner may move them; this leaves the caller's position in a shared ini
            // unchanged. A null ini throws inside try and is reported as false.
            string section = "";
            string subKey = "";
            try
            {
                section = ini.Section;
                subKey = ini.SubKey;
                return this.ReadInner(ini);
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                return false;
            }
            finally
            {
                if (ini != null)
                {
                    ini.SubKey = subKey;
                    ini.Section = section;
                }
            }
        }
        public bool ReadChild(IniBase ini, string section = "")
        {
            try
            {
                // Reads within ini.DoChild for the given section; errors raised by DoChild itself
                // are also turned into false.
                return ini.DoChild(section, () => this.Read(ini));
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                return false;
            }
        }


        public bool Write()
        {
            try
            {
                return Write(DefaultFilePath);
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                return false;
            }
        }
        public bool Write(FileInfo file)
        {
            return this.Write(file.FullName);
        }
        public bool Write(string path)
        {
            try
            {
                using (var ini = CreateIni(path))
                {
                    return Write(ini, false);
                }
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                return false;
            }
        }
        /// <summary>
        /// all is passed to WriteInner. The file-path overload passes false, while the in-memory
        /// copies, comparisons and conversions below pass true. Section and SubKey are restored as
        /// in Read.
        /// </summary>
        public bool Write(IniBase ini, bool all)
        {
            string section = "";
            string subKey = "";
            try
            {
                section = ini.Section;
                subKey = ini.SubKey;
                var result = WriteInner(ini, all);
                return result;
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                return false;
            }
            finally
            {
                if (ini != null)
                {
                    ini.SubKey = subKey;
                    ini.Section = section;
                }
            }
        }


        public bool Rewrite()
        {
            return Rewrite(DefaultFilePath);
        }
        public bool Rewrite(FileInfo file)
        {
            return Rewrite(file.FullName);
        }
        /// <summary>
        /// When path exists, it is moved to a backup named after the full file name plus .bak and
        /// made unique by ToUniqueName, so settings.wt1 becomes settings.wt1.bak.
        /// </summary>
        public bool Rewrite(string path)
        {
            FileInfo? backupFile = null;
            try
            {
                if (File.Exists(path))
                {
                    backupFile = path.ToFile();

                    // 拡張子が .wt1 の設定ファイルに対する .bak のような、拡張子の直前への .bak は
                    // 誤って読まれてしまう事があるため、拡張子を追加するとともにユニーク化していたメソッドに変更した。
                    backupFile = backupFile.ChangeName(backupFile.Name + ".bak");
                    backupFile = backupFile.ToUniqueName();
                    path.ToFile().MoveTo(backupFile, false);
                }

                // Write(path) reports failure as false; IfFalseThenException turns that into an
                // exception so the catch block restores the backup. The backup is deleted only
                // after a successful write.
                Write(path).IfFalseThenException();
                backupFile?.Delete();
                return true;
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                if (backupFile != null)
                {
                    // Refresh updates the FileInfo state before the backup is moved back over path
                    // with overwrite. Any error while restoring is ignored, and false is still
                    // returned.
                    backupFile.Refresh();
                    Skin.ExceptionIgnore(() => backupFile.MoveTo(path.ToFile(), true));
                }
                return false;
            }
        }
        public bool WriteChild(IniBase ini, bool all, string section = "")
        {
            try
            {
                return ini.DoChild(section, () => Write(ini, all));
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                return false;
            }
        }

        #region ICloneable メンバ

        public ConfigBase Clone()
        {
            // Activator.CreateInstance needs the runtime type to have a public parameterless
            // constructor, which runs Program.Init before CopyFrom fills the copy.
            var ret = (ConfigBase)Activator.CreateInstance(GetType());
            ret.CopyFrom(this);
            return ret;
        }

        object ICloneable.Clone()
        {
            return this.Clone();
        }

        #endregion
        /// <summary>
        /// Writes the source into memory with all set to true and reads that into this object; a
        /// failure of either step throws a plain Exception.
        /// </summary>
        public virtual void CopyFrom(ConfigBase config)
        {
            var memIni = new IniOnMemory();
            if (!config.Write(memIni, true))
            {
                throw new Exception();
            }
            if (!this.Read(memIni))
            {
                throw new Exception();
            }
        }
        public bool Equals(ConfigBase config)
        {
            return this.Equals(config, false);
        }
        /// <summary>
        /// Compares serialized forms rather than fields: both objects are written into separate
        /// in-memory inis and compared by IniOnMemory.Equals, optionally with logging. This
        /// overloads rather than overrides object.Equals, and it throws if either write fails.
        /// </summary>
        public bool Equals(ConfigBase config, bool writeLog)
        {
            var memIni1 = new IniOnMemory();
            if (!this.Write(memIni1, true))
            {
                throw new Exception();
            }
            var memIni2 = new IniOnMemory();
            if (!config.Write(memIni2, true))
            {
                throw new Exception();
            }
            return memIni1.Equals(memIni2, writeLog);
        }

        /// <summary>Whether the settings can be used as they are (a search condition: whether it can be searched)</summary>
        public virtual bool Valid => true;

        /// <summary>
        /// 設定の値における矛盾点等を修正します。
        /// また、動作に必要な場合、プログラム内の他の部分に設定を反映します。
        /// </summary>
        public virtual void Validate()
        {
        }

        public virtual void Clear()
        {
            // Reading an empty ini leaves each setting to whatever ReadInner does with missing
            // values; Validate then repairs the result.
            if (!Read(new IniOnMemory()))
            {
                Err.Common.ThrowException();
            }
            this.Validate();
        }

        public bool ConfirmCancel(ConfigBase oldConfig)
        {
            // No prompt is shown when the current values serialize the same as oldConfig;
            // otherwise the answer to the OK/Cancel warning decides.
            if (oldConfig.Equals(this))
            {
                return true;
            }

            return this.ConfirmCancel();
        }
        public bool ConfirmCancel()
        {
            // Shows resource strings 1 and 2 of the ConfigBase table and returns true only when OK
            // is chosen.
            return Ralvero.Common.UI.MsgBox.Show(ResStr(1), ResStr(2), Ralvero.Common.UI.MsgBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Warning).IsOk();
        }
        
        /// <summary>
        /// 設定をテキストデータに変換します。
        /// </summary>
        /// <returns>設定</returns>
        public byte[] ToConfigBytes()
        {
            // ReplaceValueCRLF here is undone by RestoreValueCRLF in FromConfigBytes, so the two
            // must stay in mirror order.
            IniOnMemory ini = new IniOnMemory();
            Write(ini, true);
            ini.ReplaceValueCRLF();
            return ini.ToBytes();
        }
        /// <summary>
        /// テキストデータから設定を読込みます。
        /// </summary>
        /// <param name="bytes">テキストデータ</param>
        public void FromConfigBytes(byte[] bytes)
        {
            IniOnMemory ini = new IniOnMemory();
            ini.FromBytes(bytes);
            ini.RestoreValueCRLF();
            // Section is cleared before Read, and Read restores it to this value afterwards.
            ini.Section = "";
            if (!Read(ini))
            {
                Err.Common.ThrowException();
            }
        }
        /// <summary>
        /// 設定をテキストデータに変換します。
        /// </summary>
        /// <returns>設定</returns>
        public string ToConfigString()
        {
            IniOnMemory ini = new IniOnMemory();
            Write(ini, true);
            ini.ReplaceValueCRLF();
            // Lines are joined with "\n" to match the split in FromConfigString.
            return ini.ToStrings().JoinStr("\n");
        }
        /// <summary>
        /// テキストデータから設定を読込みます。
        /// </summary>
        /// <param name="str">テキストデータ</param>
        public void FromConfigString(string? str)
        {
            IniOnMemory ini = new IniOnMemory();
            // A null string is read like an empty ini rather than throwing.
            ini.FromStrings(str?.Split('\n') ?? new string[0]);
            ini.RestoreValueCRLF();
            ini.Section = "";
            if (!Read(ini))
            {
                Err.Common.ThrowException();
            }
        }
        public virtual KeyValueList<string, string> GetNameAndValues()
        {
            IniOnMemory ini = new IniOnMemory();
            this.Write(ini, true);
            var sl = new KeyValueList<string, string>();
            foreach (var section in ini.GetSections())
            {
                ini.Section = section;
                // Each key combines the section, passed through AddBracket, with the item key and
                // a space; ToDictionary throws on duplicate item keys within a section.
                sl.AddRange(ini.GetItems().ToDictionary(x => section.AddBracket("[") + " " + x.Key, x => x.Value));
            }
            return sl;
        }
    }
}
