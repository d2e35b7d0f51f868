// Stand-in for the server's machine documents (GetMcDocumentInfos, GetMcDocument, AddMcDocument, RemoveMcDocument):
// the list in mc_documents.csv (Id, McId, Type, Title, CreaterId, CreaterName, CreateDate), each document's bytes in
// mc_documents/<Id>.pdf; only the machines the session's user sees. An added document is recorded as the session
// user's.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.McDocuments;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMcDocumentInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMcDocumentInfosResponse")]
        List<McDocumentInfo> GetMcDocumentInfos(string loginKey, string mcId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMcDocument", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMcDocumentResponse")]
        List<byte> GetMcDocument(string loginKey, string documentId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddMcDocument", ReplyAction = MainServiceNs.Ns + "/IMainService/AddMcDocumentResponse")]
        void AddMcDocument(string loginKey, AddMcDocumentArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/RemoveMcDocument", ReplyAction = MainServiceNs.Ns + "/IMainService/RemoveMcDocumentResponse")]
        void RemoveMcDocument(string loginKey, string documentId);
    }

    public partial class MainService
    {
        string McDocumentsPath => Path.Combine(Store.Dir, "mc_documents.csv");

        string McDocumentFile(string id) => Path.Combine(Store.Dir, "mc_documents", id + ".pdf");

        /// <summary>The documents of the machines the session's user sees, with their machine</summary>
        List<(string McId, McDocumentInfo Info)> McDocuments(string loginKey)
        {
            var mcIds = new HashSet<string>(Visible(Get(loginKey).User, false).Select(x => x.McId));
            if (!File.Exists(McDocumentsPath)) return new List<(string, McDocumentInfo)>();
            return File.ReadAllLines(McDocumentsPath)
                .Where(x => x.Trim().Length > 0 && !x.StartsWith("#"))
                .Select(x => x.Split(','))
                .Where(r => mcIds.Contains(r[1]))
                .Select(r => (r[1], new McDocumentInfo
                {
                    Id = r[0],
                    Type = (McDocumentType)Enum.Parse(typeof(McDocumentType), r[2]),
                    Title = r[3],
                    CreaterId = r[4],
                    CreaterName = r[5],
                    CreateDate = DateTime.Parse(r[6], CultureInfo.InvariantCulture),
                }))
                .ToList();
        }

        public List<McDocumentInfo> GetMcDocumentInfos(string loginKey, string mcId)
        {
            lock (Store)
                return McDocuments(loginKey).Where(x => x.McId == mcId).Select(x => x.Info).ToList();
        }

        public List<byte> GetMcDocument(string loginKey, string documentId)
        {
            lock (Store)
            {
                if (McDocuments(loginKey).All(x => x.Info.Id != documentId)) throw new FaultException("No such document: " + documentId);
                return File.ReadAllBytes(McDocumentFile(documentId)).ToList();
            }
        }

        public void AddMcDocument(string loginKey, AddMcDocumentArgs args)
        {
            var user = Get(loginKey).User;
            if (Visible(user, false).All(x => x.McId != args.McId)) throw new FaultException("No such machine: " + args.McId);
            var id = Guid.NewGuid().ToString("N");
            lock (Store)
            {
                Directory.CreateDirectory(Path.GetDirectoryName(McDocumentFile(id)));
                File.WriteAllBytes(McDocumentFile(id), args.Bytes ?? new byte[0]);
                File.AppendAllText(McDocumentsPath, string.Join(",", id, args.McId, args.Type, (args.Title ?? "").Replace(',', ' '), user.Id,
                    (args.CreaterName ?? "").Replace(',', ' '), DateTime.Now.ToString("s")) + Environment.NewLine);
            }
        }

        public void RemoveMcDocument(string loginKey, string documentId)
        {
            lock (Store)
            {
                if (McDocuments(loginKey).All(x => x.Info.Id != documentId)) throw new FaultException("No such document: " + documentId);
                File.WriteAllLines(McDocumentsPath, File.ReadAllLines(McDocumentsPath).Where(x => x.Split(',')[0] != documentId));
                File.Delete(McDocumentFile(documentId));
            }
        }
    }
}
