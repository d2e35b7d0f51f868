using System;
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.AppDashBoards
{
    /// <summary>
    /// What a form shown as a dashboard app gets from its dashboard: the app's own config, and the
    /// dashboard's hooks for loading the config and passing machine selections on to the other apps.
    /// A form opened outside a dashboard gets a default one that only holds its config.
    /// </summary>
    public class AppDashboardSeq
    {
        /// <summary>The config of this app (the form's search condition)</summary>
        public Func<ConfigBase> GetAppConfig { get; set; } = () => null;
        /// <summary>Loads the app's saved config into GetAppConfig's object</summary>
        public Action LoadConfigAct { get; set; } = () => { };
        /// <summary>Hands an app's action (machines selected, refresh…) to the dashboard</summary>
        public Action<UpdateActionArgs> UpdateAction { get; set; } = _ => { };
        /// <summary>Asks the dashboard to open a machine's time chart; false when no app of the dashboard did (the caller opens its own)</summary>
        public Func<OpenTimeChartActionArgs, bool> OpenTimeChartAction { get; set; } = _ => false;
        /// <summary>Whether the app's form is among those the user has active (its auto refresh runs only then)</summary>
        public Func<bool> CheckContainsActiveForm { get; set; } = () => true;
        /// <summary>The page a web-browser app opens (its URL in the dashboard)</summary>
        public string WebBrowserUrl { get; set; } = "";

        /// <summary>
        /// Gives the app a config of its own type when the dashboard has none yet, and returns it.
        /// </summary>
        public ConfigBase CreateConfig(Func<ConfigBase> create)
        {
            var config = GetAppConfig();
            if (config == null)
            {
                config = create();
                GetAppConfig = () => config;
            }
            return config;
        }
    }

    public enum UpdateActionType
    {
        Refresh,
        SelectMc,
        GetAllData,
        McIdsFromTarget,
    }

    public class UpdateActionArgs : EventArgs
    {
        public UpdateActionType ActionType { get; }
        public List<string> McIdList { get; }
        public AppDashboardSeq Sender { get; }

        public UpdateActionArgs(UpdateActionType actionType, List<string> mcIdList, AppDashboardSeq sender)
        {
            ActionType = actionType;
            McIdList = mcIdList ?? new List<string>();
            Sender = sender;
        }
    }
}
