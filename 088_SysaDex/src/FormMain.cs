/*
 * Runs the main window of a converter that takes robot, work, teaching and machine-data files plus
 * an ITL setting and output folder, converts them through Converter, and shows the resulting ITL
 * text. Interactive mode gathers robot type, layers and work part through modal dialogs on the UI
 * thread (DoStep1), then runs conversion step 2 and the upload on a BackgroundWorker. When a
 * TCH-MORE conf path is passed in, the form instead converts automatically on first show, taking
 * every choice from that conf. The fields Config, Conv, RobotTypeId, TargetRobotLayers,
 * TargetWorkLayers and WorkPart carry state from step 1 into step 2. Worker failures travel back
 * through Logger's error text rather than exceptions, and the completed handlers re-enable the
 * form.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;
using System.Xml.Serialization;


namespace SysaDex
{
    public class FormMain : Form
    {
        /// <summary>
        /// Settings shared by every path: filled from the text boxes before conversion, updated
        /// with the chosen robot type, layers and part, and written back on close or after the
        /// config dialog.
        /// </summary>
        private ConfigData Config;

        /// <summary>
        /// Created anew for each conversion; step 2, upload, output folder and ShowITL all read
        /// from this instance.
        /// </summary>
        private Converter Conv;

        /// <summary>
        /// Index into Conv.RobotDefs chosen for the current run; -1 means the selection was
        /// cancelled or no name matched.
        /// </summary>
        private int RobotTypeId;

        private List<int> TargetRobotLayers;

        private List<int> TargetWorkLayers;

        /// <summary>
        /// Work part picked in step 1 and handed to DoConvertStep2 on the worker thread.
        /// </summary>
        private OLTPart WorkPart;

        /// <summary>
        /// Path to the TCH-MORE conf; null or empty selects the interactive mode in FormMain_Shown.
        /// </summary>
        private string BRIDAVELConfPath;

        private IContainer components = null;
        private Label labelRobot;
        private TextBox textBoxRobot;
        private Button buttonRobot;
        private Label labelWork;
        private TextBox textWork;
        private Button buttonWork;
        private Label labelPTXT;
        private TextBox textPTXT;
        private Button buttonPTXT;
        private Label labelMacData;
        private TextBox textMachineData;
        private Button buttonMacData;
        private Button buttonConv;
        private GroupBox groupBoxInput;
        private Label labelVirfitFolder;
        private TextBox textBoxOutputFolder;
        private GroupBox groupBoxOutput;
        private Button buttonConfig;
        private Button buttonClose;
        private Button buttonVirfitFolder;
        private Label labelITLSettings;
        private GroupBox groupBoxITL;
        private TextBox textBoxITLOut;
        private ComboBox comboITLSetting;

        /// <summary>
        /// Makes FormMain_Shown act only the first time the form is shown.
        /// </summary>
        private bool FirstShown = true;

        public FormMain()
        {
            InitializeComponent();
            // Settings are loaded here but shown in the controls only from FormMain_Shown.
            Config = ConfigData.ReadSetting();
        }

        public FormMain(string confPath)
        {
            BRIDAVELConfPath = confPath;
            InitializeComponent();
            Config = ConfigData.ReadSetting();
        }

        #region Initialize

        /// <summary>
        /// Copies Config into the controls and fills the ITL setting list, falling back to
        /// Consts.ITLSettingDefault when no setting files are found so the combo box always has an
        /// item.
        /// </summary>
        private void ShowValues()
        {
            textBoxRobot.Text = Config.RobotFile;
            textWork.Text = Config.WorkFile;
            textPTXT.Text = Config.TeachingFile;
            textMachineData.Text = Config.MachineDataFile;

            // set ms file list
            List<string> lstMSFile = FileUtil.GetITLSettingFileList();
            if (lstMSFile.Count == 0)
            {
                lstMSFile.Add(Consts.ITLSettingDefault);
            }
            StringComparer comp = StringComparer.InvariantCultureIgnoreCase;
            // The list is sorted with the same comparer that BinarySearch uses next; searching
            // needs that order.
            lstMSFile.Sort(comp);
            comboITLSetting.DataSource = lstMSFile.ToArray();

            int iMSFile = lstMSFile.BinarySearch(Config.ITLSetting, comp);
            // A miss gives a negative index, so an unknown saved setting selects the first entry;
            // for example, with list ["a", "B", "c"], a saved "b" gives 1, while "x" gives a
            // negative result and then 0.
            if (iMSFile < 0)
            {
                iMSFile = 0;
            }
            comboITLSetting.SelectedIndex = iMSFile;

            textBoxOutputFolder.Text = Config.OutputFolder;
        }
        #endregion

        #region Convert
        private void buttonRobot_Click(object sender, EventArgs e)
        {
            SelectFile(0);
        }

        private void buttonWork_Click(object sender, EventArgs e)
        {
            SelectFile(1);
        }

        private void buttonPTXT_Click(object sender, EventArgs e)
        {
            SelectFile(2);
        }

        private void buttonMacData_Click(object sender, EventArgs e)
        {
            SelectFile(3);
        }

        private void buttonConv_Click(object sender, EventArgs e)
        {
            textBoxITLOut.Text = "";

            Convert();
        }

        /// <summary>
        /// Opens a file dialog for one input box, where type 0 is robot, 1 work, 2 teaching and any
        /// other value machine data, starting in the folder of the path already typed there.
        /// </summary>
        private void SelectFile(int type)
        {
            OpenFileDialog dlg = new OpenFileDialog();
            dlg.RestoreDirectory = true;
            dlg.CheckFileExists = true;
            dlg.CheckPathExists = true;
            string filePath;
            if (0 == type)
            {
                dlg.Filter = Properties.Resources.FileFilterRobot;
                filePath = textBoxRobot.Text.Trim();
            }
            else if (1 == type)
            {
                dlg.Filter = Properties.Resources.FileFilterWork;
                filePath = textWork.Text.Trim();
            }
            else if (2 == type)
            {
                dlg.Filter = Properties.Resources.FileFilterTeaching;
                filePath = textPTXT.Text.Trim();
            }
            else // 3 == type
            {
                dlg.Filter = Properties.Resources.FileFilterMachineData;
                filePath = textMachineData.Text.Trim();
            }

            // A malformed typed path only loses the starting folder; the exception is ignored and
            // the dialog still opens.
            try
            {
                if (!string.IsNullOrEmpty(filePath))
                {
                    FileInfo fi = new FileInfo(filePath);
                    string dirPath = fi.Directory.ToString();
                    if (!string.IsNullOrEmpty(dirPath))
                    {
                        dlg.InitialDirectory = dirPath;
                    }
                }
            }
            catch (Exception)
            {
            }

            if (DialogResult.OK == dlg.ShowDialog())
            {
                string tmpPath = dlg.FileName;
                if (0 == type)
                {
                    textBoxRobot.Text = tmpPath;
                }
                else if (1 == type)
                {
                    textWork.Text = tmpPath;
                }
                else if (2 == type)
                {
                    textPTXT.Text = tmpPath;
                }
                else if (3 == type)
                {
                    textMachineData.Text = tmpPath;
                }
            }            
        }

        /// <summary>
        /// Returns the index chosen in FormSelectRobotType, preselected by the model's robot type
        /// string, or -1 when the dialog is not closed with OK.
        /// </summary>
        private int SelectRobotType(List<RobotDefinition> robotDefs, OLTModelInfoRobotInfo robotInfo)
        {
            string strRobotType = robotInfo.RobotType;
            FormSelectRobotType f = new FormSelectRobotType(robotDefs, strRobotType);
            if (DialogResult.OK != f.ShowDialog())
            {
                return -1;
            }
            return f.SelectedRobotIndex;
        }

        /// <summary>
        /// execute converting teaching data (general)
        /// </summary>
        private void Convert()
        {
            // Check
            Config.RobotFile = textBoxRobot.Text.Trim();
            // The trimmed control values are stored in Config first, so CheckConfig validates
            // exactly what the user sees.
            Config.WorkFile = textWork.Text.Trim();
            Config.TeachingFile = textPTXT.Text.Trim();
            Config.MachineDataFile = textMachineData.Text.Trim();
            Config.ITLSetting = comboITLSetting.SelectedItem.ToString();
            Config.OutputFolder = textBoxOutputFolder.Text.Trim();

            string errorMessage = "";
            // The first check blocks conversion on error; the later call with the last flag set
            // only collects a message that is added to the Yes/No warning.
            if (!ConfigData.CheckConfig(Config, true, true, false, out errorMessage))
            {
                MessageUtil.ShowErrorMessageBox(errorMessage);
                return;
            }

            string strWarning = "";
            if (string.IsNullOrEmpty(Config.MachineDataFile))
            {
                strWarning = Properties.Resources.WarnInputMachineDataFile;
            }
            
            string strLanmevelController = "";
            ConfigData.CheckConfig(Config, false, false, true, out strLanmevelController);

            // Warnings are joined by newlines before the question, e.g. both present gives
            // "warning\ncontroller message\nquestion"; the user can still go on.
            if (!string.IsNullOrEmpty(strWarning) || !string.IsNullOrEmpty(strLanmevelController))
            {
                string strWarningCompound = "";
                if (!string.IsNullOrEmpty(strWarning))
                {
                    strWarningCompound += strWarning;
                }
                if (!string.IsNullOrEmpty(strLanmevelController))
                {
                    if (!string.IsNullOrEmpty(strWarningCompound))
                    {
                        strWarningCompound += "\n";
                    }
                    strWarningCompound += strLanmevelController;
                }
                strWarningCompound += "\n";
                strWarningCompound += Properties.Resources.YesNoConvert;
                if (!MessageUtil.ShowWarningYesNoMessageBox(strWarningCompound))
                {
                    return;
                }
            }

            // Start processing
            Logger.ClearError();
            try
            {
                // Step 1 runs on the UI thread because it opens modal dialogs; any exception is
                // shown using Logger's text, or ErrUnknown when Logger has none.
                DoStep1();
            }
            catch (Exception)
            {
                string strErr = Logger.GetError();
                if ("" == strErr)
                {
                    Logger.SetErrorMessage(Properties.Resources.ErrUnknown);
                    strErr = Logger.GetError();
                }
                MessageUtil.ShowErrorMessageBox(strErr);
            }            
        }

        /// <summary>
        /// Runs conversion step 1, asks for robot type, layers and work part, then starts step 2 in
        /// the background. Cancelling any dialog only logs a trace and returns with the form still
        /// enabled.
        /// </summary>
        private void DoStep1()
        {
            Conv = new Converter(Config);
            Conv.DoConvertStep1();

            RobotTypeId = SelectRobotType(Conv.RobotDefs, Conv.RobotInfo);
            if (RobotTypeId < 0)
            {
                PrintTraceConvertCancel();
                return;
            }

            TargetRobotLayers = new List<int>();
            TargetWorkLayers = new List<int>();
            // The layer dialog is skipped when neither model has layers, leaving both target lists
            // empty.
            if (Conv.RobotLayers.Count > 0 || Conv.WorkLayers.Count > 0)
            {
                FormSelectLayer f = new FormSelectLayer(Conv.RobotLayers, Conv.WorkLayers);
                if (DialogResult.OK != f.ShowDialog())
                {
                    PrintTraceConvertCancel();
                    return;
                }
                TargetRobotLayers = f.SelectedLayersRobot;
                TargetWorkLayers = f.SelectedLayersWork;
            }
            FormSelectWorkPart fsw = new FormSelectWorkPart(Conv.WorkModel, TargetWorkLayers);
            if (DialogResult.OK != fsw.ShowDialog())
            {
                PrintTraceConvertCancel();
                return;
            }
            WorkPart = fsw.SelectedWork;

            // Copies of the selections go into Config so they are saved with the other settings
            // and do not share lists with the fields step 2 uses.
            var strSelectedRobotType = string.Copy(Conv.RobotDefs[RobotTypeId].RobotName);
            var selectedRobotLayers = new List<int>(TargetRobotLayers);
            var selectedWorkLayers = new List<int>(TargetWorkLayers);
            var selectedWorkPartName = string.Copy(WorkPart.PartInfo.Name);
            
            Config.RobotType = strSelectedRobotType;
            Config.RobotLayers = selectedRobotLayers;
            Config.WorkLayers = selectedWorkLayers;
            Config.WorkPartName = selectedWorkPartName;

            // The form stays disabled until ConvertEndHandlerStep2 runs, so a second conversion
            // cannot start while the worker uses Conv.
            this.Enabled = false;

            BackgroundWorker worker = new BackgroundWorker();
            worker.DoWork += new DoWorkEventHandler(ConvertHandlerStep2);
            worker.RunWorkerCompleted += new RunWorkerCompletedEventHandler(ConvertEndHandlerStep2);
            worker.RunWorkerAsync();
        }

        /// <summary>
        /// Worker-thread body: step 2 with the selections from DoStep1, then the upload only when
        /// the controller check in CheckConfig passes.
        /// </summary>
        private void DoStep2()
        {
            Conv.DoConvertStep2(RobotTypeId, TargetRobotLayers, TargetWorkLayers, WorkPart);

            try
            {
                string strErrorLanmevel = "";
                if (ConfigData.CheckConfig(Config, false, false, true, out strErrorLanmevel))
                {
                    Conv.DoUpload();
                }
            }
            catch (Exception)
            {
                // On an upload failure the output folder is still opened so results of step 2 are
                // reachable; the rethrow lets the handler record the error.
                System.Diagnostics.Process.Start("explorer.exe", "\"" + Conv.OutputFullpath + "\"");
                throw;
            }
            // Opening the folder is only a convenience: where there is no explorer.exe the conversion still succeeds.
            try { System.Diagnostics.Process.Start("explorer.exe", "\"" + Conv.OutputFullpath + "\""); } catch (Exception) { }
        }

        /// <summary>
        /// Exceptions are swallowed here because the completed handler reads the error from Logger;
        /// ErrUnknown makes sure a failure without a message still shows.
        /// </summary>
        private void ConvertHandlerStep2(object sender, DoWorkEventArgs e)
        {
            try
            {
                DoStep2();
            }
            catch (Exception)
            {
                if ("" == Logger.GetError())
                {
                    Logger.SetErrorMessage(Properties.Resources.ErrUnknown);
                }
            }
        }

        /// <summary>
        /// Runs on the UI thread after the worker ends: shows Logger's error if any, otherwise
        /// loads the ITL output, and always re-enables the form.
        /// </summary>
        private void ConvertEndHandlerStep2(object sender, RunWorkerCompletedEventArgs e)
        {
            string strErr = Logger.GetError();
            if ("" != strErr)
            {
                MessageUtil.ShowErrorMessageBox(strErr);
            }
            else
            {
                try
                {
                    ShowITL();
                }
                catch (Exception)
                {                    
                }
            }
            this.Enabled = true;
        }
        #endregion

        #region Convert TCH-MORE
        /// <summary>
        /// execute converting in TCH-MORE mode
        /// </summary>
        private void ConvertBRIDAVEL()
        {
            // read TCH-MORE conf
            string errorMessage = "";
            // Reads the TCH-MORE conf; on failure the method returns null and puts the reason in
            // errorMessage.
            ConfigData newConfig = ConfigData.ReadSettingBRIDAVEL(BRIDAVELConfPath, out errorMessage);
            if (newConfig != null)
            {
                // keep axis settings from the current config
                if (Config != null)
                {
                    // Traveling-axis and UV settings are not taken from the conf; the values from
                    // the current settings are kept.
                    newConfig.R1TravelingAxis = Config.R1TravelingAxis;
                    newConfig.R2TravelingAxis = Config.R2TravelingAxis;
                    newConfig.UVAxis = Config.UVAxis;
                }
                Config = newConfig;
            }

            // Called before the null check so the controls show the current settings even when
            // reading the conf fails.
            ShowValues();

            if (null == newConfig)
            {
                MessageUtil.ShowErrorMessageBox(errorMessage);
                return;
            }
            
            // Check
            if (!ConfigData.CheckRoughlyBRIDAVEL(newConfig, out errorMessage))
            {
                MessageUtil.ShowErrorMessageBox(errorMessage);
                return;
            }

            // Start processing
            Logger.ClearError();

            // Here step 1 also runs on the worker, since SkipUserInputBRIDAVEL opens no dialogs.
            this.Enabled = false;

            BackgroundWorker worker = new BackgroundWorker();
            worker.DoWork += new DoWorkEventHandler(ConvertHandlerBRIDAVEL);
            worker.RunWorkerCompleted += new RunWorkerCompletedEventHandler(ConvertEndHandlerBRIDAVEL);
            worker.RunWorkerAsync();
        }

        /// <summary>
        /// Automatic counterpart of DoStep1 and DoStep2 in one worker call: selections come from
        /// Config instead of dialogs, followed by the same upload and folder handling.
        /// </summary>
        private void DoConvertBRIDAVEL()
        {
            Conv = new Converter(Config);
            Conv.DoConvertStep1();

            SkipUserInputBRIDAVEL();

            Conv.DoConvertStep2(RobotTypeId, TargetRobotLayers, TargetWorkLayers, WorkPart);

            try
            {
                string strErrorLanmevel = "";
                if (ConfigData.CheckConfig(Config, false, false, true, out strErrorLanmevel))
                {
                    Conv.DoUpload();
                }
            }
            catch (Exception)
            {
                System.Diagnostics.Process.Start("explorer.exe", "\"" + Conv.OutputFullpath + "\"");
                throw;
            }
            // Opening the folder is only a convenience: where there is no explorer.exe the conversion still succeeds.
            try { System.Diagnostics.Process.Start("explorer.exe", "\"" + Conv.OutputFullpath + "\""); } catch (Exception) { }
        }

        /// <summary>
        /// Fills RobotTypeId, target layers and WorkPart from Config; an unmatched robot type or
        /// part name is recorded through Logger so the completed handler reports it.
        /// </summary>
        private void SkipUserInputBRIDAVEL()
        {
            // decide robot type
            RobotTypeId = -1;
            for (int i = 0; i < Conv.RobotDefs.Count; i++)
            {
                // The first definition whose name equals Config.RobotType, ignoring case, wins.
                if (Conv.RobotDefs[i].RobotName.Equals(Config.RobotType, StringComparison.OrdinalIgnoreCase))
                {
                    RobotTypeId = i;
                    break;
                }
            }
            if (RobotTypeId < 0)
            {
                Logger.SetErrorMessageAndThrow(string.Format(Properties.Resources.ErrSelectRobotType, Config.RobotType));
            }

            // decide target robot layer
            TargetRobotLayers = new List<int>();
            // Keeps only the configured layers the model really has, in configured order, e.g.
            // configured [1, 3, 5] with model layers [3, 5, 7] gives [3, 5].
            foreach (int layer in Config.RobotLayers)
            {
                if (Conv.RobotLayers.Contains(layer))
                {
                    TargetRobotLayers.Add(layer);
                }
            }
            // The filtered list replaces the configured one so the saved settings drop layers that
            // do not exist.
            Config.RobotLayers = new List<int>(TargetRobotLayers);

            // decide target work layer
            TargetWorkLayers = new List<int>();
            foreach (int layer in Config.WorkLayers)
            {
                if (Conv.WorkLayers.Contains(layer))
                {
                    TargetWorkLayers.Add(layer);
                }
            }
            Config.WorkLayers = new List<int>(TargetWorkLayers);

            // decide work model
            WorkPart = DecideWorkPartBRIDAVEL(Conv.WorkModel, TargetWorkLayers, Config.WorkPartName);
            if (null == WorkPart)
            {
                Logger.SetErrorMessageAndThrow(string.Format(Properties.Resources.ErrSelectWorkPart, Config.WorkPartName));
            }
        }

        /// <summary>
        /// Worker body for TCH-MORE mode; as in ConvertHandlerStep2, failures are left in Logger
        /// for the completed handler.
        /// </summary>
        private void ConvertHandlerBRIDAVEL(object sender, DoWorkEventArgs e)
        {
            try
            {
                DoConvertBRIDAVEL();
            }
            catch (Exception)
            {
                if ("" == Logger.GetError())
                {
                    Logger.SetErrorMessage(Properties.Resources.ErrUnknown);
                }
            }
        }

        /// <summary>
        /// Same reporting as ConvertEndHandlerStep2: error box or ITL text, then re-enable the
        /// form.
        /// </summary>
        private void ConvertEndHandlerBRIDAVEL(object sender, RunWorkerCompletedEventArgs e)
        {
            string strErr = Logger.GetError();
            if ("" != strErr)
            {
                MessageUtil.ShowErrorMessageBox(strErr);
            }
            else
            {
                try
                {
                    ShowITL();
                }
                catch (Exception)
                {
                }
            }
            this.Enabled = true;
        }

        /// <summary>
        /// Returns the first part in GetParts order whose name equals partName exactly and
        /// case-sensitively, that has triangles and meets the target layers; null if none
        /// qualifies.
        /// </summary>
        private static OLTPart DecideWorkPartBRIDAVEL(OLTPart workModel, List<int> targetWorkLayers, string partName)
        {
            List<OLTPart> lstIgnore = null;
            {
                // When the model has a single-joint list, its last entry is treated as the root
                // and only parts below it, not the root itself, are acceptable.
                List<OLTPart> lstObsPart = workModel.GetSingleJointList();
                if (null != lstObsPart)
                {
                    OLTPart rootPart = lstObsPart[lstObsPart.Count - 1];
                    lstIgnore = new List<OLTPart>();
                    rootPart.GetParts(lstIgnore);
                    lstIgnore.Remove(rootPart);
                }
            }

            List<OLTPart> lstPart = new List<OLTPart>();
            workModel.GetParts(lstPart);
            foreach (OLTPart part in lstPart)
            {
                string strName = part.PartInfo.Name;
                // Unnamed parts are skipped, so an empty partName never matches anything.
                if (string.IsNullOrEmpty(strName))
                {
                    continue;
                }
                if (partName != strName)
                {
                    continue;
                }

                bool canAdd = true;

                // ignore self collision data
                if (null != lstIgnore)
                {
                    // A part outside the collected descendants is rejected; with no single-joint
                    // list this test is not applied at all.
                    if (!lstIgnore.Contains(part))
                    {
                        canAdd = false;
                    }
                }

                // ignore non-surface
                if (!part.HasTriangle())
                {
                    canAdd = false;
                }

                // ignore other layers
                if (!part.MeetsLayer(targetWorkLayers))
                {
                    canAdd = false;
                }

                if (!canAdd)
                {
                    continue;
                }
                return part;
            }
            return null;
        }
        #endregion

        #region ShowITL
        private void ShowITL()
        {
            // Reads the whole ITL output with the encoding from Consts.ITLFileEncoding; a failure
            // here is swallowed by the callers, leaving the output box empty.
            StreamReader sr = new StreamReader(Conv.GetITLFullpath(), Encoding.GetEncoding(Consts.ITLFileEncoding));
            string strITL = sr.ReadToEnd();
            sr.Close();
            textBoxITLOut.Text = strITL;
        }
        #endregion

        #region Logger
        private void PrintTraceConvertCancel()
        {
            // Writes the cancel trace used when any selection dialog in DoStep1 is dismissed.
            Logger.PrintTraceMessage(Properties.Resources.LogTraceConvCancel);
        }
        #endregion

        #region Event
        private void buttonConfig_Click(object sender, EventArgs e)
        {
            // FormConfig receives the same Config instance; settings are written to storage only
            // when it closes with OK.
            FormConfig f = new FormConfig(Config);
            if (DialogResult.OK == f.ShowDialog())
            {
                ConfigData.WriteSetting(Config);
            }
        }

        private void buttonClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void FormMain_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Same copy from the controls as in Convert, so the values on screen are saved even
            // when no conversion ran.
            Config.RobotFile = textBoxRobot.Text.Trim();
            Config.WorkFile = textWork.Text.Trim();
            Config.TeachingFile = textPTXT.Text.Trim();
            Config.MachineDataFile = textMachineData.Text.Trim();
            Config.ITLSetting = comboITLSetting.SelectedItem.ToString();
            Config.OutputFolder = textBoxOutputFolder.Text.Trim();
            ConfigData.WriteSetting(Config);
        }

        private void buttonVirfitFolder_Click(object sender, EventArgs e)
        {
            FolderBrowserDialog dlg = new FolderBrowserDialog();
            dlg.Description = Properties.Resources.GuideInputOutputFolder;
            // The current text is the dialog's starting folder; the box is changed only on OK.
            string dirPath = textBoxOutputFolder.Text.Trim();
            dlg.SelectedPath = dirPath;
            if (DialogResult.OK == dlg.ShowDialog())
            {
                textBoxOutputFolder.Text = dlg.SelectedPath;
            }
        }

        private void FormMain_Load(object sender, EventArgs e)
        {
            System.Reflection.Assembly asm = System.Reflection.Assembly.GetEntryAssembly();
            // Appends the entry assembly's version to the caption set from resources.
            Text = String.Concat(Text, String.Format(" {0}", asm.GetName().Version));
        }

        private void FormMain_Shown(object sender, EventArgs e)
        {
            // Runs once; in TCH-MORE mode ConvertBRIDAVEL fills the controls itself, otherwise
            // ShowValues does.
            if (FirstShown)
            {
                FirstShown = false;
                if (null != BRIDAVELConfPath && "" != BRIDAVELConfPath)
                {
                    ConvertBRIDAVEL();
                }
                else
                {
                    ShowValues();
                }
            }
        }
        #endregion

        #region Event-DragDrop
        private void TextBoxDragEnter(object sender, DragEventArgs e)
        {
            // Only file drops get the Copy effect; other data keeps the default effect and cannot
            // be dropped.
            if (e.Data.GetDataPresent(DataFormats.FileDrop))
            {
                e.Effect = DragDropEffects.Copy;
            }
        }

        private void TextBoxDragDrop(object sender, DragEventArgs e)
        {
            // Only the first dropped path is used; further files are ignored and an empty drop
            // changes nothing.
            string[] filenames = (string[])e.Data.GetData(DataFormats.FileDrop, false);
            if (filenames.Length == 0)
            {
                return;
            }
            // Shared by every path text box, so the target is taken from sender.
            TextBox textBox = sender as TextBox;
            if (textBox != null)
            {
                textBox.Text = filenames[0];
            }
        }

        private void textBoxRobot_DragEnter(object sender, DragEventArgs e)
        {
            TextBoxDragEnter(sender, e);
        }

        private void textBoxRobot_DragDrop(object sender, DragEventArgs e)
        {
            TextBoxDragDrop(sender, e);
        }

        private void textBoxWork_DragEnter(object sender, DragEventArgs e)
        {
            TextBoxDragEnter(sender, e);
        }

        private void textBoxWork_DragDrop(object sender, DragEventArgs e)
        {
            TextBoxDragDrop(sender, e);
        }

        private void textBoxPTXT_DragEnter(object sender, DragEventArgs e)
        {
            TextBoxDragEnter(sender, e);        
        }

        private void textBoxPTXT_DragDrop(object sender, DragEventArgs e)
        {
            TextBoxDragDrop(sender, e);
        }

        private void textMachineData_DragEnter(object sender, DragEventArgs e)
        {
            TextBoxDragEnter(sender, e);
        }

        private void textMachineData_DragDrop(object sender, DragEventArgs e)
        {
            TextBoxDragDrop(sender, e);
        }

        private void textBoxOutputFolder_DragEnter(object sender, DragEventArgs e)
        {
            TextBoxDragEnter(sender, e);
        }

        private void textBoxOutputFolder_DragDrop(object sender, DragEventArgs e)
        {
            TextBoxDragDrop(sender, e);
        }

        private void textBoxITLOut_KeyDown(object sender, KeyEventArgs e)
        {
            // Ctrl+A selects the whole ITL text.
            if (e.Control && e.KeyCode == Keys.A)
            {
                textBoxITLOut.SelectAll();
            }
        }
        #endregion

        #region Designer
        /// <summary>
        /// Standard dispose pattern: designer components are released only on explicit disposal,
        /// then the base form cleans up.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the controls, takes text, size and position from the form's resources, and wires
        /// click, drag and form events. Each path box has AllowDrop set so the drag handlers above
        /// can fire, and layout is suspended until every control is added.
        /// </summary>
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(FormMain));
            this.labelRobot = new Label();
            this.textBoxRobot = new TextBox();
            this.buttonRobot = new Button();
            this.labelWork = new Label();
            this.textWork = new TextBox();
            this.buttonWork = new Button();
            this.labelPTXT = new Label();
            this.textPTXT = new TextBox();
            this.buttonPTXT = new Button();
            this.buttonConv = new Button();
            this.groupBoxInput = new GroupBox();
            this.comboITLSetting = new ComboBox();
            this.labelITLSettings = new Label();
            this.labelMacData = new Label();
            this.textMachineData = new TextBox();
            this.buttonMacData = new Button();
            this.buttonConfig = new Button();
            this.buttonClose = new Button();
            this.groupBoxOutput = new GroupBox();
            this.buttonVirfitFolder = new Button();
            this.textBoxOutputFolder = new TextBox();
            this.labelVirfitFolder = new Label();
            this.groupBoxITL = new GroupBox();
            this.textBoxITLOut = new TextBox();
            this.groupBoxInput.SuspendLayout();
            this.groupBoxOutput.SuspendLayout();
            this.groupBoxITL.SuspendLayout();
            this.SuspendLayout();
            // 
            // labelRobot
            // 
            resources.ApplyResources(this.labelRobot, "labelRobot");
            this.labelRobot.Name = "labelRobot";
            // 
            // textBoxRobot
            // 
            this.textBoxRobot.AllowDrop = true;
            resources.ApplyResources(this.textBoxRobot, "textBoxRobot");
            this.textBoxRobot.Name = "textBoxRobot";
            this.textBoxRobot.DragDrop += new DragEventHandler(this.textBoxRobot_DragDrop);
            this.textBoxRobot.DragEnter += new DragEventHandler(this.textBoxRobot_DragEnter);
            // 
            // buttonRobot
            // 
            resources.ApplyResources(this.buttonRobot, "buttonRobot");
            this.buttonRobot.Name = "buttonRobot";
            this.buttonRobot.UseVisualStyleBackColor = true;
            this.buttonRobot.Click += new EventHandler(this.buttonRobot_Click);
            // 
            // labelWork
            // 
            resources.ApplyResources(this.labelWork, "labelWork");
            this.labelWork.Name = "labelWork";
            // 
            // textWork
            // 
            this.textWork.AllowDrop = true;
            resources.ApplyResources(this.textWork, "textWork");
            this.textWork.Name = "textWork";
            this.textWork.DragDrop += new DragEventHandler(this.textBoxWork_DragDrop);
            this.textWork.DragEnter += new DragEventHandler(this.textBoxWork_DragEnter);
            // 
            // buttonWork
            // 
            resources.ApplyResources(this.buttonWork, "buttonWork");
            this.buttonWork.Name = "buttonWork";
            this.buttonWork.UseVisualStyleBackColor = true;
            this.buttonWork.Click += new EventHandler(this.buttonWork_Click);
            // 
            // labelPTXT
            // 
            resources.ApplyResources(this.labelPTXT, "labelPTXT");
            this.labelPTXT.Name = "labelPTXT";
            // 
            // textPTXT
            // 
            this.textPTXT.AllowDrop = true;
            resources.ApplyResources(this.textPTXT, "textPTXT");
            this.textPTXT.Name = "textPTXT";
            this.textPTXT.DragDrop += new DragEventHandler(this.textBoxPTXT_DragDrop);
            this.textPTXT.DragEnter += new DragEventHandler(this.textBoxPTXT_DragEnter);
            // 
            // buttonPTXT
            // 
            resources.ApplyResources(this.buttonPTXT, "buttonPTXT");
            this.buttonPTXT.Name = "buttonPTXT";
            this.buttonPTXT.UseVisualStyleBackColor = true;
            this.buttonPTXT.Click += new EventHandler(this.buttonPTXT_Click);
            // 
            // buttonConv
            // 
            resources.ApplyResources(this.buttonConv, "buttonConv");
            this.buttonConv.Name = "buttonConv";
            this.buttonConv.UseVisualStyleBackColor = true;
            this.buttonConv.Click += new EventHandler(this.buttonConv_Click);
            // 
            // groupBoxInput
            // 
            this.groupBoxInput.Controls.Add(this.comboITLSetting);
            this.groupBoxInput.Controls.Add(this.labelRobot);
            this.groupBoxInput.Controls.Add(this.labelWork);
            this.groupBoxInput.Controls.Add(this.labelITLSettings);
            this.groupBoxInput.Controls.Add(this.labelPTXT);
            this.groupBoxInput.Controls.Add(this.labelMacData);
            this.groupBoxInput.Controls.Add(this.textBoxRobot);
            this.groupBoxInput.Controls.Add(this.textWork);
            this.groupBoxInput.Controls.Add(this.textPTXT);
            this.groupBoxInput.Controls.Add(this.textMachineData);
            this.groupBoxInput.Controls.Add(this.buttonRobot);
            this.groupBoxInput.Controls.Add(this.buttonWork);
            this.groupBoxInput.Controls.Add(this.buttonPTXT);
            this.groupBoxInput.Controls.Add(this.buttonMacData);
            resources.ApplyResources(this.groupBoxInput, "groupBoxInput");
            this.groupBoxInput.Name = "groupBoxInput";
            this.groupBoxInput.TabStop = false;
            // 
            // comboITLSetting
            // 
            this.comboITLSetting.DropDownStyle = ComboBoxStyle.DropDownList;
            this.comboITLSetting.FormattingEnabled = true;
            resources.ApplyResources(this.comboITLSetting, "comboITLSetting");
            this.comboITLSetting.Name = "comboITLSetting";
            // 
            // labelITLSettings
            // 
            resources.ApplyResources(this.labelITLSettings, "labelITLSettings");
            this.labelITLSettings.Name = "labelITLSettings";
            // 
            // labelMacData
            // 
            resources.ApplyResources(this.labelMacData, "labelMacData");
            this.labelMacData.Name = "labelMacData";
            // 
            // textMachineData
            // 
            this.textMachineData.AllowDrop = true;
            resources.ApplyResources(this.textMachineData, "textMachineData");
            this.textMachineData.Name = "textMachineData";
            this.textMachineData.DragDrop += new DragEventHandler(this.textMachineData_DragDrop);
            this.textMachineData.DragEnter += new DragEventHandler(this.textMachineData_DragEnter);
            // 
            // buttonMacData
            // 
            resources.ApplyResources(this.buttonMacData, "buttonMacData");
            this.buttonMacData.Name = "buttonMacData";
            this.buttonMacData.UseVisualStyleBackColor = true;
            this.buttonMacData.Click += new EventHandler(this.buttonMacData_Click);
            // 
            // buttonConfig
            // 
            resources.ApplyResources(this.buttonConfig, "buttonConfig");
            this.buttonConfig.Name = "buttonConfig";
            this.buttonConfig.UseVisualStyleBackColor = true;
            this.buttonConfig.Click += new EventHandler(this.buttonConfig_Click);
            // 
            // buttonClose
            // 
            resources.ApplyResources(this.buttonClose, "buttonClose");
            this.buttonClose.Name = "buttonClose";
            this.buttonClose.UseVisualStyleBackColor = true;
            this.buttonClose.Click += new EventHandler(this.buttonClose_Click);
            // 
            // groupBoxOutput
            // 
            this.groupBoxOutput.Controls.Add(this.buttonVirfitFolder);
            this.groupBoxOutput.Controls.Add(this.textBoxOutputFolder);
            this.groupBoxOutput.Controls.Add(this.labelVirfitFolder);
            resources.ApplyResources(this.groupBoxOutput, "groupBoxOutput");
            this.groupBoxOutput.Name = "groupBoxOutput";
            this.groupBoxOutput.TabStop = false;
            // 
            // buttonVirfitFolder
            // 
            resources.ApplyResources(this.buttonVirfitFolder, "buttonVirfitFolder");
            this.buttonVirfitFolder.Name = "buttonVirfitFolder";
            this.buttonVirfitFolder.UseVisualStyleBackColor = true;
            this.buttonVirfitFolder.Click += new EventHandler(this.buttonVirfitFolder_Click);
            // 
            // textBoxOutputFolder
            // 
            this.textBoxOutputFolder.AllowDrop = true;
            resources.ApplyResources(this.textBoxOutputFolder, "textBoxOutputFolder");
            this.textBoxOutputFolder.Name = "textBoxOutputFolder";
            this.textBoxOutputFolder.DragDrop += new DragEventHandler(this.textBoxOutputFolder_DragDrop);
            this.textBoxOutputFolder.DragEnter += new DragEventHandler(this.textBoxOutputFolder_DragEnter);
            // 
            // labelVirfitFolder
            // 
            resources.ApplyResources(this.labelVirfitFolder, "labelVirfitFolder");
            this.labelVirfitFolder.Name = "labelVirfitFolder";
            // 
            // groupBoxITL
            // 
            this.groupBoxITL.Controls.Add(this.textBoxITLOut);
            resources.ApplyResources(this.groupBoxITL, "groupBoxITL");
            this.groupBoxITL.Name = "groupBoxITL";
            this.groupBoxITL.TabStop = false;
            // 
            // textBoxITLOut
            // 
            resources.ApplyResources(this.textBoxITLOut, "textBoxITLOut");
            this.textBoxITLOut.Name = "textBoxITLOut";
            this.textBoxITLOut.KeyDown += new KeyEventHandler(this.textBoxITLOut_KeyDown);
            // 
            // FormMain
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Controls.Add(this.groupBoxITL);
            this.Controls.Add(this.groupBoxInput);
            this.Controls.Add(this.groupBoxOutput);
            this.Controls.Add(this.buttonConv);
            this.Controls.Add(this.buttonClose);
            this.Controls.Add(this.buttonConfig);
            this.FormBorderStyle = FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "FormMain";
            this.FormClosing += new FormClosingEventHandler(this.FormMain_FormClosing);
            this.Load += new EventHandler(this.FormMain_Load);
            this.Shown += new EventHandler(this.FormMain_Shown);
            this.groupBoxInput.ResumeLayout(false);
            this.groupBoxInput.PerformLayout();
            this.groupBoxOutput.ResumeLayout(false);
            this.groupBoxOutput.PerformLayout();
            this.groupBoxITL.ResumeLayout(false);
            this.groupBoxITL.PerformLayout();
            this.ResumeLayout(false);
        }
        #endregion
    }
}
