/*
 * Starts the Windows Forms UI, passing the first command-line argument to FormMain when one is
 * given and ignoring any further arguments.
 */
using System;
using System.Windows.Forms;

namespace SysaDex
{
    static class Program
    {
        [STAThread]
        static void Main(string[] args)
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            if (args.Length != 0) // 引数指定有り
            {
                Application.Run(new FormMain(args[0]));
            }
            else
            {
                Application.Run(new FormMain());
            }
        }
    }
}
