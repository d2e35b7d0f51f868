namespace EvlaTix.WelderAbnormalAndonPlugin.Controls
{
    /// <summary>A part of the dashboard: set up once (Init), then drawn after each data update</summary>
    public interface IDashboardCtrl
    {
        void Init();

        void Draw();
    }
}
