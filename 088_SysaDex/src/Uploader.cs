/*
 * Uploads a list of local files to a per-user WebDAV area using Basic credentials. The constructor
 * fixes the user's base URL and credentials. Upload stores the project name, folder and file list
 * in fields, which the private helpers then read. Upload first sends a HEAD request to check for
 * the project collection and sends MKCOL only if the collection is absent. It then PUTs each file
 * in turn. Any failure is logged through Logger and rethrown, so the remaining files are not sent.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.IO;

namespace SysaDex
{
    public class Uploader
    {
        private string baseWebDavUrl;
        private string projectName;
        private string localFolder;
        private List<string> uploadFiles;
        private CredentialCache credentials;

        public Uploader(string baseUrl, string userID, string password)
        {
            string url = AppendSlash(baseUrl);
            baseWebDavUrl = string.Format("{0}u/{1}/", url, userID);

            credentials = new CredentialCache();
            // Credentials are registered for the base URL, which is a prefix of every request URL
            // built from baseWebDavUrl, so the cache supplies them to every request.
            credentials.Add(new Uri(url), "Basic", new NetworkCredential(userID, password));
        }

        private string AppendSlash(string url)
        {
            if (!url.EndsWith("/")) {
                return url + "/";
            }

            return url;
        }

        public void Upload(string projectName, string localFolder, List<string> uploadFiles)
        {
            this.projectName = projectName;
            this.localFolder = localFolder;
            this.uploadFiles = uploadFiles;

            if (!CheckProjectFolderExist()) {
                CreateProjectFolder();
            }

            foreach (string fileName in uploadFiles) {
                UploadFile(fileName);
            }
        }

        /// <summary>
        /// Returns true only for 200. Any other success status gives false, so MKCOL is attempted.
        /// </summary>
        private bool CheckProjectFolderExist()
        {
            string url = baseWebDavUrl + projectName;

            HttpWebRequest request = CreateHttpWebRequest(url);
            request.Method = "HEAD";

            try {
                using (HttpWebResponse response = request.GetResponse() as HttpWebResponse) {
                    HttpStatusCode httpStatus = response.StatusCode;

                    if (httpStatus == HttpStatusCode.OK) {
                        return true;
                    }

                    return false;
                }
            } catch (WebException ex) {
                // A null Response means no HTTP reply arrived at all, such as a connection
                // failure.
                HttpWebResponse response = ex.Response as HttpWebResponse;
                if (response == null) {
                    Logger.SetErrorMessage(Properties.Resources.ErrLANMEVELServerAccess);
                    throw;
                }

                HttpStatusCode httpStatus = response.StatusCode;
                // A 404 arrives as a WebException, so a missing folder is reported here rather
                // than from the response above.
                if (httpStatus == HttpStatusCode.NotFound) {
                    return false;
                } else {
                    Logger.SetErrorMessage(Properties.Resources.ErrLANMEVELServerAccess);
                    throw;
                }
            } catch (Exception) {
                Logger.SetErrorMessage(Properties.Resources.ErrLANMEVELServerAccess);
                throw;
            }
        }

        private void CreateProjectFolder()
        {
            string url = baseWebDavUrl + projectName;

            HttpWebRequest request = CreateHttpWebRequest(url);
            // MKCOL creates a WebDAV collection; 200 and 201 count as success.
            request.Method = "MKCOL";

            try {
                using (HttpWebResponse response = request.GetResponse() as HttpWebResponse) {
                    HttpStatusCode httpStatus = response.StatusCode;

                    if (httpStatus == HttpStatusCode.OK || httpStatus == HttpStatusCode.Created) {
                        return;
                    }

                    Logger.SetErrorMessageAndThrow(Properties.Resources.ErrLANMEVELServerCreateFolder);
                }
            } catch (Exception) {
                Logger.SetErrorMessage(Properties.Resources.ErrLANMEVELServerCreateFolder);
                throw;
            }
        }

        private void UploadFile(string fileName)
        {
            try {
                // Names are appended unescaped; project "p" and file "a.txt" give baseWebDavUrl +
                // "p/a.txt".
                string url = baseWebDavUrl + projectName + "/" + fileName;

                HttpWebRequest request = CreateHttpWebRequest(url);
                request.Method = "PUT";
                using (FileStream stream = new FileStream(localFolder + Path.DirectorySeparatorChar + fileName, FileMode.Open, FileAccess.Read)) {
                    // ContentLength has to be set before GetRequestStream, because the body length
                    // is fixed once the stream is opened.
                    request.ContentLength = stream.Length;

                    using (Stream requestStream = request.GetRequestStream()) {
                        // The file is copied in 1 MiB chunks until Read returns 0, so a partial
                        // last chunk writes only its size bytes.
                        int readSize = 1024 * 1024;
                        byte[] bytes = new byte[readSize];
                        int size = 0;
                        while ((size = stream.Read(bytes, 0, readSize)) > 0) {
                            requestStream.Write(bytes, 0, size);
                        }
                        requestStream.Flush();
                    }
                }

                // The response is requested only after the request stream has been closed.
                using (HttpWebResponse response = request.GetResponse() as HttpWebResponse) {
                    switch (response.StatusCode) {
                        case HttpStatusCode.OK:
                        case HttpStatusCode.Created:
                        // A PUT that replaces an existing resource may answer 204, so it is
                        // accepted as well.
                        case HttpStatusCode.NoContent:
                            // Normal
                            return;

                        default:
                            Logger.SetErrorMessageAndThrow(
                                    string.Format(Properties.Resources.ErrLANMEVELServerUpload, fileName));
                            return;
                    }
                }
            } catch (Exception) {
                Logger.SetErrorMessage(
                        string.Format(Properties.Resources.ErrLANMEVELServerUpload, fileName));
                throw;
            }
        }

        private HttpWebRequest CreateHttpWebRequest(string url)
        {
            HttpWebRequest request = WebRequest.Create(url) as HttpWebRequest;
            // Each request gets the shared cache, so the matching Basic credential is chosen by
            // URL.
            request.Credentials = credentials;
            return request;
        }
    }
}
