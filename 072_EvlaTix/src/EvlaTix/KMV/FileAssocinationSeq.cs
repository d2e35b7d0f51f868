using System.Windows.Forms;
using System.Diagnostics;

using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KMV
{
    class FileAssocinationSeq
    {
        /// <summary>
        /// The helper sits in a FileAssoc subfolder beside the running executable.
        /// </summary>
        protected static string LocalFolder => Program.ExePath;
        static string ExePath => $@"{SoftwareFolder}\FileAssociation.exe";
        static string SoftwareFolder => LocalFolder + @"\FileAssoc";

        /// <summary>
        /// Starts the elevated helper and returns without waiting; any start failure, including a
        /// declined elevation prompt, is only logged.
        /// </summary>
        public static void Start()
        {
            try
            {
                var ps = new ProcessStartInfo();
                // The path joins folders with "\"; where the separator is another (Mono on Linux) the helper would
                // look for its libraries beside a wrong folder, so the path gets the platform's separator.
                ps.FileName = ExePath.Replace('\\', System.IO.Path.DirectorySeparatorChar);
                // Paths and name are quoted so spaces do not split the arguments.
                ps.Arguments = $"/ExePath=\"{Application.ExecutablePath}\" /ProdName=\"{Program.Name}\"";
                ps.SetAdministrator(true);
                Process.Start(ps);
            }
            catch (System.Exception ex)
            {
                Program.SetErr(ex);
            }
        }
    }
}
