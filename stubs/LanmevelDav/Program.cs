// Stand-in for the LANMEVEL server's WebDAV interface (what SysaDex's Uploader calls): a small
// WebDAV server on 127.0.0.1 that answers HEAD, MKCOL and PUT under /u/<user>/ with Basic
// authentication, keeping the files in a folder.
// Usage: LanmevelDav.exe <port> <folder> <user> <password>
using System;
using System.IO;
using System.Net;

namespace LanmevelDav
{
    public static class Program
    {
        public static void Main(string[] args)
        {
            if (args.Length != 4)
            {
                Console.Error.WriteLine("usage: LanmevelDav.exe <port> <folder> <user> <password>");
                Environment.Exit(2);
            }
            string root = Path.GetFullPath(args[1]);
            string user = args[2];
            string password = args[3];
            Directory.CreateDirectory(Path.Combine(root, "u", user));

            HttpListener listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + int.Parse(args[0]) + "/");
            listener.AuthenticationSchemes = AuthenticationSchemes.Basic;
            listener.Start();
            Console.WriteLine("LanmevelDav listening on http://127.0.0.1:" + args[0] + "/, files in " + root);
            while (true)
            {
                HttpListenerContext context = listener.GetContext();
                int status;
                try
                {
                    status = Handle(context, root, user, password);
                }
                catch (Exception ex)
                {
                    Console.Error.WriteLine(ex.Message);
                    status = 500;
                }
                Console.WriteLine(context.Request.HttpMethod + " " + context.Request.Url.AbsolutePath + " " + status);
                context.Response.StatusCode = status;
                context.Response.Close();
            }
        }

        private static int Handle(HttpListenerContext context, string root, string user, string password)
        {
            HttpListenerBasicIdentity identity = context.User == null ? null : context.User.Identity as HttpListenerBasicIdentity;
            if (identity == null || identity.Name != user || identity.Password != password)
            {
                context.Response.AddHeader("WWW-Authenticate", "Basic realm=\"LANMEVEL\"");
                return 401;
            }
            string path = Uri.UnescapeDataString(context.Request.Url.AbsolutePath).TrimEnd('/');
            string home = "/u/" + user;
            if (path.Contains("..") || (path != home && !path.StartsWith(home + "/")))
            {
                return 403;
            }
            string local = Path.Combine(root, path.TrimStart('/').Replace('/', Path.DirectorySeparatorChar));
            string parent = Path.GetDirectoryName(local);
            switch (context.Request.HttpMethod)
            {
                case "HEAD":
                    return Directory.Exists(local) || File.Exists(local) ? 200 : 404;
                case "MKCOL":
                    if (Directory.Exists(local) || File.Exists(local))
                    {
                        return 405;
                    }
                    if (!Directory.Exists(parent))
                    {
                        return 409;
                    }
                    Directory.CreateDirectory(local);
                    return 201;
                case "PUT":
                    if (!Directory.Exists(parent) || Directory.Exists(local))
                    {
                        return 409;
                    }
                    bool existed = File.Exists(local);
                    using (FileStream file = File.Create(local))
                    {
                        context.Request.InputStream.CopyTo(file);
                    }
                    return existed ? 204 : 201;
                default:
                    return 405;
            }
        }
    }
}
