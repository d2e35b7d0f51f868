// Stand-in for the server's mail notification settings (GetMailNotificationDatas, Add/Edit/DeleteMailNotificationData):
// the entries of mail_notifications.xml (a list of MailNotificationData); a user reads and changes their own entries,
// an added entry gets a new id and the session user as its owner.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using System.ServiceModel;
using GalleVio;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMailNotificationDatas", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMailNotificationDatasResponse")]
        List<MailNotificationData> GetMailNotificationDatas(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddMailNotificationData", ReplyAction = MainServiceNs.Ns + "/IMainService/AddMailNotificationDataResponse")]
        void AddMailNotificationData(string loginKey, MailNotificationData data);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/EditMailNotificationData", ReplyAction = MainServiceNs.Ns + "/IMainService/EditMailNotificationDataResponse")]
        void EditMailNotificationData(string loginKey, MailNotificationData data);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteMailNotificationData", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteMailNotificationDataResponse")]
        void DeleteMailNotificationData(string loginKey, MailNotificationData data);
    }

    public partial class MainService
    {
        string MailNotificationsPath => Path.Combine(Store.Dir, "mail_notifications.xml");

        List<MailNotificationData> ReadMailNotifications()
        {
            if (!File.Exists(MailNotificationsPath)) return new List<MailNotificationData>();
            using (var stream = File.OpenRead(MailNotificationsPath))
                return (List<MailNotificationData>)new DataContractSerializer(typeof(List<MailNotificationData>)).ReadObject(stream);
        }

        /// <summary>Changes the list and writes it back</summary>
        void UpdateMailNotifications(Action<List<MailNotificationData>> change)
        {
            lock (Store)
            {
                var all = ReadMailNotifications();
                change(all);
                using (var stream = File.Create(MailNotificationsPath))
                    new DataContractSerializer(typeof(List<MailNotificationData>)).WriteObject(stream, all);
            }
        }

        public List<MailNotificationData> GetMailNotificationDatas(string loginKey)
        {
            var userId = Get(loginKey).User.Id;
            lock (Store)
                return ReadMailNotifications().Where(x => x.UserId == userId).ToList();
        }

        public void AddMailNotificationData(string loginKey, MailNotificationData data)
        {
            data.UserId = Get(loginKey).User.Id;
            data.Id = Guid.NewGuid().ToString("N");
            UpdateMailNotifications(all => all.Add(data));
        }

        public void EditMailNotificationData(string loginKey, MailNotificationData data)
        {
            data.UserId = Get(loginKey).User.Id;
            UpdateMailNotifications(all =>
            {
                var i = all.FindIndex(x => x.Id == data.Id && x.UserId == data.UserId);
                if (i < 0) throw new FaultException("No such mail notification: " + data.Id);
                all[i] = data;
            });
        }

        public void DeleteMailNotificationData(string loginKey, MailNotificationData data)
        {
            var userId = Get(loginKey).User.Id;
            UpdateMailNotifications(all => all.RemoveAll(x => x.Id == data.Id && x.UserId == userId));
        }
    }
}
