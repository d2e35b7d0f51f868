/*
 * Ordered list of calculation results. SelectWriteFile opens a save dialog in the viewer's
 * document folder, proposing a WelderProductivity_ file name that carries the current date and the
 * given extension.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.WeldingAmountCalcPlugin
{
    class CalcResults : List<CalcResult>
    {
        string SelectWriteFile( Control owner, string ext ) => KmSaveFileDialog.ShowAndOpen( owner, ext, Viewer.DocPath + @"\WelderProductivity_" + DateTime.Now.ToYYMMDD( true ) + "." + ext );
    }
}
