using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC.Plugin;
using EvlaTix.KMLib.Plugin;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// The local copy of the server's data files (cut results, operation logs): a file is read from
    /// the server into RootDir under its server path the first time it is asked for.
    /// </summary>
    public class FileCache
    {
        public string RootDir { get; }
        IWebService service;

        /// <summary>service null takes the viewer's (PluginHost.Service)</summary>
        public FileCache(string rootDir, IWebService service = null)
        {
            RootDir = rootDir;
            this.service = service;
        }

        IWebService Service => service ?? PluginHost.Service;

        public string GetLocalPath(string serverPath) => Path.Combine(RootDir, serverPath.Replace('\\', '/'));

        /// <summary>
        /// Reads the files from the server that are not here yet (all of them when force); files the
        /// server does not have stay missing. Without a server only the local copies count.
        /// </summary>
        public void RefreshFiles(IEnumerable<string> serverPaths, bool force)
        {
            var paths = serverPaths.Where(x => force || File.Exists(GetLocalPath(x)).Not()).ToList();
            if (paths.Any() && Service != null)
            {
                Directory.CreateDirectory(RootDir);
                foreach (var path in paths)
                {
                    Service.ReadFile(path, RootDir);
                }
            }
        }

        /// <summary>Reads the files from the server again (they may have grown since); false without a server</summary>
        public bool RefreshFiles(List<string> serverPaths)
        {
            if (Service == null) return false;
            RefreshFiles(serverPaths, true);
            return true;
        }

        /// <summary>The local path of the server file, read from the server when missing; null when it is nowhere</summary>
        public string GetFile(string serverPath)
        {
            RefreshFiles(new[] { serverPath }, false);
            var local = GetLocalPath(serverPath);
            return File.Exists(local) ? local : null;
        }

        /// <summary>The cache of the viewer, else one in the temporary folder</summary>
        public static FileCache Default => PluginHost.Cache ?? (defaultCache ??= new FileCache(Path.Combine(Path.GetTempPath(), "KMLibCache")));
        static FileCache defaultCache;
    }
}
