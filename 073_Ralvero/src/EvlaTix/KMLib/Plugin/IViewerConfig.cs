namespace EvlaTix.KMLib.Plugin
{
    /// <summary>The viewer's settings that plug-ins read</summary>
    public interface IViewerConfig
    {
        IViewerAppConfig App { get; }
        bool IsDebug { get; }
        /// <summary>Shows the developers' functions</summary>
        bool DeveloperDebug { get; }
        /// <summary>The load result settings the user last used</summary>
        LoadResultConfig LoadResultConfig { get; }
        CutResults.CutPaths.CutPathGraphConfig CutPathGraphConfig { get; }
        /// <summary>The login user's mail address</summary>
        string UserMailAddress { get; }
    }

    /// <summary>The login user's registration, as the viewer keeps it</summary>
    public interface IViewerAppConfig
    {
        string PersonalName { get; }
        string UserMailAddress { get; }
        string UserCompanyName { get; }
        string Department { get; }
        string Division { get; }
        string Place { get; }
        string Group { get; }
        /// <summary>Machines that were disposed of may be listed</summary>
        bool CanShowDisposalMachine { get; }
        /// <summary>Corrects the registration input; throws when the mail address is not allowed</summary>
        void ValidateAll();
        void SetPasswd(string passwd);
    }
}
