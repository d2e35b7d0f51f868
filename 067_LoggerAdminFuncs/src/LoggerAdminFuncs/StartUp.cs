using Ralvero.Common.Data;
using Ralvero.Common.Data.Err;
using System;
using System.IO;
using System.Threading.Tasks;
using TaskScheduler;

namespace LoggerAdminFuncs
{
    abstract class StartUp
    {
        protected abstract string TaskName { get; }

        public void Create(string exePath)
        {
            exePath = exePath.ReplaceByRegex(@"\\+", @"\");

            Skin.Log(this.Method(), "", () =>
            {
                CreateTask(exePath);
            });
        }

        bool CheckTaskCreated(string exePath, ComObjectList releaseObjs, TaskScheduler.TaskScheduler scheduler)
        {
            var rootFolder = releaseObjs.Add(scheduler.GetFolder(""));

            foreach (var item in releaseObjs.Add(rootFolder.GetTasks(0)))
            {
                releaseObjs.Add(item);
                if (TaskName.Equals(item.Name))
                {
                    //==があくまでもバイナリ比較のためToUpperなどで小文字にして比較するのが一番
                    foreach (IExecAction item2 in item.Definition.Actions)
                    {
                        if (item2.Path.ToUpper().Equals(exePath.ToUpper()))
                        {
                            return true;
                        }
                    }
                    //設定と違うので削除
                    Skin.ExceptionResult(() =>
                     {
                         rootFolder.DeleteTask(TaskName, 0);
                     });

                }
            }

            return false;
        }

        void CreateTask(string exePath)
        {
            //スタートアップに登録
            using var releaseObjs = new ComObjectList();
            var scheduler = releaseObjs.Add<TaskScheduler.TaskScheduler>(new TaskScheduler.TaskScheduler());
            scheduler.Connect();

            if (CheckTaskCreated(exePath, releaseObjs, scheduler))
            {
                return;
            }

            var rootFolder = releaseObjs.Add(scheduler.GetFolder(@"\"));
            var taskDefinition = scheduler.NewTask(0);

            var registrationInfo = taskDefinition.RegistrationInfo;
            var execAction = (IExecAction)taskDefinition.Actions.Create(_TASK_ACTION_TYPE.TASK_ACTION_EXEC);


            registrationInfo.Author = TaskName;
            registrationInfo.Description = TaskName;

            //タスクの実行を「Users」グループのメンバのみ許可に設定
            var principal = taskDefinition.Principal;
            principal.UserId = "Users";
            principal.LogonType = _TASK_LOGON_TYPE.TASK_LOGON_INTERACTIVE_TOKEN;
            //ユーザーがログオンしているときのみ実行する
            principal.RunLevel = _TASK_RUNLEVEL.TASK_RUNLEVEL_LUA;

            //トリガーをログオン時に設定
            var logonTrigger = (ILogonTrigger)taskDefinition.Triggers.Create(_TASK_TRIGGER_TYPE2.TASK_TRIGGER_LOGON);
            logonTrigger.UserId = null;
            //指定する時間は適当、Adminは設定要らないので、一般ユーザーにきちんと挙動してくれればそれでヨシ。
            //指定フォーマットはISO8601。他にも色々。指定しない場合はnullを代入。
            logonTrigger.Delay = "PT3S";
            logonTrigger.Repetition.Interval = "";
            logonTrigger.Repetition.Duration = "";
            logonTrigger.Repetition.StopAtDurationEnd = false;
            logonTrigger.ExecutionTimeLimit = "";
            logonTrigger.EndBoundary = "";
            logonTrigger.Enabled = true;

            execAction.Path = exePath;
            execAction.Arguments = "";
            execAction.WorkingDirectory = exePath.ToFile().Directory.FullName;

            var settings = taskDefinition.Settings;
            settings.Hidden = false;
            settings.RunOnlyIfIdle = false;//アイドル時だけ動かすか
            settings.IdleSettings.StopOnIdleEnd = false;//アイドル終了で停止
            settings.DisallowStartIfOnBatteries = false;//バッテリー動作時に開始しない→しての意味
            settings.StopIfGoingOnBatteries = false;//バッテリー動作に切り替わったら停止
            settings.WakeToRun = false;
            settings.RunOnlyIfNetworkAvailable = false;
            settings.AllowDemandStart = true;//オンデマンド実行を許可
            settings.StartWhenAvailable = true;
            settings.RestartInterval = "";
            settings.RestartCount = 3;
            settings.ExecutionTimeLimit = "PT0S";//時間制限なしにする
            settings.AllowHardTerminate = false;
            settings.DeleteExpiredTaskAfter = "";
            settings.MultipleInstances = _TASK_INSTANCES_POLICY.TASK_INSTANCES_IGNORE_NEW;

            taskDefinition.RegistrationInfo = registrationInfo;
            taskDefinition.Settings = settings;



            try
            {
                rootFolder.RegisterTaskDefinition(
                    TaskName,
                    taskDefinition,
                    (int)_TASK_CREATION.TASK_CREATE_OR_UPDATE,
                    "Users",
                    null,
                    _TASK_LOGON_TYPE.TASK_LOGON_GROUP,
                    Type.Missing);
            }
            catch (Exception ex)
            {
                ex.SetErr();
                throw;
            }

        }
    }
}
