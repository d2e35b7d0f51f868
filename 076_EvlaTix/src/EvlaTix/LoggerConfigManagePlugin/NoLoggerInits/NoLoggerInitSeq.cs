/*
 * Registers machines that have no logger through a workbook round trip. Export fills a
 * desktop-default workbook from a bundled template with the machine types and makers valid for the
 * logger-less category. Import reads the filled sheet into MachineInfo rows. It then adds each row
 * to the service and pushes a logger configuration for it, collecting an ok flag and error text
 * per row. GetMcTypes and GetMachineMakers feed both export and import, so the names written to
 * the template are the ones matched on import. The outcome of the whole import is shown in one
 * message box.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KML;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.EdgeDevices;
using GalleVio.MachineInfos;
using GalleVio.SqlServerModel;
using OfficeOpenXml;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.LoggerConfigManagePlugin.NoLoggerInits
{
	class NoLoggerInitSeq
	{
		/// <summary>
		/// Assigned only in Show, and used as the parent of the save and open dialogs in
		/// CreateExcel and ImportExcel.
		/// </summary>
		NoLoggerInitForm Form { get; set; }

		public void Show()
		{
			Form = new NoLoggerInitForm(this);
			Program.Viewer.AddChildForm(Form);
		}

		public void ShowConfigForm()
		{
			LoggerConfigWeb.Show("", LoggerSettingMode.Add, "", MachineMajorType.LoggerLess);
		}

		public void CreateExcel()
		{
			// The desktop path is only the default offered in the dialog; the chosen file replaces
			// it.
			var file = new FileInfo(Path.Combine(SpecialFolderMixIn.Dir(Environment.SpecialFolder.Desktop).FullName, "UnconnectedMachines.xlsx"));
			file = KmSaveFileDialogMixIn.SelectWriteFileAndOpen(file, Form, file.Extension)
				.IfNullThenCancel();
			// The output is written over this template shipped under Resources beside the
			// executable, so the sheet layout and cell ranges come from the template.
			var templateFile = Program.Viewer.ExePath.ToDir().GetFile("Resources\\UnconnectedMachinesTemplate.xlsx");
			ExcelEPPlus.Write(file.FullName, templateFile.FullName, book =>
			{
				var cellRef = new ExcelCellReferences(book);
				// Each type name goes into the first column of the McTypes range, one per row from
				// offset 0; three types fill rows 0, 1 and 2.
				foreach (var (name, index) in GetMcTypes().Select(x => x.McTypeName).ToList().AndIndex())
				{
					cellRef.McTypes.GetCell(index, 0).Value = name;
				}
				// Only the current name of each maker is exported, while ReadExcel matches against
				// every name a maker has.
				foreach (var (name, index) in GetMachineMakers().Select(x => x.Names.Current).ToList().AndIndex())
				{
					cellRef.MachineMakers.GetCell(index, 0).Value = name;
				}
			});
			Toast.Show(ResStr(1));
		}

		List<MachineMaker> GetMachineMakers()
		{
			var makers = Program.Viewer.Service.GetMachineMakers();
			// Narrows the service's makers to those valid for the logger-less category.
			var nologMakers = KMLib.MachineInfoMixin.ValidMachineMakers(MachineMajorType.LoggerLess, makers);
			return nologMakers;
		}

		List<McTypeInfo> GetMcTypes()
		{
			// Keeps only the types whose MachineMajorTypes include LoggerLess.
			return Program.Viewer.Service.GetMcTypeInfoList()
				.Where(x => x.MachineMajorTypes.Contains(MachineMajorType.LoggerLess)).ToList();
		}

		public void ImportExcel()
		{
			var file = new FileInfo(Path.Combine(SpecialFolderMixIn.Dir(Environment.SpecialFolder.Desktop).FullName, "UnconnectedMachines.xlsx"));
			file = FileInfoMixIn.SelectReadFile(file, Form, file.Extension, true)
				.IfNullThenCancel();

			// Reading and registering both run inside the progress display, and the result holds
			// one entry for each non-blank row read.
			var res = Skin.Progress(ResStr(2), () =>
			{
				var mcInfos = ReadExcel(file);
				return AddMcs(mcInfos);
			});

			var msg = ResStr(3);
			// Successes and failures each add their section only when non-empty; each machine
			// appears as its comma-joined McStr on its own line.
			var okMcs = res.Where(x => x.ok).ToList();
			if (okMcs.Any())
			{
				msg += ResStr(4).FormatStr(okMcs.Select(x => ResStr(5) + x.mcInfo.McStr(",")).ToList().JoinStr("\n"));
			}
			var errMcs = res.Where(x => x.ok.Not()).ToList();
			if (errMcs.Any())
			{
				msg += ResStr(6).FormatStr(errMcs.Select(x => ResStr(7) + x.mcInfo.McStr(",") + ResStr(8) + x.err).ToList().JoinStr("\n"));
			}

			MsgBox.Show(msg);
		}

		private List<MachineInfo> ReadExcel(FileInfo file)
		{
			var user = Program.Viewer.Service.UserLocationInfo;
			var mcTypes = GetMcTypes();
			var makers = GetMachineMakers();
			var mcInfos = new List<MachineInfo>();
			ExcelEPPlus.Read(file.FullName, book =>
			{
				var cellRef = new ExcelCellReferences(book);
				// Only rows 0 to 999 are scanned, and blank rows are skipped rather than ending
				// the loop, so gaps in the sheet are allowed.
				foreach (var i in 1000.Times())
				{
					var factoryName = cellRef.Factory[i, 0].GetValue("");
					var mcName = cellRef.Name[i, 0].GetValue("");
					// A row is skipped only when both factory and name are blank; a row with just
					// one of them is kept, and AddMc reports the missing field.
					if (factoryName.IsNullOrWhiteSpace().And(mcName.IsNullOrWhiteSpace()))
					{
						continue;
					}

					var mcTypeName = cellRef.McType[i, 0].GetValue("");
					// Type names match case-insensitively. An unknown name becomes a placeholder
					// built from the typed name, and the row's McTypeId is taken from that
					// placeholder.
					var mcType = mcTypes.FirstOrDefault(x => x.McTypeName.EqualsIgnoreCase(mcTypeName));
					if (mcType == null)
					{
						mcType = new McTypeInfo(null, mcTypeName);
					}

					var makerName = cellRef.MachineMaker[i, 0].GetValue("");
					// A maker matches on any of its names; otherwise the maker flagged IsOther is
					// used, or an empty MachineMaker if none is flagged.
					var maker = makers.FirstOrDefault(x => x.Names.ToList().ContainsIgnoreCase(makerName));
					if (maker == null)
					{
						maker = makers.FirstOrDefault(x => x.IsOther) ?? new MachineMaker();
					}

					// MachineMaker holds the fixed no-logger name, while the real maker goes to
					// MachineMakerCode and MachineMakerName. Dropdown columns map through each
					// enum's Name, falling back to None, and Importance falls back to Usually.
					var mcInfo = new MachineInfo
					{
						MajorType = MachineMajorType.LoggerLess,
						NcLibGuid = MachineInfoKey.NoLoggerGuid,
						MachineMaker = MachineInfoKey.NoLoggerName,
						Country = user.CountryName,
						Company = user.CompanyName,
						Factory = factoryName,
						Building = cellRef.Building[i, 0].GetValue(""),
						LineName = cellRef.LineName[i, 0].GetValue(""),
						Name = mcName,
						McType = mcType.McTypeName,
						McTypeId = mcType.McTypeId,
						Remarks = cellRef.Remarks[i, 0].GetValue(""),
						MachineMakerCode = maker.MakerCode,
						MachineMakerName = maker.Names.Current,
						MachineMakerStaffName = cellRef.MachineMakerStaffName[i, 0].GetValue(""),
						MachineMakerTell = cellRef.MachineMakerTell[i, 0].GetValue(""),
						MachineMakerMail = cellRef.MachineMakerMail[i, 0].GetValue(""),
						Division = cellRef.Division[i, 0].GetValue(""),
						CostCenter = cellRef.CostCenter[i, 0].GetValue(""),
						InventoryNo = cellRef.InventoryNo[i, 0].GetValue(""),
						ManagementCode = cellRef.ManagementCode[i, 0].GetValue(""),
						ManufactureDate = cellRef.ManufactureDate[i, 0].GetValue(new DateTime()),
						Model = cellRef.Model[i, 0].GetValue(""),
						AcquisitionPrice = cellRef.AcquisitionPrice[i, 0].GetValue(""),
						PlcManufacturer = cellRef.PlcManufacturer[i, 0].GetValue(""),
						PlcModel = cellRef.PlcModel[i, 0].GetValue(""),
						Weight = cellRef.Weight[i, 0].GetValue(""),
						RatedLoad = cellRef.RatedLoad[i, 0].GetValue(""),
						ElectricCapacity = cellRef.ElectricCapacity[i, 0].GetValue(""),
						MaxMainAxisRevStr = cellRef.MaxMainAxisRev[i, 0].GetValue(""),
						MaxMainAxisTorque = cellRef.MaxMainAxisTorque[i, 0].GetValue(""),
						RatedMainAxisTorque = cellRef.RatedMainAxisTorque[i, 0].GetValue(""),
						Importance = cellRef.Importance[i, 0].GetValue("").ParseOrDefault(MachineImportance.Usually),
						CraneHoistModelType =
							CraneHoistModelTypeMixIn.GetAll().ToDictionary(x => CraneHoistModelTypeMixIn.Name(x), x => x)
								.ValueOrDefault(cellRef.CraneHoistModelType[i, 0].GetValue(""), CraneHoistModelType.None),
						CraneHoistType = CraneHoistTypeMixIn.GetAll().ToDictionary(x => CraneHoistTypeMixIn.Name(x), x => x)
							.ValueOrDefault(cellRef.CraneHoistType[i, 0].GetValue(""), CraneHoistType.None),
						CraneWireChainDia = cellRef.CraneWireChainDia[i, 0].GetValue(""),
						CraneSpanLength = cellRef.CraneSpanLength[i, 0].GetValue(""),
						CraneActualLiftingHeight = cellRef.CraneActualLiftingHeight[i, 0].GetValue(""),
						CranePendantMaker = cellRef.CranePendantMaker[i, 0].GetValue(""),
						CranePendantType = CranePendantTypeMixIn.GetAll().ToDictionary(x => CranePendantTypeMixIn.Name(x), x => x)
							.ValueOrDefault(cellRef.CranePendantType[i, 0].GetValue(""), CranePendantType.None)
					};
					mcInfo.Validate();
					mcInfo.ValidateForNoLogger();
					mcInfos.Add(mcInfo);
				}
			});
			return mcInfos;
		}

		private List<(MachineInfo mcInfo, bool ok, string err)> AddMcs(List<MachineInfo> mcInfos)
		{
			// An import with no rows read throws with message 9 instead of returning an empty
			// result.
			if (mcInfos.IsNullOrEmpty())
			{
				Program.ThrowException(ResStr(9));
			}
			// The existing machine strings are fetched once per import rather than once per row,
			// and each machine registered during the import is added to it.
			var mcStrs = Program.Viewer.Service.GetMcInfos(true, false, false, false).ToList(x => x.McStr(","));
			var res = new List<(MachineInfo mcInfo, bool ok, string err)>();
			foreach (var mcInfo in mcInfos)
			{
				res.Add(AddMc(mcInfo, mcStrs));
			}

			return res;
		}

		private (MachineInfo mcInfo, bool ok, string err) AddMc(MachineInfo mcInfo, List<string> mcStrs)
		{
			// The required fields are checked in this order, and the first one that is missing
			// decides the error message.
			if (mcInfo.Factory.IsNullOrWhiteSpace())
			{
				return (mcInfo, false, ResStr(10));
			}
			if (mcInfo.Building.IsNullOrWhiteSpace())
			{
				return (mcInfo, false, ResStr(11));
			}

			if (mcInfo.LineName.IsNullOrWhiteSpace())
			{
				return (mcInfo, false, ResStr(12));
			}

			if (mcInfo.McType.IsNullOrWhiteSpace())
			{
				return (mcInfo, false, ResStr(13));
			}

			if (mcInfo.Name.IsNullOrWhiteSpace())
			{
				return (mcInfo, false, ResStr(14));
			}

			if (!mcInfo.McTypeId.HasValue)
			{
				return (mcInfo, false, ResStr(15));
			}

			// For crane types, all seven crane fields must be set; a None enum or a blank text in
			// any of them fails the row with message 19.
			if (mcInfo.McTypeIsCrane())
			{
				if (new[]
				    {
					    mcInfo.CraneHoistModelType == CraneHoistModelType.None,
					    mcInfo.CraneHoistType == CraneHoistType.None,
					    mcInfo.CraneWireChainDia.IsNullOrWhiteSpace(),
					    mcInfo.CraneSpanLength.IsNullOrWhiteSpace(),
					    mcInfo.CraneActualLiftingHeight.IsNullOrWhiteSpace(),
					    mcInfo.CranePendantMaker.IsNullOrWhiteSpace(),
					    mcInfo.CranePendantType == CranePendantType.None
				    }.Any(x => x))
				{
					return (mcInfo, false, ResStr(19));
				}
			}

			// The duplicate check compares the comma-joined McStr of the row with those of
			// machines already on the server and of machines added earlier in this import.
			if (mcInfo.McStr(",").EqualsAny(mcStrs.ToArray()))
			{
				return (mcInfo, false, ResStr(16));
			}
			// The config receives the machine and a fresh machine id before anything is sent, and
			// is only used after the add succeeds.
			var config = new Config();
			config.Mc.McInfo = mcInfo;
			config.Mc.SetNewMcId();
			try
			{
				Program.Viewer.Service.AddMc(mcInfo.ToInfoKey());
				// Recorded only after the server accepts the add, so a failed row does not block a
				// later identical row.
				mcStrs.Add(mcInfo.McStr(","));
			}
			catch
			{
				return (mcInfo, false, ResStr(17));
			}

			// If this step fails, the machine has already been added on the server and is already
			// in mcStrs, yet the row is reported as failed with message 18.
			try
			{
				var args = config.CreateSetLoggerConfigArgs();
				args.Mode = LoggerSettingMode.Add;
				args.EdgeDeviceId = "";
				args.LoginId = Program.Viewer.Service.OperationUserName;
				args.MailDisable = true;
				Program.Viewer.Service.SetLoggerConfig(args);
			}
			catch
			{
				return (mcInfo, false, ResStr(18));
			}
			return (mcInfo, true, "");
		}

		static string ResStr(int no)
		{
			// Texts are looked up under this class's key by number, so the numbers used above must
			// exist in the resource table.
			return ViewerPlugin.ResStr.Get("NoLoggerInitSeq", no);
		}
	}
}
