/*
 * Holds the records parsed from one model file, flagged as a work or robot file, and rebuilds them
 * into a part tree. GetPartList opens a new part at each position record (type 0) and attaches the
 * records that follow it, so records before the first position record are dropped. ToPartTree then
 * links the parts by mount number: mount 0 goes under a fresh root part, and any other mount goes
 * under the nearest earlier part whose mount is one lower.
 */
using System.Collections.Generic;

namespace SysaDex
{
    //モデルファイル分析用情報
    public class OLTModelFile
    {
        public bool IsWorkFile;
        public List<OLTModelInfo> Infos;

        public OLTModelFile( bool iswork )
        {
            IsWorkFile = iswork;
            Infos = new List<OLTModelInfo>();
        }

        //部品リスト化
        private List<OLTPart> GetPartList()
        {
            List<OLTPart> newPartList = new List<OLTPart>();
            OLTPart currentPart = null;
            foreach ( var info in Infos )
            {
                if ( info.GetInfoType() == 0 )
                {//位置情報は部品の最初の情報のはず. 新規作成して情報を設定する
                    var newInfo = ( OLTModelInfo0 )info;
                    var newPart = new OLTPart( IsWorkFile );
                    newPart.PartInfo = newInfo;
                    newPartList.Add( newPart );
                    currentPart = newPart;
                }
                else if ( currentPart != null )
                {//位置情報以外の情報の場合、現在の部品の情報リストに追加する。
                    currentPart.Infos.Add( info );
                }
            }
            return newPartList;
        }

        //格納オブジェクトリスト => 部品ツリー
        public OLTPart ToPartTree()
        {
            //形状ツリーのルート部品
            OLTPart rootPart = new OLTPart( IsWorkFile );

            //オブジェクトリストを部品リストへ変更する.
            List<OLTPart> partList = GetPartList();
            int partCount = partList.Count;
            for ( int i = 0; i < partCount; i++ )
            {
                OLTPart currentPart = partList[i];
                int currentMount = currentPart.PartInfo.Mount;
                if ( currentMount == 0 )
                {//部品ツリーのルートに追加する
                    rootPart.Children.Add( currentPart );
                    currentPart.Parent = null;
                }
                else
                {//親の部品を取り付け位置で検索
                    OLTPart parent = null;
                    // The parent test runs before the stop at mount 0, so a mount-0 part can still
                    // parent a mount-1 part. Mounts 0, 1, 2, 1 put parts 1 and 3 under part 0 and
                    // part 2 under part 1. Mounts 0, 2 find no parent, and the error is reported.
                    for ( int j = i - 1; j >= 0; j-- )
                    {
                        var back = partList[j];
                        int curMount = back.PartInfo.Mount;
                        if ( curMount == ( currentMount - 1 ) )
                        {//親が見つかった
                            parent = back;
                            break;
                        }
                        else if ( curMount == 0 )
                        {//取り付け番号が0の部品までチェックしたら終了
                            break;
                        }
                    }
                    if ( parent == null )
                    {
                        Logger.SetErrorMessageAndThrow( OLTModelReader.GetModelFilePositionForLog( IsWorkFile, currentPart.PartInfo.LineNo ) + string.Format( Properties.Resources.ErrMountValueInvalid, currentMount ) );
                    }
                    parent.Children.Add( currentPart );
                    currentPart.Parent = parent;
                }
            }
            return rootPart;
        }
    }
}
