/*
 * Holds the settings for the character match task and reads and writes them from an INI file. The
 * settings are the source image key, the morphology sizes, the character size limits, the
 * character color flag, 40 template slots and a debug image switch. ReadInner and WriteInner
 * handle the same values in the same order, with each template stored under its own "TemplateN"
 * sub-key. The UsedTaskKeys and UsedImageTaskKeys properties report which other tasks' outputs the
 * task reads, and CreateTask returns the IACharMatchTask that uses these settings.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IACharMatchTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }
        /// <summary>
        /// Element size for the rectangular opening; the default 1 leaves the image unchanged.
        /// </summary>
        public IAIntTag OpenSize { get; set; }
        public IAIntTag CloseSize { get; set; }
        /// <summary>
        /// Bounding-box limits in pixels that decide which contours count as characters; defaults
        /// are width 30 to 60 and height 50 to 70.
        /// </summary>
        public IAIntTag MinWidth { get; set; }
        public IAIntTag MaxWidth { get; set; }
        public IAIntTag MinHeight { get; set; }
        public IAIntTag MaxHeight { get; set; }
        /// <summary>
        /// true means characters are already bright, so the inversion step is skipped.
        /// </summary>
        public IABoolTag CharacterIsWhite { get; set; }

        /// <summary>
        /// Hidden from property browsing; the slots are shown one by one through Template0 to
        /// Template39 instead.
        /// </summary>
        [Browsable(false)]
        public FixedList<IACharMatchTemplate> Templates { get; private set; }

        /// <summary>
        /// Adds the Bin, Open, Close and Contour images to the task output and has the contour
        /// stage draw its image.
        /// </summary>
        public bool CanCreateDebugImg { get; set; }

        /// <summary>
        /// Each TemplateN indexes the fixed list, so it only works once ReadInner has built the 40
        /// slots.
        /// </summary>
        public IACharMatchTemplate Template0 { get { return Templates[0]; } }
        public IACharMatchTemplate Template1 { get { return Templates[1]; } }
        public IACharMatchTemplate Template2 { get { return Templates[2]; } }
        public IACharMatchTemplate Template3 { get { return Templates[3]; } }
        public IACharMatchTemplate Template4 { get { return Templates[4]; } }
        public IACharMatchTemplate Template5 { get { return Templates[5]; } }
        public IACharMatchTemplate Template6 { get { return Templates[6]; } }
        public IACharMatchTemplate Template7 { get { return Templates[7]; } }
        public IACharMatchTemplate Template8 { get { return Templates[8]; } }
        public IACharMatchTemplate Template9 { get { return Templates[9]; } }
        public IACharMatchTemplate Template10 { get { return Templates[10]; } }
        public IACharMatchTemplate Template11 { get { return Templates[11]; } }
        public IACharMatchTemplate Template12 { get { return Templates[12]; } }
        public IACharMatchTemplate Template13 { get { return Templates[13]; } }
        public IACharMatchTemplate Template14 { get { return Templates[14]; } }
        public IACharMatchTemplate Template15 { get { return Templates[15]; } }
        public IACharMatchTemplate Template16 { get { return Templates[16]; } }
        public IACharMatchTemplate Template17 { get { return Templates[17]; } }
        public IACharMatchTemplate Template18 { get { return Templates[18]; } }
        public IACharMatchTemplate Template19 { get { return Templates[19]; } }
        public IACharMatchTemplate Template20 { get { return Templates[20]; } }
        public IACharMatchTemplate Template21 { get { return Templates[21]; } }
        public IACharMatchTemplate Template22 { get { return Templates[22]; } }
        public IACharMatchTemplate Template23 { get { return Templates[23]; } }
        public IACharMatchTemplate Template24 { get { return Templates[24]; } }
        public IACharMatchTemplate Template25 { get { return Templates[25]; } }
        public IACharMatchTemplate Template26 { get { return Templates[26]; } }
        public IACharMatchTemplate Template27 { get { return Templates[27]; } }
        public IACharMatchTemplate Template28 { get { return Templates[28]; } }
        public IACharMatchTemplate Template29 { get { return Templates[29]; } }
        public IACharMatchTemplate Template30 { get { return Templates[30]; } }
        public IACharMatchTemplate Template31 { get { return Templates[31]; } }
        public IACharMatchTemplate Template32 { get { return Templates[32]; } }
        public IACharMatchTemplate Template33 { get { return Templates[33]; } }
        public IACharMatchTemplate Template34 { get { return Templates[34]; } }
        public IACharMatchTemplate Template35 { get { return Templates[35]; } }
        public IACharMatchTemplate Template36 { get { return Templates[36]; } }
        public IACharMatchTemplate Template37 { get { return Templates[37]; } }
        public IACharMatchTemplate Template38 { get { return Templates[38]; } }
        public IACharMatchTemplate Template39 { get { return Templates[39]; } }

        /// <summary>
        /// Rebuilds all 40 template slots before anything else, so settings read earlier are
        /// discarded. The slots exist even when the base read fails and this returns false.
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            //--- テンプレート初期化
            var list = new List<IACharMatchTemplate>();
            for (int i = 0; i < 40; i++)
            {
                list.Add(new IACharMatchTemplate());
            }
            // Forty slots matches the Template0 to Template39 properties; indices above 39 have no
            // property.
            Templates = list.AsFixed();
            //---

            if (base.ReadInner(ini).Not()) return false;

            //--- INIファイルから読み込み
            SrcImgKey = ini.GetValue("SrcImgKey", "");
            // Each tag falls back to a literal default when the INI has no entry.
            OpenSize = ini.GetValue("OpenSize", new IAIntTag(1));
            CloseSize = ini.GetValue("CloseSize", new IAIntTag(1));
            MinWidth = ini.GetValue("MinWidth", new IAIntTag(30));
            MaxWidth = ini.GetValue("MaxWidth", new IAIntTag(60));
            MinHeight = ini.GetValue("MinHeight", new IAIntTag(50));
            MaxHeight = ini.GetValue("MaxHeight", new IAIntTag(70));
            CharacterIsWhite = ini.GetValue("CharacterIsWhite", new IABoolTag(true));

            //--- テンプレート
            for (int i = 0; i < Templates.Count; i++)
            {
                // SubKey is left at "Template39" after the loop, and WriteInner follows the same
                // order, so the CanCreateDebugImg read and write below stay in step.
                ini.SubKey = "Template{0}".FormatStr(i);
                Templates[i].ImgKey = ini.GetValue("ImgKey", "");
                // A slot with no entry gets an empty image key and the character '0'.
                Templates[i].Character = ini.GetValue("Character", '0');
            }
            //---

            CanCreateDebugImg = ini.GetValue("CanCreateDebugImg", false);
            //---

            return true;
        }

        /// <summary>
        /// Mirrors ReadInner key for key; the all flag is only passed on to the base write.
        /// </summary>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) return false;

            //--- INIファイルへ書き込み
            ini.SetValue("SrcImgKey", SrcImgKey);
            // Tags are written as whole objects, so a tag that points at another task's output
            // keeps that link.
            ini.SetValue("OpenSize", OpenSize);
            ini.SetValue("CloseSize", CloseSize);
            ini.SetValue("MinWidth", MinWidth);
            ini.SetValue("MaxWidth", MaxWidth);
            ini.SetValue("MinHeight", MinHeight);
            ini.SetValue("MaxHeight", MaxHeight);
            ini.SetValue("CharacterIsWhite", CharacterIsWhite);

            //--- テンプレート
            for (int i = 0; i < Templates.Count; i++)
            {
                // Writes every slot, including unused ones, so all 40 sub-keys appear in the file.
                ini.SubKey = "Template{0}".FormatStr(i);
                ini.SetValue("ImgKey", Templates[i].ImgKey);
                ini.SetValue("Character", Templates[i].Character);
            }
            //---

            ini.SetValue("CanCreateDebugImg", CanCreateDebugImg);
            //---

            return true;
        }

        // 設定値の妥当性チェック
        public override void Validate()
        {
        }

        // タスクのインスタンスを作成
        public override IATaskBase CreateTask()
        {
            // The task takes this config through ActionInner's base-typed parameter and casts it
            // back.
            return new IACharMatchTask();
        }

        /// <summary>
        /// Lists the tasks whose output this task reads: the image sources, plus the task keys of
        /// every tag whose Key is non-empty. A tag holding only a literal value adds nothing.
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var list = base.UsedTaskKeys;
                //---
                list.AddRange(UsedImageTaskKeys);
                // Key.Any() is true only for a non-empty key, so only tags linked to another task
                // add their TaskKeys.
                if (OpenSize.Key.Any())
                {
                    list.AddRange(OpenSize.TaskKeys);
                }
                if (CloseSize.Key.Any())
                {
                    list.AddRange(CloseSize.TaskKeys);
                }
                if (MinWidth.Key.Any())
                {
                    list.AddRange(MinWidth.TaskKeys);
                }
                if (MaxWidth.Key.Any())
                {
                    list.AddRange(MaxWidth.TaskKeys);
                }
                if (MinHeight.Key.Any())
                {
                    list.AddRange(MinHeight.TaskKeys);
                }
                if (MaxHeight.Key.Any())
                {
                    list.AddRange(MaxHeight.TaskKeys);
                }
                if (CharacterIsWhite.Key.Any())
                {
                    list.AddRange(CharacterIsWhite.TaskKeys);
                }
                //---
                return list;
            }
        }


        /// <summary>
        /// Adds the task keys behind the source image and behind each valid template image; invalid
        /// slots are skipped here just as MatchChars skips them.
        /// </summary>
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var list = base.UsedImageTaskKeys;
                //---元画像
                list.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                //---テンプレート
                foreach (var temp in Templates)
                {
                    if (temp.Valid.Not()) continue;
                    list.AddRange(IAResult.KeyToTaskKeys(temp.ImgKey));
                }
                //---
                return list;
            }
        }

        /// <summary>
        /// Display name read from resource entry 1 under the "IACharMatchTest" group.
        /// </summary>
        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }
        private static string ResStr(int no)
        {
            return Program.ResStr.Get("IACharMatchTest", no);
        }
        /// <summary>
        /// Puts this task in the ImageCalc category.
        /// </summary>
        public override IATaskCategory Category { get { return IATaskCategory.ImageCalc; } }
    }
}
