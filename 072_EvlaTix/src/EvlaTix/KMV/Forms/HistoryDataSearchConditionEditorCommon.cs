/*
 * Declares cut-result column kinds and the contract of a history-data search-condition editor. The
 * editor copies its ConfigBase-derived config to the controls and back, validates it, and fetches
 * rows a page at a time by offset and limit.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio.AzureDb;

namespace EvlaTix.KMV.Forms
{
    internal enum CutResultClmType
    {
        Year,
        Operation,
        ToolNo,
        CutForce,
    }

    /// <summary>
    /// The out modifier makes TConfig covariant, so an editor of a derived config can be used
    /// wherever an editor of ConfigBase is expected.
    /// </summary>
    internal interface IHistoryDataSearchConditionEditor<out TConfig> where TConfig : ConfigBase
    {
        TConfig Config { get; }
        GalleVio.AzureDb.MessageType Type { get; }
        void ConfigToCtl();
        void CtlToConfig();
        void Validate();
        (IList, int, string) GetData(int offset, int limit, bool forGrid);
        void SetConditionVisibility();
        void Reset();
    }
}
