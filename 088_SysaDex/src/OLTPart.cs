/*
 * Holds one part of a parsed OLT model tree and the tree operations over it. Each part keeps its
 * info records, a parent link and an ordered child list. A model's top-level parts sit in the
 * model's Children but keep a null Parent. GetParts flattens a subtree depth-first, keeping only
 * parts that carry a PartInfo, and most other methods build on that list. GetJointLists walks each
 * child subtree, collects its moving-axis parts from the parent side to the tip, and validates
 * them differently for work and robot models; the axis getters, GetTorch and the robot-number
 * checks read those lists. MoveTravelingToRobot splices a work model's T axis in above the robot's
 * first axis, then calls MaintainMount and MaintainIsWork to re-derive depth and ownership.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using OpenTK;
using SysaDex.Properties;

namespace SysaDex
{
    /// <summary>
    /// OLTファイルに含まれる各パーツの情報を格納するクラス
    /// </summary>
    public class OLTPart
    {
        /// <summary>
        /// このパーツがワークファイルに含まれるパーツならばtrue, ロボットファイルに含まれるパーツならばfalse
        /// </summary>
        public bool IsWorkFile;

        /// <summary>
        /// 動いている軸にあたるパーツの場合、#,110, 及びその直後の軸情報を格納する。
        /// (軸などではない)他のパーツの場合はnull。(例外あり#130####が付属情報の場合は、130を格納しうる)
        /// </summary>
        public OLTModelInfo0 PartInfo;

        /// <summary>
        /// このパーツに付属する各情報が入る
        /// </summary>
        public List<OLTModelInfo> Infos;

        /// <summary>
        /// このパーツの位置を表す行列
        /// </summary>
        public Matrix4d PartMatrix;

        /// <summary>
        /// 親子ツリー上で、このパーツの親にあたるパーツへの参照。ルートに来るパーツの場合はnull
        /// 各パーツの位置はこのパーツと親の位置情報から求める
        /// </summary>
        public OLTPart Parent;

        /// <summary>
        /// 親子ツリー上で、このパーツの直下に位置する子パーツへの参照。子が単数の場合も複数の場合もありうる
        /// 子が複数存在する場合、追加された順序は情報が登録された順となる。
        /// </summary>
        public List<OLTPart> Children;

        /// <summary>
        /// オフラインティーチング設定ファイル内に記載されている、対象ファイルパス。物理ファイル名のみ。フルパスなし
        /// </summary>
        public string BTXFileName;

        /// <summary>
        /// インスタンスを生成する。<see cref="IsWorkFile"/>の値を指定のものに設定する
        /// </summary>
        /// <param name="isWorkFile">このパーツがワークファイルに含まれていた場合はtrue, ロボットファイルに含まれていた場合はfalse</param>
        public OLTPart(bool isWorkFile)
        {
            // The part starts with no PartInfo, so GetParts skips it until one is assigned; the
            // matrix starts as identity and the child list starts empty.
            this.IsWorkFile = isWorkFile;
            this.PartInfo = null;
            this.Infos = new List<OLTModelInfo>();
            this.PartMatrix = Matrix4d.Identity;
            this.Parent = null;
            this.Children = new List<OLTPart>();
            this.BTXFileName = "";
        }

        /// <summary>
        /// 走行軸のパーツをロボットのパーツの下に移動させる
        /// </summary>
        /// <param name="robotModel">ロボットModel</param>
        /// <param name="workModel">ワークModel</param>
        public static void MoveTravelingToRobot(OLTPart robotModel, OLTPart workModel)
        {
            // ワークに走行軸が含まれているか調べる
            OLTPart work_t = null;
            {

                // For a work model, GetJointLists takes its error path when it finds a second axis
                // chain and returns an empty list when there is none.
                List<List<OLTPart>> jointLists = workModel.GetJointLists();
                if (jointLists != null && jointLists.Count == 1) // ジョイントツリーが無い場合や複数ある場合はここでは処理しない
                {
                    // ジョイント内のパーツのうち、走行軸にあたるパーツを探す
                    work_t = GetAxisTFromJointList(jointLists[0]);
                }
            }

            // ワークに走行軸がなければ何もしない
            if (work_t == null)
            {
                return;
            }

            // ロボットのジョイントの根本の軸を調べる
            OLTPart robot_r1 = null;
            {
                // For a robot model, GetJointLists takes its error path when no chain exists, so
                // index 0 is the first chain; its axis 1 is the sixth entry from the end.
                robot_r1 = GetAxis1FromJointList(robotModel.GetJointLists()[0]);
                if (GetAxisTFromJointList(robotModel.GetJointLists()[0]) != null) // ロボット側にTがある
                {
                    // When both models have a T axis, the work T is not moved; it is given axis 0,
                    // which lies outside the 1 to 11 range that GetJointLists collects, and layer
                    // 7.
                    work_t.PartInfo.Kind = 0;
                    work_t.PartInfo.Axis = 0;
                    work_t.PartInfo.Layer = 7;
                    // セットして終了
                    {
                        Logger.PrintWarnMessage(SysaDex.Properties.Resources.LogTAxisInRobotWork);
                    }
                    return;
                }
            }

            // ワーク側のt軸の親と、ロボット側のr1の親を求める。親がnullならワーク/ロボットファイルのモデル自体を返す。
            OLTPart parentOfWorkModel = work_t.Parent == null ? workModel : work_t.Parent;
            OLTPart parentOfRobotModel = robot_r1.Parent == null ? robotModel : robot_r1.Parent;

            // ワークファイル側のt軸の親から、t軸自体を消す
            parentOfWorkModel.Children.Remove(work_t);

            // ロボットファイル側のr1軸の親に、t軸を子として登録する
            parentOfRobotModel.Children.Add(work_t);

            // t軸の親情報を書き換える。t軸の親が、ロボット側モデル自体である場合は親をnullにする
            if (parentOfRobotModel == robotModel)
            {
                // Top-level parts keep a null Parent even though they sit in the model's Children,
                // which is the same rule that GetRoot and MaintainMount rely on.
                work_t.Parent = null;
            }
            else
            {
                work_t.Parent = parentOfRobotModel;
            }

            // t軸の子を、ワーク側モデルの直下に持ってくる
            foreach (OLTPart t_child in work_t.Children)
            {
                // The T axis's children take its old place under the work-side parent, so those
                // parts stay in the work model; their Parent follows the same null-for-top-level
                // rule.
                parentOfWorkModel.Children.Add(t_child);
                t_child.Parent = parentOfWorkModel == workModel ? null : parentOfWorkModel;
            }
            // t軸は登録する子を無くし
            work_t.Children.Clear();

            // ロボット側のr1の親がt軸になるようにする。r1のかつての親(元ロボット側)からはr1を削除する
            parentOfRobotModel.Children.Remove(robot_r1);
            // Example: robot root→r1→…→r6 with work root→T→W becomes robot root→T→r1→…→r6 with
            // work root→W.
            work_t.Children.Add(robot_r1);
            robot_r1.Parent = work_t;


            // Mount is recomputed in both models because T, r1 and T's former children all changed
            // depth.
            robotModel.MaintainMount();
            workModel.MaintainMount();

            // ロボットファイル内に含まれるパーツについて、IsWorkFileの値を揃える
            robotModel.MaintainIsWork();

            // t軸のレイヤを変える
            work_t.PartInfo.Layer = 7;
            // t軸の方向を反転させる
            work_t.PartInfo.Vec = -work_t.PartInfo.Vec;
        }

        #region 以下、Modelのメソッド
 
        /// <summary>
        /// ロボットファイルの先頭部含まれるOLTModelInfoRobotInfoを正しく取得する
        /// </summary>
        /// <returns></returns>
        public OLTModelInfoRobotInfo GetRobotInfo()
        {
            // Parts are searched in depth-first order with each part before its children, so when
            // several parts carry robot info, the first one met in that order is returned.
            List<OLTPart> parts = new List<OLTPart>();
            GetParts(parts);
            foreach (OLTPart part in parts)
            {
                foreach (OLTModelInfo info in part.Infos)
                {
                    if (info.GetInfoType() == Consts.InfoType_Robot)
                    {
                        return (OLTModelInfoRobotInfo)info;
                    }
                }
            }

            //なければエラー終了する
            {
                Logger.SetErrorMessageAndThrow(Properties.Resources.ErrNoRobotInfo);
            }

            return null;
        }

        /// <summary>
        /// 本モデルの<see cref="IsWorkFile"/>の値に基づいて、モデルに含まれるパーツのIsWorkFileの値を確定させる
        /// </summary>
        public void MaintainIsWork()
        {
            // Every collected part takes this model's flag, including parts moved in from the work
            // model; parts without a PartInfo are not collected and keep their own flag.
            List<OLTPart> parts = new List<OLTPart>();
            GetParts(parts);

            foreach (OLTPart part in parts)
            {
                part.IsWorkFile = this.IsWorkFile;
            }
        }

        /// <summary>
        /// モデル内のパーツについて,<see cref="OLTModelInfo0"/>のMountの値を、親子ツリー上の深さに合わせて確定させる。
        /// </summary>
        public void MaintainMount()
        {
            List<OLTPart> parts = new List<OLTPart>();
            GetParts(parts);

            foreach (OLTPart part in parts)
            {
                // Mount counts Parent links up to the top. A top-level part has a null Parent and
                // gets 0, so robot root→T→r1 gives T 0 and r1 1.
                int mount = 0;
                OLTPart parent = part.Parent;
                while (parent != null)
                {
                    mount++;
                    parent = parent.Parent;
                }
                part.PartInfo.Mount = mount;
            }
        }

        /// <summary>
        /// 本パーツの情報に1つでも三角形が含まれていればtrue そうでなければfalse
        /// </summary>
        /// <returns></returns>
        public bool HasTriangle()
        {
            foreach (OLTModelInfo modelInfo in this.Infos)
            {
                // Info types 20 and 30 both count as triangle data; only this part's own Infos are
                // checked, not those of its children.
                int infoType = modelInfo.GetInfoType();

                if (infoType == 20 || infoType == 30)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// 指定したパーツが自分の祖先であるかを判定する。親をたどって判定を繰り返す
        /// </summary>
        /// <param name="other"></param>
        /// <returns></returns>
        public bool IsDescendantOf(OLTPart other)
        {
            // The walk starts at the parent, so a part is never its own descendant. A null
            // argument returns false, because the loop stops at null before comparing.
            OLTPart parent = this.Parent;
            while (parent != null)
            {
                if (parent == other)
                {
                    return true;
                }
                parent = parent.Parent;
            }
            return false;
        }

        /// <summary>
        /// 本パーツから見ての親子ツリーのルート(親がnullになっているもの)を取得する
        /// </summary>
        /// <returns></returns>
        public OLTPart GetRoot()
        {
            // The walk follows Parent until it is null. Because top-level parts have a null
            // Parent, the result is the topmost part under the model, not the model itself.
            OLTPart part = this;

            while (part.Parent != null)
            {
                part = part.Parent;
            }

            return part;
        }
        
        /// <summary>
        /// ティーチポイントファイルのロボット番号に一致する1軸が、モデル内に唯一存在することを確認する。
        /// </summary>
        /// <param name="tpFileRobotNo">ティーチポイントファイルから取得した、処理対象ロボット番号</param>
        public void CheckRobotNoByTeachPointFile(int tpFileRobotNo)
        {
            // r1 remembers the first chain whose axis 1 carries the requested robot number, so a
            // second match takes the duplicate error path with both line numbers.
            OLTPart r1 = null;
            List<List<OLTPart>> jointLists = GetJointLists();
            foreach (List<OLTPart> jointList in jointLists)
            {// ジョイント1つ分のパーツのリスト。各リストから順にジョイントの親子ツリーを調べていく。

                OLTPart firstAxis = GetAxis1FromJointList(jointList);
                // The robot number is read only from axis 1 of each chain.
                int yobi1 = firstAxis.PartInfo.RobotNo;

                if ( yobi1 == tpFileRobotNo )
                {// 処理対象となるロボットの軸のみ調べる。

                    if (r1 != null)
                    {
                        // 軸1が複数登録されていればエラー
                        Logger.SetErrorMessageAndThrow(
                            string.Format(Properties.Resources.ErrYobi1Duplicate, yobi1, r1.PartInfo.LineNo, firstAxis.PartInfo.LineNo));

                    }

                    r1 = firstAxis;
                }
            }

            // No chain matched the robot number taken from the teach point file.
            if (r1 == null)
            {
                Logger.SetErrorMessageAndThrow(
                    string.Format(Properties.Resources.ErrYobi1TeachFile, tpFileRobotNo));

            }

            return;
        }

        /// <summary>
        /// 指定したロボット番号の子孫以外のジョイントツリーを切り離す
        /// </summary>
        /// <param name="targetRobotNo"></param>
        public void LeaveOnlyTargetRobotTree(int targetRobotNo)
        {
            List<List<OLTPart>> jointLists = GetJointLists();
            if (jointLists == null)
            {
                return;
            }

            // When several chains match, the root of the last one is kept. When none match,
            // targetRoot stays null and every chain root is detached.
            OLTPart targetRoot = null;
            foreach (List<OLTPart> jointList in jointLists)
            {
                OLTPart firstAxis = GetAxis1FromJointList(jointList);
                if (firstAxis.PartInfo.RobotNo != targetRobotNo)
                {
                    continue;
                }

                targetRoot = firstAxis.GetRoot();
            }

            foreach (List<OLTPart> jointList in jointLists)
            {
                // Subtrees with no moving axes never appear in jointLists, so they stay attached
                // to the model.
                OLTPart root = jointList[0].GetRoot();
                if (root != targetRoot)
                {
                    Children.Remove(root);
                }
            }
        }

        /// <summary>
        /// ジョイントのパーツリストから、1軸を取得する
        /// </summary>
        /// <param name="jointList"></param>
        /// <returns></returns>
        public static OLTPart GetAxis1FromJointList(List<OLTPart> jointList)
        {
            // A robot chain is checked by GetJointLists to end with axes 1 to 6 in order, so axis
            // 1 is the sixth entry from the end. For example, the chain T,1,2,3,4,5,6 has count 7
            // and gives index 1, which is axis 1.
            return jointList[jointList.Count - 6]; // t軸がいる可能性もあるので6想定
        }

        /// <summary>
        /// ジョイントのパーツリストから、6軸を取得する
        /// </summary>
        /// <param name="jointList"></param>
        /// <returns></returns>
        public static OLTPart GetAxis6FromJointList(List<OLTPart> jointList)
        {
            // The last entry is the part farthest from the root, which is axis 6 in a chain that
            // passed the robot check.
            return jointList[jointList.Count - 1];
        }

        /// <summary>
        /// ジョイントのパーツリストから、T軸を取得する。T軸がなければnull
        /// </summary>
        /// <param name="jointList"></param>
        /// <returns></returns>
        public static OLTPart GetAxisTFromJointList(List<OLTPart> jointList)
        {
            // The first part in chain order that is both a joint and the T axis is returned, so a
            // body part with the T axis id does not count.
            foreach (OLTPart part in jointList)
            {
                if (part.PartInfo.Kind == Consts.Kind_Joint && part.PartInfo.Axis == Consts.Axis_T)
                {
                    return part;
                }
            }
            return null;
        }

        /// <summary>
        /// ジョイントが唯一存在するものを取得する。それ以外のときはnullを返す
        /// </summary>
        public List<OLTPart> GetSingleJointList()
        {
            // Returns null unless exactly one chain exists; for a work model, a second chain has
            // already taken the error path inside GetJointLists.
            List<List<OLTPart>> jointLists = GetJointLists();
            if (jointLists == null || jointLists.Count != 1 || jointLists[0].Count == 0)
            {
                return null;
            }

            return jointLists[0];
        }

        /// <summary>
        /// 本パーツ直下にある、ジョイント情報のみを取得する。
        /// ・各要素は、本パーツの子をルートとする親子ツリー内の動作軸パーツを格納する
        /// ・要素内のリストの先頭は、階層の低い方(親側)を指す
        /// </summary>
        public List<List<OLTPart>> GetJointLists()
        {
            List<List<OLTPart>> res = new List<List<OLTPart>>();

            // Each direct child is the top of one candidate chain. Its subtree is flattened
            // depth-first, so an ancestor always comes before its descendants.
            foreach (OLTPart joint in Children)
            {
                List<OLTPart> parts = new List<OLTPart>();
                joint.GetParts(parts);

                List<OLTPart> jointList = new List<OLTPart>();
                foreach (OLTPart part in parts)
                {
                    // Every part returned by GetParts has a PartInfo, so these reads need no null
                    // check.
                    int kind = part.PartInfo.Kind;
                    int axis = part.PartInfo.Axis;

                    if (kind == Consts.Kind_Body || kind == Consts.Kind_Joint)
                    {
                        if (axis >= 1 && axis <= 11) // 動作軸は1～11
                        {
                            // Each new axis must lie below the previously added one, so a chain is
                            // a single line from parent to tip. Example: 1, then 2 under 1, is
                            // accepted; 2 and 3 both placed directly under 1 fails at 3, because 3
                            // is not below 2.
                            if (jointList.Count != 0)
                            {
                                OLTPart lastPart = jointList[jointList.Count - 1];
                                if (part.IsDescendantOf(lastPart))
                                {
                                    jointList.Add(part);
                                }
                                else
                                {
                                    String err;
                                    if (this.IsWorkFile)
                                    {
                                        err = Properties.Resources.ErrWorkAxisTree;
                                    }
                                    else
                                    {
                                        err = Properties.Resources.ErrRobotAxisTree;
                                    }
                                    Logger.SetErrorMessageAndThrow(err);
                                }
                            }
                            else
                            {
                                jointList.Add(part);
                            }
                        }
                    }
                }

                // １つのジョイントのパーツリスト(jointList)が完成する
                if (jointList.Count > 0)
                { // 動作軸のないジョイントは登録しない
                    if (this.IsWorkFile && res.Count != 0)
                    {//ワーク側で2本以上の軸ジョイントがあれば中止
                        OLTPart axis1 = jointList[0];
                        Logger.SetErrorMessageAndThrow(
                            string.Format(Properties.Resources.ErrWorkAxisTreeMulti, axis1.PartInfo.LineNo) );
                    }

                    // ジョイント内の軸をaxisCheckに格納していく
                    List<int> axisCheck = new List<int>();
                    // axisCheck holds the axis ids in the same order as jointList, so index i
                    // refers to the same part in both; any repeated id takes the error path.
                    for (int i = 0; i < jointList.Count; i++)
                    {
                        OLTPart jointPart = jointList[i];
                        int axis = jointPart.PartInfo.Axis;
                        int kind = jointPart.PartInfo.Kind;

                        if (axisCheck.Contains(axis))
                        {
                            Logger.SetErrorMessageAndThrow(string.Format(Resources.ErrSameAxis, axis));
                        }
                        axisCheck.Add(axis);
                    }

                    if (this.IsWorkFile)
                    {
                        // A work chain may start with T and otherwise hold only WFT or WFTH axes.
                        // For example, T then WFT passes, while WFT then T fails at index 1.
                        for (int i = 0; i < jointList.Count; i++)
                        {
                            int axis = axisCheck[i];
                            if (i == 0 && axis == Consts.Axis_T) // 先頭のT軸は許可する
                            {
                            }
                            else if (axis != Consts.Axis_WFT && axis != Consts.Axis_WFTH) // WFT,WFTH軸以外がワークに含まれている
                            {
                                Logger.SetErrorMessageAndThrow(Resources.ErrWorkAxisOrder); // 常にエラー
                            }
                        }
                    }
                    else
                    {
                        // 1～6軸が揃っていて、親側から順に並んでいることを確認
                        if (axisCheck.Count < 6)
                        {
                            Logger.SetErrorMessageAndThrow(Resources.ErrRobotAxisOrder); // 常にエラー
                        }
                        // Example: ids T,1,2,3,4,5,6 (count 7) are checked from index 1, where
                        // each id must equal i+1. Extra ids before the last six are not checked in
                        // this step.
                        for (int i = 0; i < 6; i++)
                        {
                            if (axisCheck[axisCheck.Count - 6 + i] != i + 1) //t軸などの付属軸があっても良いので、末尾の6軸を見る
                            {
                                Logger.SetErrorMessageAndThrow(Resources.ErrRobotAxisOrder); // 常にエラー
                            }
                        }
                    }

                    res.Add(jointList);
                }
            }

            // A robot model needs at least one chain. A work model may have none, and
            // MoveTravelingToRobot treats that empty list as having no T axis.
            if (res.Count == 0 && this.IsWorkFile == false)
            {
                Logger.SetErrorMessageAndThrow(Resources.ErrRobotNoAxis);
            }

            //ワークファイルには、ジョイントを含まない場合もあるので、この時点ではエラー判定を行わない
            return res;
        }

        /// <summary>
        /// このパーツのレイヤを、指定されたレイヤの配列が含んでいるか
        /// (例：本パーツのレイヤが3なら、layers配列が{0,3}としている時は真、{0,1}としている時は偽)
        /// </summary>
        /// <param name="layers"></param>
        /// <returns></returns>
        public bool MeetsLayer(List<int> layers)
        {
            // A part without a PartInfo matches no layer. Layer_All matches any list, even a null
            // one; otherwise a null list means no match.
            if (PartInfo == null)
                return false;
            int layer = PartInfo.Layer;
            if (layer == Consts.Layer_All)
                return true;
            if (layers == null || layers.Contains(layer) == false)
                return false;
            return true;
        }

        /// <summary>
        /// 本モデルのPartInfoを探るうち、レイヤ指定を持っているものがあれば、その内容をlayers配列に格納する。
        /// </summary>
        /// <param name="layers">格納対象の配列</param>
        public void GetUsedLayer(List<int> layers)
        {
            // Only layers 1 to 6 that are not already present are appended. Layer 0 and higher
            // values are ignored, including the layer 7 given to a moved T axis, and the list is
            // never cleared.
            List<OLTPart> parts = new List<OLTPart>();
            GetParts(parts);

            foreach(OLTPart part in parts)
            {
                int layer = part.PartInfo.Layer;
                if ( 0 < layer && layer <= 6 && layers.Contains(layer)==false)
                {
                    layers.Add(layer);
                }
            }
        }

        /// <summary>
        /// 本パーツの属性に##55行を含んでいる場合は、その情報を行列として返す
        /// 含んでいない場合は単位行列を返す。
        /// </summary>
        /// <returns></returns>
        public Matrix4d CalcPartMatrix()
        {
            // The first info of the part-matrix type wins and later ones are ignored. PartMatrix
            // itself is not assigned here.
            int cnt = Infos.Count;
            for (int i = 0; i < cnt; i++)
            {
                OLTModelInfo modelInfo = Infos[i];
                if (modelInfo.GetInfoType() == Consts.InfoType_OLTPartMatrix)
                {
                    OLTModelInfo55 info55 = (OLTModelInfo55)modelInfo;
                    return info55.Matrix;
                }
            }
            return Matrix4d.Identity;
        }

        /// <summary>
        /// 本モデルに、トーチを格納するパーツがあるかチェックし、
        /// あれば返す。なければ、エラー終了する。
        /// 返すトーチパーツが、6軸の子孫にあることもチェックする。
        /// </summary>
        /// <returns></returns>
        public OLTPart GetTorch()
        {
            // Kind 4 marks the torch. The whole model is scanned, so a second torch anywhere takes
            // the duplicate error path.
            List<OLTPart> parts = new List<OLTPart>();
            GetParts(parts);

            OLTPart torch = null;

            foreach(OLTPart part in parts)
            {
                if (part.PartInfo.Kind == 4)
                {
                    if (torch != null)
                    {// 二重定義
                        Logger.SetErrorMessageAndThrow(
                            Properties.Resources.ErrTorchDuplicate);
                    }
                    torch = part;
                }
            }

            if (torch == null)
            {
                Logger.SetErrorMessageAndThrow(
                    Properties.Resources.ErrNoTorch);
            }

            // 軸6の子孫にあることのチェック
            OLTPart part6 = GetAxis6FromJointList(GetJointLists()[0]);

            // The torch must lie below axis 6 of the first chain. For example, a torch mounted
            // directly on axis 5 fails this check.
            if (! torch.IsDescendantOf(part6))
            {
                Logger.SetErrorMessageAndThrow(
                    Properties.Resources.ErrTorchInvalidTree );
            }

            return torch;

        }

        /// <summary>
        /// 本パーツ及びその子孫のすべてのパーツ(OLTModelInfo0登録済み)のパーツをすべて、partsに追加する。
        /// </summary>
        /// <param name="parts"></param>
        public void GetParts(List<OLTPart> parts)
        {
            if (PartInfo != null) // このパーツがPartInfoを持つなら登録
                parts.Add(this);

            // Children are visited in list order after this part, giving a pre-order list. A part
            // without a PartInfo is skipped, but its children are still visited.
            foreach (OLTPart child in Children)
            {
                child.GetParts(parts);
            }
        }
        #endregion

    }
    
}
