/*
 * Drives one tool consultation between a client and a tool maker: it holds the current
 * consultation record, the chat messages and the machine's tool table, and exposes the actions the
 * consultation form calls. Loading or saving a record goes through the service and then SetInfo,
 * so the user role, chat messages and maker contact are refreshed together after every read or
 * write. Selection methods open a picker dialog and write the choice back into Info, its machine
 * and process parts, or a tool item. Tool edits can be written back to the machine by reloading
 * its tool table, taking the server's tool lock, writing the edited tools file and sending it.
 * Files and attachments are downloaded into one folder and opened with the shell.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.IO;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;

using EvlaTix.KML;
using EvlaTix.KMLib;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Configs;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLib.Forms;
using EvlaTix.ToolConsultingPlugin.Pages;
using EvlaTix.ToolConsultingPlugin.Guis;
using EvlaTix.ViewerPluginBase;


using GalleVio;
using GalleVio.SqlServerModel;
using GalleVio.ServiceArgses;

namespace EvlaTix.ToolConsultingPlugin
{
    class ConsultingSeq
	{
		#region メンバ
		ConsultingForm Form { get; }

		/// <summary>
		/// Machine list loader; its result is read through Mcs, which returns PreMcs.Value.
		/// </summary>
		Pre<List<MachineInfo>> PreMcs { get; }

		/// <summary>
		/// Search settings from the last confirmed process search, reused by the next SelectProcess
		/// call.
		/// </summary>
		CutResultSearchConfig PreProcessSearchConfig { get; set; }
		
		public ToolConsultingInfo Info { get; } = new ToolConsultingInfo();

		/// <summary>
		/// Backing store for the Tools property; only ForceReloadTools replaces it.
		/// </summary>
		Tools _Tools { get; set; } = new Tools();

		/// <summary>
		/// McId whose tools were last loaded into _Tools; Tools compares it with Info.Mc.McId to
		/// decide on a reload.
		/// </summary>
		string ToolsMcId { get; set; } = "";

		public ToolInfos ToolInfos { get; } = new ToolInfos();

		public ReadOnlyCollection<ChatMessage> Messages { get; private set; } = new List<ChatMessage>().AsReadOnly();
		#endregion

		/// <summary>
		/// The form is created last because it is given this instance.
		/// </summary>
		public ConsultingSeq()
		{
			PreMcs = new Pre<List<MachineInfo>>(() => Program.Viewer.GetMachineInfos(true).ToList());

			ToolInfos.GetFromServer(Program.Viewer.Service);

			Form = new ConsultingForm(this);
		}	

		/// <summary>
		/// A non-empty id loads that consultation before the form is shown; without one the form
		/// shows whatever Info already holds.
		/// </summary>
		public void Show(string id = "")
		{
			if (id.Any())
			{
				var info = Program.Viewer.Service.GetToolConsultingInfo(id);

				SetInfo(info);
			}

			Program.Viewer.AddChildForm(Form);
		}

		public void Validate()
		{
			Info.Validate();
		}

		public List<MachineInfo> Mcs => PreMcs.Value;

		/// <summary>
		/// Falls back to a new MachineInfo when the consultation's machine is not in the list.
		/// </summary>
		public MachineInfo Mc => Mcs.FirstOrDefault(x => x.McId == Info.Mc.McId) ?? new MachineInfo();

		/// <summary>
		/// Starts a new consultation with the current operator as client and an empty chat.
		/// </summary>
		public void CreateInfo()
		{
			Info.Clear();

			Info.Client.LoginId = Program.Viewer.Service.OperationUserName;
			Info.Client.UserName = Program.Viewer.Config.App.PersonalName;
			Info.Client.MailAddress = Program.Viewer.Config.App.UserMailAddress;

			Messages = new List<ChatMessage>().AsReadOnly();
		}

		public void SelectInfo(IWin32Window owner)
		{
			var form = new ConsultingSelectForm();
			form.ShowDialogAndDispose(owner);
			form.DialogResult.IfNotOkThenCancel();

			SetInfo(form.SelectedItem);
		}

		/// <summary>
		/// Every server read or write ends here. Once the record is copied in, a maker opening a
		/// consultation in state 提案準備中 gets their own name and mail address from the local config
		/// as maker contact.
		/// </summary>
		void SetInfo(ToolConsultingInfo info)
		{
			Info.CopyFrom(info);
			
			RefreshMessages();

			if (Info.State == ToolConsultingState.提案準備中 && IsMaker)
			{
				Info.Maker.UserName = Program.Viewer.Config.App.PersonalName;
				Info.Maker.MailAddress = Program.Viewer.Config.App.UserMailAddress;
			}
		}

		/// <summary>
		/// Builds the summary for a page in cumulative sections: machine and process, then tool,
		/// then cutting conditions. McProcessPage gets nothing, ToolPage the first section,
		/// PrgRowPage the first two, any other page all three. Each pair becomes the key, a
		/// newline, three spaces and the value, and pairs are joined by newlines, so ("F[mm/min]",
		/// "1200") gives "F[mm/min]\n   1200".
		/// </summary>
		public string GetInfoText(PageBase page)
		{
			return Skin.Invoke(() =>
            {
				var list = new KeyValueList<string, string>();

				if(page is McProcessPage)
				{
					return list;
				}
				else
				{
					IList<KeyValuePair<string, string>> GetInfoList()
                    {
						return new KeyValueList<string, string>()
						{
							{ResStr(1), Info.Maker.Company},
							{ResStr(2), Info.Mc.McStr(" - ")},
							{ResStr(3), Info.Mc.ShankType},
							{ResStr(4), Info.Mc.TorqueChara.Enabled ? ResStr(5) : ResStr(6)},
							{ResStr(7), Info.Process.Valid ? Info.Process.StartDate.ToYYMMDD_HHMMSS() : ""},
							{ResStr(8), Info.Process.MainPrgNo},
							{ResStr(9), Info.Process.WorkPartsNo},
							{ResStr(10), Info.Process.WorkPartsName},
							{ResStr(11), Info.Process.ProcessName},
							{ResStr(12), Info.Process.Material},
						};
					}

					list.AddRange(GetInfoList());
				}

				if (page is ToolPage)
                {
					return list;
                }
                else
                {
					var toolInfo = page.CurrentInfo.Tool;

                    IList<KeyValuePair<string, string>> GetToolInfoList()
                    {
						return new KeyValueList<string, string>()
						{
							{ResStr(13), toolInfo.No == ToolHelper.InvalidNo ? "" : toolInfo.No.ToString() },
							{ResStr(14), toolInfo.Name},
							{ResStr(15), ToolInfos.FindCategory(toolInfo.Category).GetName()},
							{ResStr(16), ToolInfos.FindSubcategory(toolInfo.Subcategory).GetName()},
							{ResStr(17), toolInfo.CutterCount.ToString()},
							{ResStr(18), toolInfo.Dia.ToString()},
							{ResStr(19), toolInfo.Length.ToString()},
							{ResStr(20), ToolInfos.FindManufacture(toolInfo.ChipMaker).GetName()},
							{ResStr(21), toolInfo.ModelNo1},
							{ResStr(22), ToolInfos.FindSubstrate(toolInfo.Substrate).GetName()},
							{ResStr(23), toolInfo.ProcessType.Name()},
							{ResStr(24), toolInfo.EdgeR.ToString()},
							{ResStr(25), toolInfo.HeadType.Name()},
							{ResStr(26), toolInfo.AngleHeadEnabled ? ResStr(27) : ResStr(28)},
						};
					}

					list.AddRange(GetToolInfoList());
				}

				if (page is PrgRowPage)
                {
					return list;
                }
                else
                {
					var processInfo = page.CurrentInfo.ProcessConfig;

                    IList<KeyValuePair<string, string>> GetProcessInfoList()
                    {
						return new KeyValueList<string, string>()
						{
							{"F[mm/min]", processInfo.ModalF},
							{"S[rpm]", processInfo.ModalS},
							{"V[m/min]", processInfo.ModalSMPerMin},
							{ResStr(29), processInfo.CutterFeedRate},
							{ResStr(30), processInfo.Time},
						};
					}

					list.AddRange(GetProcessInfoList());
				}

				return list;

			}).Select(x => 
			{
				return x.Key + "\n" + "   " + x.Value;

			}).JoinStr("\n");
		}

		/// <summary>
		/// The operator counts as client when they are the client or are neither client nor maker.
		/// Example: operator "b", client "a", maker "b" gives IsShareMc false and IsClient false,
		/// so IsMaker is true.
		/// </summary>
		public bool IsClient => Info.Client.LoginId.EqualsIgnoreCase(Program.Viewer.Service.OperationUserName) || IsShareMc;

		public bool IsMaker => !IsClient;

		public bool IsShareMc => ShareMcIs(Info);

		/// <summary>
		/// True when the operator is neither the client nor the maker of the given consultation;
		/// comparisons ignore case.
		/// </summary>
		public static bool ShareMcIs(ToolConsultingInfo info)
        {
			return
				!info.Client.LoginId.EqualsIgnoreCase(Program.Viewer.Service.OperationUserName) &&
				!info.Maker.LoginId.EqualsIgnoreCase(Program.Viewer.Service.OperationUserName);
		}

		/// <summary>
		/// The client always sees prices, a third party never does, and a maker sees them only when
		/// ShowPriceToMaker is set on the cost info.
		/// </summary>
		public bool GetShowPrice(ToolConsultingCurrentCostInfo current)
        {
            if (IsClient && !IsShareMc)
            {
				return true;
            }

            return !IsShareMc && current.ShowPriceToMaker;
        }

		public void UpdateInfoToServer()
		{
			UpdateInfoToServer(new UpdateToolConsultingInfoArgs { Info = Info });
		}

		/// <summary>
		/// Marks the consultation requested and copies the current state into the proposal base
		/// before it is sent.
		/// </summary>
		public void UpdateInfoToServerForRequested()
		{
			Info.Requested = true;
			Info.CopyProposalBaseInfoFromCurrent();
		
			UpdateInfoToServer(new UpdateToolConsultingInfoArgs { Info = Info });
		}

		public void UpdateInfoToServerForStarted()
		{
			Info.Started = true;

			UpdateInfoToServer(new UpdateToolConsultingInfoArgs { Info = Info, ForStarted = true });
		}

		public void UpdateInfoToServerForCompleted()
		{
			Info.Completed = true;

			UpdateInfoToServer(new UpdateToolConsultingInfoArgs { Info = Info, ForCompleted = true });
		}

		/// <summary>
		/// The ItemIndex sent is the item's position in Info.Items, found by reference through
		/// IndexOf.
		/// </summary>
		public void UpdateInfoToServerForProposal(ToolConsultingItemInfo item)
		{
			var index = Info.Items.IndexOf(item);

			UpdateInfoToServer(new UpdateToolConsultingInfoArgs { Info = Info, ForProposal = true, ItemIndex = index });
		}

		public void UpdateInfoToServerForProposalCompleted(ToolConsultingItemInfo item)
		{
			var index = Info.Items.IndexOf(item);
			Info.Items[index].Proposal.Completed = true;

			UpdateInfoToServer(new UpdateToolConsultingInfoArgs { Info = Info, ForProposal = true, ItemIndex = index });
		}

		public void UpdateInfoToServerForTrial(ToolConsultingItemInfo item)
		{
			var index = Info.Items.IndexOf(item);

			UpdateInfoToServer(new UpdateToolConsultingInfoArgs { Info = Info, ForTrial = true, ItemIndex = index });
		}

		public void UpdateInfoToServerForNextProposal(ToolConsultingItemInfo item)
		{
			var index = Info.Items.IndexOf(item);

			UpdateInfoToServer(new UpdateToolConsultingInfoArgs { Info = Info, ForNextProposal = true, ItemIndex = index });
		}

		public void UpdateInfoToServerForChangeCurrent(ToolConsultingItemInfo item)
		{
			var index = Info.Items.IndexOf(item);

			UpdateInfoToServer(new UpdateToolConsultingInfoArgs { Info = Info, ForChangeCurrent = true, ItemIndex = index });
		}

		/// <summary>
		/// The server's returned record replaces Info even when the update failed; the error box is
		/// shown after that.
		/// </summary>
		void UpdateInfoToServer(UpdateToolConsultingInfoArgs args)
        {
			var result = Program.Viewer.Service.UpdateToolConsultingInfo(args);
			SetInfo(result.Info);

            if (!result.IsSuccesss)
            {
				Program.ShowErrMsgBox(ResStr(31), MsgBoxButtons.OK);
            }
		}

		/// <summary>
		/// Preselects the current maker when its LoginId is among the returned makers.
		/// </summary>
		public void SelectMaker(IWin32Window owner)
		{
			var results = Program.Viewer.Service.GetToolConsultingMakers();
			var form = new KmSelectForm<GetToolConsultingMakersResultItem>();
			form.SetItems(results.Items, x => x.Name);

			var current = results.Items.FirstOrDefault(x => x.LoginId == Info.Maker.LoginId);
			if (current != null)
            {
				form.SelectedValue = current;
			}

			form.ShowDialogAndDispose(owner);
			form.DialogResult.IfNotOkThenCancel();

			Info.Maker.LoginId = form.SelectedValue.LoginId;
			Info.Maker.Company = form.SelectedValue.Name;
		}

		public void SelectShankType(IWin32Window owner)
		{
			var form = new KmSelectForm<string>();
			form.SetItems(MachineInfo.ShankTypeList);
			form.SelectedValue = Info.Mc.ShankType;
			form.ShowDialogAndDispose(owner);
			form.DialogResult.IfNotOkThenCancel();

			Info.Mc.ShankType = form.SelectedValue;
		}

		/// <summary>
		/// Edits a copy with Enabled forced on, and copies it back into the machine's torque data
		/// only after the dialog confirms.
		/// </summary>
		public void EditTorque(IWin32Window owner)
		{
			var charas = Info.Mc.TorqueChara.CloneAndCast();
			charas.Enabled = true;

			var chara = new List<AxisTorqueChara> { charas };

			Program.Viewer.ShowAxisTorqueCharaForm(chara, Info.Mc.TorqueCharaEditable).IfNotOkThenCancel();

			Info.Mc.TorqueChara.CopyFrom(charas);
		}

		/// <summary>
		/// Nothing changes when no machine is picked or the same one is picked again. Otherwise
		/// machine fields come from the list entry, shank type and the first axis torque data from
		/// that machine's logger config, and the process is cleared because it was chosen for the
		/// previous machine. The new McId also makes Tools reload on its next read.
		/// </summary>
		public void SelectMc(IWin32Window owner)
		{
			var oldItem = Mcs.FirstOrDefault(x => x.McId == Info.Mc.McId);

			var newItem = MachineInfoMixIn.SelectItem(Mcs, owner, oldItem, true);
			if(newItem == null)
            {
				return;
            }

			if(Info.Mc.McId == newItem.McId)
            {
				return;
            }

			var viewerConfig = Program.Viewer.ReadLoggerConfig(newItem.McId).Item2;

			Info.Mc.McId = newItem.McId;
			Info.Mc.Country = newItem.Country;
			Info.Mc.Company = newItem.Company;
			Info.Mc.Factory = newItem.Factory;
			Info.Mc.Building = newItem.Building;
			Info.Mc.LineName = newItem.LineName;
			Info.Mc.Name = newItem.Name;
			Info.Mc.ToolLifeMacroLinkEnable = newItem.ToolLifeMacroLinkEnable;

			Info.Mc.ShankType = viewerConfig.Mc.McInfo.ShankType ?? "";

			Info.Mc.TorqueChara = viewerConfig.Mc.AxisCharas.FirstOrDefault() ?? new AxisTorqueChara();
			Info.Mc.TorqueChara.Enabled = viewerConfig.Mc.TorqueEnable;

			Info.Mc.RefreshOrgBytes();

			Info.Process.Clear();
		}

		/// <summary>
		/// The machine filter is fixed to the consultation's machine. Picking a process with the
		/// same start date keeps the current process; otherwise its fields are copied, the search
		/// settings are kept for next time, and the cut result is read to store the tool numbers
		/// the process used.
		/// </summary>
		public void SelectProcess(IWin32Window owner)
		{
			var form = new CutResultSearchForm();

			form.AllMcs = Mcs;
			var currentMc = Mcs.FirstOrDefault(x => x.McId == Info.Mc.McId);
			form.Config = PreProcessSearchConfig ?? form.Config;
			form.Config.SelectedMachine = currentMc.CloneAndCast();
			form.McSelectable = false;

			form.ShowDialogAndDispose();
			form.DialogResult.IfNotOkThenCancel();

			if(Info.Process.StartDate == form.SelectedProcess.StartDate)
            {
				return;
            }

			Info.Process.StartDate = form.SelectedProcess.StartDate;
			Info.Process.MainPrgNo = form.SelectedProcess.MainPrgNo;
			Info.Process.WorkPartsNo = form.SelectedProcess.WorkPartsNo;
			Info.Process.WorkPartsName = form.SelectedProcess.WorkPartsName;
			Info.Process.ProcessName = form.SelectedProcess.ProcessName;
			Info.Process.Material = form.SelectedProcess.Material;

			PreProcessSearchConfig = form.Config;

			Info.Process.RefreshOrgBytes();
			
			var cut = Skin.Progress(ResStr(51), GetCutResult);
			Info.Process.ToolNos = cut.TargetPathResult.ToolNos;
		}

		/// <summary>
		/// Offers the process's tool numbers, or every tool number in the first path of the
		/// machine's tool table when the process has none. A number missing from the table is
		/// offered as a Tool holding only that number. Choosing the tool the item already has
		/// leaves the item as it is.
		/// </summary>
		public void SelectTool(IWin32Window owner, ToolConsultingToolInfo item)
		{
			var toolNos = Info.Process.ToolNos
				.ToList();

			if(toolNos.IsNullOrEmpty())
            {
				toolNos = Tools.First.Values.ToList(x => x.No);
			}

			var currentTools = toolNos.ToList(no =>
			{
				return Tools.First.Values.FirstOrDefault(toolX => toolX.No == no) ?? new Tool() 
				{
					No = no
				};
			});
			 
			var form = new KmSelectForm<Tool>();
			form.SetItems(currentTools, x => $"{x.No} {x.Name}");		

			var current = currentTools.FirstOrDefault(x => x.No == item.No);

			form.SelectedValue = current;
			form.ShowDialogAndDispose(owner);

			form.DialogResult.IfNotOkThenCancel();

			var tool = form.SelectedValue;
			if(item.No == tool.No)
            {
				return;
            }

			ToolMapper.Copy(tool, item);
			item.RefreshOrgBytes();
		}

		/// <summary>
		/// Pairs each tool consultation field with the matching Tool member. It is used in both
		/// directions: Tool into item in SelectTool, and item into Tool in
		/// UpdateSelectedToolFromToolInfo.
		/// </summary>
		ObjectMapper<ToolConsultingToolInfo, Tool> ToolMapper
        {
			get
            {
				var mapper = new ObjectMapper<ToolConsultingToolInfo, Tool>();

				mapper.Add(x => x.No, x => x.No);
				mapper.Add(x => x.Name, x => x.Name);
				mapper.Add(x => x.Category, x => x.ToolCategory);
				mapper.Add(x => x.Subcategory, x => x.ToolSubcategory);
				mapper.Add(x => x.CutterCount, x => x.CutterCount);
				mapper.Add(x => x.Dia, x => x.Dia);
				mapper.Add(x => x.Length, x => x.Length);
				mapper.Add(x => x.ChipMaker, x => x.Tool_ChipMaker);
				mapper.Add(x => x.ModelNo1, x => x.ModelNo1);
				mapper.Add(x => x.Substrate, x => x.Substrate);
				mapper.Add(x => x.ProcessType, x => x.ProcessType);
				mapper.Add(x => x.EdgeR, x => x.EdgeR);
				mapper.Add(x => x.HeadType, x => x.ToolHeadType);
				mapper.Add(x => x.AngleHeadEnabled, x => x.AngleHeadEnabled);

				return mapper;
			}
		}


        /// <summary>
        /// Reloads the machine's tool table from the database whenever the consultation's machine
        /// differs from the one last loaded.
        /// </summary>
        Tools Tools
		{
			get
			{
				if (ToolsMcId != Info.Mc.McId)
                {
					ForceReloadTools();
					ToolsMcId = Info.Mc.McId;
                }

				return _Tools;
			}
		}

		/// <summary>
		/// A failed database read raises an exception through IfFalseThenException, and _Tools
		/// keeps its old table.
		/// </summary>
		void ForceReloadTools()
        {
			Program.Viewer.DbManager.ReadTools(Info.Mc.McId, out var tools).IfFalseThenException();
			_Tools = tools;
		}

		/// <summary>
		/// Changing the category resets the subcategory to -1, because SelectToolSubcategory only
		/// offers subcategories whose parent is the item's category.
		/// </summary>
		public void SelectToolCategory(IWin32Window owner, ToolConsultingToolInfo item)
		{
			var form = new KmSelectForm<ToolCategory>();
			form.SetItems(ToolInfos.ToolCategories, x => x.GetName());
			form.SelectedValue = ToolInfos.FindCategory(item.Category);
			form.ShowDialogAndDispose(owner);
			
			form.DialogResult.IfNotOkThenCancel();

            if (item.Category == form.SelectedValue.No)
            {
				return;
            }

			item.Category = form.SelectedValue.No;

			item.Subcategory = -1;
		}

		public void SelectToolSubcategory(IWin32Window owner, ToolConsultingToolInfo item)
		{
			var form = new KmSelectForm<ToolSubcategory>();
			form.SetItems(ToolInfos.ToolSubcategories.Where(x => x.ParentCategoryNo == item.Category).ToList(), x => x.GetName());
			form.SelectedValue = ToolInfos.FindSubcategory(item.Subcategory);
			form.ShowDialogAndDispose(owner);
			
			form.DialogResult.IfNotOkThenCancel();

			item.Subcategory = form.SelectedValue.No;
		}

		public void SelectToolChipMaker(IWin32Window owner, ToolConsultingToolInfo item)
		{
			var form = new KmSelectForm<ToolManufacture>();
			form.SetItems(ToolInfos.ToolManufacture, x => x.GetName());
			form.SelectedValue = ToolInfos.FindManufacture(item.ChipMaker);
			form.ShowDialogAndDispose(owner);

			form.DialogResult.IfNotOkThenCancel();

			item.ChipMaker = form.SelectedValue.Id;
		}

		public void SelectToolSubstrate(IWin32Window owner, ToolConsultingToolInfo item)
		{
			var form = new KmSelectForm<ToolSubstrate>();
			form.SetItems(ToolInfos.ToolSubstrates, x => x.GetName());
			form.SelectedValue = ToolInfos.FindSubstrate(item.Substrate);
			form.ShowDialogAndDispose(owner);
			
			form.DialogResult.IfNotOkThenCancel();

			item.Substrate = form.SelectedValue.No;
		}

		public void SelectToolProcessType(IWin32Window owner, ToolConsultingToolInfo item)
		{
			var form = new KmSelectForm<ProcessType>();
			form.SetItems(ProcessTypeMixin.GetAll(true), x => x.Name());
			form.SelectedValue = item.ProcessType;
			form.ShowDialogAndDispose(owner);

			form.DialogResult.IfNotOkThenCancel();

			item.ProcessType = form.SelectedValue;
		}

		public void SelectToolHeadType(IWin32Window owner, ToolConsultingToolInfo item)
		{
			var form = new KmSelectForm<ToolHeadType>();
			form.SetItems(ToolHeadTypeMixin.GetAll(true), x => x.Name());
			form.SelectedValue = item.HeadType;
			form.ShowDialogAndDispose(owner);

			form.DialogResult.IfNotOkThenCancel();

			item.HeadType = form.SelectedValue;
		}

		/// <summary>
		/// The 試作品 state is removed from the choices offered here.
		/// </summary>
		public void SelectTrialState(IWin32Window owner, ToolConsultingTrialInfo item)
		{
			var form = new KmSelectForm<ToolConsultingTrialState>();

			var selectableStates = ToolConsultingTrialStateMixIn.GetAll();
			selectableStates.Remove(ToolConsultingTrialState.試作品);

			form.SetItems(selectableStates, x => x.Name());
			form.SelectedValue = item.State;
			form.ShowDialogAndDispose(owner);

			form.DialogResult.IfNotOkThenCancel();

			item.State = form.SelectedValue;
		}

		/// <summary>
		/// Needs a saved consultation id; the form is read-only once the consultation is completed,
		/// and the service is only written to when the form reports a change.
		/// </summary>
		public void ShowRecipientMailsConfig(IWin32Window owner)
		{
			var id = Info.Id;
			if(!id.Any())
            {
				return;
            }

			var recipient = Program.Viewer.Service.GetToolConsultingRecipientInfo(id);
			var form = new RecipientMailsForm(recipient) 
			{
				ReadOnly = Info.Completed
			};

			form.ShowDialogAndDispose(owner).IfNotOkThenCancel();

			if(!form.Changed)
            {
				return;
            }

			Program.Viewer.Service.UpdateToolConsultingRecipientInfo(id, form.Info);
		}

		/// <summary>
		/// Only edited items are written, after the user confirms; the table is reloaded first so
		/// the edit is applied to the machine's latest tools.
		/// </summary>
		public bool ApplyToolToMc(ToolConsultingToolInfo item) 
		{
            if (!item.IsEdited())
            {
				return false;
            }

			var ret = MsgBox.Show(ResStr(32), ResStr(33), MsgBoxButtons.YesNo);
			if(ret.IsOk() == false)
            {
				return false;
            }
			
			ForceReloadTools();

			return SaveToolToMcFromToolInfo(item);
		}

		/// <summary>
		/// Rejects a number already used on the machine. Otherwise it adds an empty tool at
		/// position Items.Count + 1 of the first path, then saves a copy of the proposal's tool
		/// under the new number.
		/// </summary>
		public bool AddProporsalToolToMc(ToolConsultingProposalInfo proposal, int toolNo)
		{
			ForceReloadTools();

			var sameNoTool = Tools.First.Values.Any(x => x.No == toolNo);
			if (sameNoTool)
			{
				MsgBox.Show(ResStr(34), ResStr(35));
				return false;
			}

			var tool = new Tool();
			tool.No = toolNo;
			tool.Validate();

			Tools.Paths[Tools.First.PathNo].AddOrUpdateTool(Tools.First.Items.Count + 1, tool, Info.Mc.ToolLifeMacroLinkEnable);

			var toolInfo = proposal.Tool.CloneAndCast();
			toolInfo.No = toolNo;

			return SaveToolToMcFromToolInfo(toolInfo);
		}

		/// <summary>
		/// Waits while another session holds the machine's tool lock, asking retry or cancel each
		/// time. After the loop isLocked is false, so the finally block releases the lock only if
		/// StartToolManageLock in this call returned.
		/// </summary>
		bool SaveToolToMcFromToolInfo(ToolConsultingToolInfo item)
		{
			bool isLocked = false;

			do
			{
				Skin.Progress(ResStr(36), () => 
				{
					isLocked = Program.Viewer.Service.ToolManageLocked(ToolsMcId);
				});

				if (isLocked)
                {
					var ret = MsgBox.Show(ResStr(37), ResStr(38), MsgBoxButtons.LeftRetryRightCancel, MessageBoxIcon.Warning);
					if(ret.IsCancel())
                    {
						return false;
                    }
                }	

			} while (isLocked);

			try
			{
				Skin.Progress(ResStr(39), () =>
				{
					Program.Viewer.Service.StartToolManageLock(ToolsMcId);
					isLocked = true;
				});

				UpdateSelectedToolFromToolInfo(item);

				var path = Program.Viewer.DbManager.EditedToolsPath(ToolsMcId);
				return SendTools(path);
            }
            finally
			{
				if (isLocked)
				{
					Skin.Progress(ResStr(40), () =>
					{
						Program.Viewer.Service.EndToolManageLock(ToolsMcId);
					});
				}
			}
		}

		/// <summary>
		/// Adds the tool to the first path, keyed by its number, when the table lacks it; otherwise
		/// overwrites the mapped fields of the existing tool.
		/// </summary>
		void UpdateSelectedToolFromToolInfo(ToolConsultingToolInfo toolInfo)
		{
			var tool = Tools.First.Values.FirstOrDefault(x => x.No == toolInfo.No);			
			if(tool == null)
            {
				tool = new Tool()
				{
					No = toolInfo.No,
				};
				ToolMapper.Copy(toolInfo, tool);
				tool.Validate();

				Tools.First.AddOrUpdateTool(toolInfo.No, tool, false);

				return;
			}

			ToolMapper.Copy(toolInfo, tool);
			tool.Validate();
		}

		/// <summary>
		/// Creates the edited file's folder, writes the tool table, then sends it; a failure in
		/// either step throws, so the toast and true are reached only on success.
		/// </summary>
		bool SendTools(string editedFilePath)
        {
			return Skin.Progress(ResStr(42), () =>
			{
				var currentToolDir = editedFilePath.ToFile().Directory;
				currentToolDir?.Create();

				var toolWrite = false;
				Skin.Log("CurrentTools.Write", () => toolWrite = Tools.Write(editedFilePath));

				if (!toolWrite || 
					!Program.Viewer.DbManager.SendTools(ToolsMcId, editedFilePath))
				{
					Program.ThrowException(ResStr(43));
				}

				Toast.Show(Form, ResStr(44));

				return true;
			});
		}

		public void DrawForm()
        {
			Form?.Draw();
		}

		/// <summary>
		/// Removals are sent before additions, each in its own Skin wrapper call; an added file's
		/// dictionary key is used as its server FileId.
		/// </summary>
		public void UpdateFilesToServer(Dictionary<Guid, FileInfo> addedFiles, List<ToolConsultingFileInfo> removedFiles)
		{
			Skin.Progress(ResStr(45), () =>
			{
				foreach (var file in removedFiles)
				{
					Skin.ExceptionResult(() => 
					{
						Program.Viewer.Service.RemoveToolConsultingFile(new RemoveToolConsultingFileArgs() 
						{
							McId = Info.Mc.McId,
							FileId = file.Id
						});
					});
				}
				
				foreach (var (id, file) in addedFiles)
				{
					Skin.ExceptionMsg(string.Format(ResStr(46), file.FullName), () => 
					{
						var data = file.ReadAllBytes();

						Program.Viewer.Service.AddToolConsultingFile(new AddToolConsultingFileArgs() 
						{ 
							McId = Info.Mc.McId, 
							FileId = id, 
							Bytes = data 
						});
					});
				}
			});
		}
		
		public static DirectoryInfo DownloadDir
		{
			get => Program.Viewer.DocPath.ToDir().GetDirectory("ToolConsulting");
		}

		/// <summary>
		/// Downloads the file into the download folder under a unique name and opens it with the
		/// associated program.
		/// </summary>
		public void OpenFile(ToolConsultingFileInfo fileInfo)
		{
			Skin.Progress(ResStr(47), () => 
			{
				var file = GetDownloadFile(fileInfo.Name);

				var bytes = Program.Viewer.Service.GetToolConsultingFile(new GetToolConsultingFileArgs() 
				{ 
					McId = Info.Mc.McId, 
					FileId = fileInfo.Id 
				});

				file.WriteAllBytes(bytes);

				Process.Start(file.FullName);
			});
		}

		/// <summary>
		/// No files does nothing, a single file is opened directly, and several files are offered
		/// in a picker first.
		/// </summary>
		public void OpenFile(List<ToolConsultingFileInfo> fileInfos)
		{
			var info = Skin.Invoke(() =>
			{
				if (fileInfos.IsNullOrEmpty())
				{
					return null;
				}
				else if (fileInfos.Count == 1)
				{
					return fileInfos.First();
				}

				var form = new KmSelectForm<ToolConsultingFileInfo>();
				form.SetItems(fileInfos, x => x.Name);
				if (form.ShowDialogAndDispose(Form).IsNotOk())
				{
					return null;
				}

				return form.SelectedValue;
			});

			if(info == null)
            {
				return;
            }

			OpenFile(info);
		}

		/// <summary>
		/// Blank text raises an exception before anything is sent. Sending, refreshing messages and
		/// redrawing run inside Skin.Async, and only the arguments built here are passed to the
		/// service.
		/// </summary>
		public void AddMessage(MessageSendInfo info)
		{
			if(info.Text.IsNullOrWhiteSpace())
            {
				Program.ThrowException(ResStr(48));
            }

			var args = new AddChatMessageArgs();
			args.ThreadId = Info.ChatThreadId;
			args.Text = info.Text;
			args.CreaterName = Program.Viewer.Config.App.PersonalName;
			args.Attachments.CopyFrom(info.Attachments);

			Skin.Async(() => 
			{
				return Skin.ExceptionMsg(() =>
				{						
					Skin.Progress(ResStr(49), () => 
					{
						Program.Viewer.Service.AddChatMessage(args);

						RefreshMessages();

						Form.Draw();
					});
				});
			});
		}

		public void RefreshInfo()
        {
			Skin.Progress(ResStr(50), () => 
			{
				var result = Program.Viewer.Service.GetToolConsultingInfo(Info.Id);
				SetInfo(result);

				Form.Draw();
			});
		}

		/// <summary>
		/// Without a chat thread id the message list is emptied rather than fetched.
		/// </summary>
		void RefreshMessages()
        {
			if(Info.ChatThreadId.IsNotEmpty())
            {
				var args = Program.Viewer.Service.GetChatMessages(Info.ChatThreadId);

				Messages = args.Messageses.AsReadOnly();
			}
			else
            {
				Messages = new List<ChatMessage>().AsReadOnly();
			}
		}

		public void OpenAttachment(string attachmentName, byte[] bytes)
		{
			var file = GetDownloadFile(attachmentName);

			file.WriteAllBytes(bytes);

			Process.Start(file.FullName);
		}

		/// <summary>
		/// Reads the cut result recorded from the process's start date on the consultation's
		/// machine into a CutResult built for Mc.
		/// </summary>
		public CutResult GetCutResult()
		{
			var reader = new CutResultFileReader(Info.Process.StartDate);

			var cut = new CutResult(Mc);

			reader.ReadAll(cut, Info.Mc.McId, true).IfFalseThenException();

			return cut;
		}

		/// <summary>
		/// An invalid cost calculation gives an empty string. Otherwise the lines are the target
		/// total cost, the annual processing count and the annual improvement amount, with both
		/// price lines left out when GetShowPrice is false, so a maker without price access sees
		/// only the count.
		/// </summary>
		public string GetCurrentCostSummary(ToolConsultingCurrentInfo current)
        {
			var calcResult = current.Cost.ToCalc();
			if(!calcResult.Valid)
            {
				return "";
            }

			var strs = new List<string>();

			bool showPrice = GetShowPrice(current.Cost);

			if (showPrice)
			{
				strs.Add(calcResult.TargetTotalCostStr);				
			}

			strs.Add(calcResult.NumberOfAnnualProcessingStr);

			if (showPrice)
			{
				strs.Add(calcResult.AnnualImprovementAmountStr);
			}

			return strs.JoinStr(Environment.NewLine);
        }

		public (string str, Color color) GetProposalCostSummary(ToolConsultingProposalInfo proposal, ToolConsultingCurrentInfo current)
        {
			var calcResult = proposal.Cost.ToCalc(current.Cost.Basic);

			return (calcResult.RatioToTargetStr, calcResult.RatioToTargetColor);
		}

		/// <summary>
		/// States that cannot show cost give an empty string and a default Color.
		/// </summary>
		public (string str, Color color) GetTrialCostSummary(ToolConsultingTrialInfo trial, ToolConsultingCurrentInfo current)
        {
			if(!trial.State.CanShowCost())
            {
				return ("", new Color());
            }

			var calcResult = trial.Cost.ToCalc(current.Cost.Basic);

			return (calcResult.RatioToTargetStr, calcResult.RatioToTargetColor);
		}

		static FileInfo GetDownloadFile(string name)
		{
			var dir = DownloadDir;
			// The download folder is made on first use, as the other plug-ins' download folders are
			dir.Create();
			// Path.GetFileName keeps only the last part of the name, so "sub/a.txt" becomes
			// "a.txt", and a null name is treated as empty.
			var file = dir.GetFile(Path.GetFileName(name ?? ""));

			// Separators are trimmed and case is ignored so that the same folder written two ways
			// still matches; a name whose resolved folder is not the download folder is rejected.
			var dirPath = dir.FullName.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar);
			var fileDirPath = file.Directory?.FullName.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar);
			if (!string.Equals(dirPath, fileDirPath, StringComparison.OrdinalIgnoreCase))
			{
				throw new ArgumentException($"Invalid file name: {name}", nameof(name));
			}

			return file.ToUniqueName();
		}

		/// <summary>
		/// Looks up a resource string by this class's name and the given number.
		/// </summary>
		static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get(nameof(ConsultingSeq), no);
		}
	}
}
