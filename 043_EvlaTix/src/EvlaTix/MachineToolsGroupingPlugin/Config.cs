/*
 * Keeps, for each machine tool type, the list of machine IDs registered last, stores it in an INI
 * file through an IniFlow, and turns one type's list into a process-end search covering the past
 * month. Validate gives an entry to every type returned by MachineToolTypeMixIn.GetAll.
 * ToProcessEndSearchCondition depends on that, because it reads the dictionary with its indexer.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.MachineToolsGroupingPlugin
{
    public class Config : ConfigBase
    {
        /// <summary>最後に登録した工作機械。工作機械種別ごとのマシンIDのリスト</summary>
        public Dictionary<MachineToolType, List<string>> SelectedMcIds { get; set; } = new Dictionary<MachineToolType, List<string>>();
        
        /// <summary>
        /// Built anew on each access. The registered default gives an empty list to every machine
        /// tool type.
        /// </summary>
        private IniFlow<Config> _flow
        {
            get
            {
                var flow = new IniFlow<Config>( this)
                    .Add( config => config.SelectedMcIds, MachineToolTypeMixIn.GetAll().ToDictionary( x => x, _ => new List<string>()) );

                return flow;
            }
        }
        
        protected override bool ReadInner( IniBase ini ) => _flow.Read( ini );
        
        protected override bool WriteInner( IniBase ini, bool all ) => _flow.Write( ini, all );

        public override void Validate()
        {
            MachineToolTypeMixIn.GetAll().ForEach( x => SelectedMcIds.GetOrAdd( x, new List<string>()) );
        }

        /// <summary>加工検索条件を取得する</summary>
        /// <returns>加工検索条件</returns>
        public ProcessEndSearchCondition ToProcessEndSearchCondition( MachineToolType type)
        {
            // The indexer throws KeyNotFoundException when type has no entry in SelectedMcIds.
            ProcessEndSearchCondition searchCondition
                = new ProcessEndSearchCondition
                {
                    McIdFilterEnabled = true,
                    SelectedMcIdList = SelectedMcIds[ type]
                };

            // 現在日時からさかのぼって1ヶ月分を対象とする
            searchCondition.FromDate = DateTime.Today.AddMonths( -1 );
            searchCondition.ToDate = DateTime.Today;

            return searchCondition;
        }
    }
}
