/*
 * Edits or displays one expendable spare-part record in a WinForms user control. Init keeps two
 * copies of the given item: Item receives the edits and SrcItem is the baseline for change
 * detection and for reverting a bad manager mail address. The Flow property binds each input
 * control to a field of Item, and the editor's CtlToConfig, ConfigToCtl and Validate events run
 * that binding. Mode switches editable inputs against read-only labels. Callers use CheckHasDiff
 * and CheckNonInputData to test the edited Item.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;

namespace EvlaTix.ManageSpareParts.Ctrls;

/// <summary>
/// Selects whether the control accepts input or only shows the record; the Mode setter applies it.
/// </summary>
public enum ExpendablePartsInfoCtrlMode
{
    Editable,
    ReadOnly,
}

public partial class ExpendablePartsInfoCtrl : UserControl
{
#region フィールド

    /// <summary>
    /// Tracks the spec PDF chosen for the part; RegisterdSpecPdfFile exposes its registered file.
    /// </summary>
    private EditablePartsSpecPdfSeq SpecPdfSeq { get; } = new();

    public FileInfo? RegisterdSpecPdfFile => SpecPdfSeq.RegisteredSpecPdfFile;

#endregion

#region プロパティ

    public ExpendablePartsInfo SrcItem { get; private set; } = new();

    public ExpendablePartsInfo Item { get; private set; } = new();

    /// <summary>
    /// Factory choices for cbxFactories; the empty entry lets an item with no factory match index
    /// 0.
    /// </summary>
    private List<string> SelectableFactories { get; set; } = new() { "" };

    /// <summary>
    /// Machines keyed by McId, used to resolve the item's target machine names.
    /// </summary>
    private Dictionary<string, MachineInfoKey> Mcs { get; set; } = new();

#endregion

#region イニシャライズ

    public ExpendablePartsInfoCtrl()
    {
        InitializeComponent();

        // In the designer only the generated layout runs; fonts, init, tab order and resource
        // texts are skipped.
        if (Program.IsDesignMode)
        {
            return;
        }

        this.ChangeFont();
        this.Init();

        this.RefreshTabIndex();

        // Set after RefreshTabIndex so these four panels get fixed indexes 1 to 4 over whatever it
        // assigned.
        pnlPartsHeader.TabIndex = 1;
        pnlPartsName.TabIndex = 2;
        pnlPartsMaker.TabIndex = 3;
        pnlPartsNo.TabIndex = 4;

        labelEx6.Text = ResStr(20);
        labelEx8.Text = ResStr(21);
        labelEx12.Text = ResStr(22);
        labelEx15.Text = ResStr(23);
        labelEx16.Text = ResStr(24);
        labelEx3.Text = ResStr(25);
        labelEx26.Text = ResStr(26);
        labelEx4.Text = ResStr(27);
        labelEx5.Text = ResStr(28);
        lblNoSpecPdf.Text = ResStr(29);
        labelEx11.Text = ResStr(30);
        labelEx20.Text = ResStr(31);
        labelEx10.Text = ResStr(32);
        labelEx1.Text = ResStr(33);
        labelEx21.Text = ResStr(34);
        labelEx17.Text = ResStr(35);
        labelEx22.Text = ResStr(36);
        labelEx27.Text = ResStr(37);
        labelEx7.Text = ResStr(38);
        labelEx14.Text = ResStr(39);
        btnSelectMcs.Text = ResStr(40);
        ttipHintStockThreshold.SetToolTip(pbxHintStockThreshold, ResStr(41));
    }

    public void Init(
        ExpendablePartsInfoCtrlMode mode,
        ExpendablePartsInfo item,
        List<MachineInfo> mcs,
        List<string>? selectableFactories)
    {
        // Two separate copies: edits go to Item while SrcItem stays as loaded for CheckHasDiff and
        // the mail-address revert.
        Item = item.Copy();
        SrcItem = item.Copy();

        // Without an explicit list, factories come from the machines, distinct and sorted; e.g.
        // factories B, A, B give "", A, B once the empty entry is added.
        SelectableFactories = selectableFactories ?? mcs.Select(x => x.Factory).Distinct().OrderBy().ToList();
        if (SelectableFactories.Contains("").Not())
        {
            SelectableFactories.Insert(0, "");
        }

        // ToDictionary throws ArgumentException if two machines share a McId.
        Mcs = mcs.ToDictionary(x => x.McId, x => x as MachineInfoKey);

        Mode = mode;

        // Passing false repaints the controls from the new Item without reading stale control
        // values back into it.
        Draw(false);
    }

    #endregion

#region イベント

    private void ExpendablePartsInfoCtrl_Load(object sender, EventArgs e)
    {
        // Redraws from Item on load, again without reading the controls.
        Draw(false);
    }

#endregion

#region パブリックプロパティ

    private ExpendablePartsInfoCtrlMode _Mode { get; set; }
    public ExpendablePartsInfoCtrlMode Mode
    {
        get => _Mode;
        // Each input has a label twin: the editable panel or combo is shown in Editable mode, the
        // label in ReadOnly mode.
        set
        {
            _Mode = value;
            pnlBtnsSpecPdf.Visible = Editable;
            cbxFactories.Visible = Editable;
            lblFactory.Visible = ReadOnly;
            pnlManagerMailAddress.Visible = Editable;
            lblManagerMailAddress.Visible = ReadOnly;
            pnlSupplierMailAddress.Visible = Editable;
            lblSupplierMailAddress.Visible = ReadOnly;

            // Every NumericBox and TextBox gets the editable state and a 3D border when editable,
            // a flat single border when read-only.
            this.CreateControlList<NumericBox>(false).ForEach(x =>
            {
                x.SetEditable(Editable, BackColor);
                x.BorderStyle = Editable ? BorderStyle.Fixed3D : BorderStyle.FixedSingle;
            });

            this.CreateControlList<TextBox>(false).ForEach(x =>
            {
                x.SetEditable(Editable, BackColor);
                x.BorderStyle = Editable ? BorderStyle.Fixed3D : BorderStyle.FixedSingle;
            });
        }
    }
    public bool Editable => _Mode == ExpendablePartsInfoCtrlMode.Editable;
    public bool ReadOnly => _Mode == ExpendablePartsInfoCtrlMode.ReadOnly;

#endregion

#region パブリックメソッド

    public void Draw(bool doCtrlToConfig = true)
    {
        // The flag passed on is true only when doCtrlToConfig is set and the control is Editable,
        // so a read-only control never asks to copy control values into Item.
        this.BeginInvokeIfRequired(() =>
        {
            editor.Update(doCtrlToConfig && Editable);
        });
    }

#endregion

#region プライベート変数

    /// <summary>
    /// Built anew on each access so the bindings always target the current Item, which Init
    /// replaces.
    /// </summary>
    private EditorFlow<ExpendablePartsInfo> Flow
    {
        get
        {
            var flow = new EditorFlow<ExpendablePartsInfo>(Item);
            flow.AddConfigToCtl(() =>
            {
                var hasSpecPdf = Item.SpecPdfFileName.IsNullOrWhiteSpace().Not();
                lblNoSpecPdf.Visible = hasSpecPdf.Not();
                lblSpecPdf.Visible = hasSpecPdf;
                lblSpecPdf.Text = Item.SpecPdfFileName;
                btnDeleteSpecPdf.Visible = hasSpecPdf;

                lblCountry.Text = Item.Country;

                lblCompany.Text = Item.Company;

                lblFactory.Text = Item.Factory;

                lblManagerMailAddress.Text = Item.WarehouseManagerMailAddress;

                lblSupplierMailAddress.Text = Item.SupplierMailAddress;

                var mcNames = Item.GetTargetMcs(Mcs).ToList(x => x.Name);
                // The machine button stays visible when read-only only if the item has target
                // machines; its text is a mode-dependent prefix plus the formatted machine count.
                pnlBtnSelectMcs.Visible = Editable || mcNames.Any();
                btnSelectMcs.Text = (Editable ? ResStr(1) : ResStr(2)) + String.Format(ResStr(3), mcNames.Count);
                lblMcs.SetMultiStrs(mcNames);
            });
            flow.Add(tbxPartsName, x => x.PartsName);
            flow.Add(tbxPartsMaker, x => x.PartsMaker);
            flow.Add(tbxPartsNo, x => x.PartsNo);
            flow.Add(nbxCost, x => x.Cost, x => x.CostRange);
            // Added after the nbxCost binding so that an InvalidCost value, compared with
            // NearlyEquals as a floating value, shows as a blank box instead of a number.
            flow.AddConfigToCtl(() =>
            {
                if (Item.Cost.NearlyEquals(ExpendablePartsInfo.InvalidCost))
                {
                    nbxCost.Text = "";
                }
            });
            flow.Add(tbxCurrencySymbol, x => x.CurrencySymbol);
            flow.Add(() =>
            {
                // Both boxes take StockRange before their values are assigned; a stock or
                // threshold equal to InvalidStock is then shown blank.
                nbxStock.SetRange(Item.StockRange);
                nbxStockShotageThreshold.SetRange(Item.StockRange);

                nbxStock.Value = Item.Stock;
                nbxStockShotageThreshold.Value = Item.StockShortageThreshold;

                if (Item.Stock == ExpendablePartsInfo.InvalidStock)
                {
                    nbxStock.Text = "";
                }
                if (Item.StockShortageThreshold == ExpendablePartsInfo.InvalidStock)
                {
                    nbxStockShotageThreshold.Text = "";
                }
            }, () =>
            {
                // Blank or non-numeric text reads back as InvalidStock, so a blank box round-trips
                // to the invalid marker.
                Item.Stock = nbxStock.Text.ToInt(ExpendablePartsInfo.InvalidStock);
                Item.StockShortageThreshold = nbxStockShotageThreshold.Text.ToInt(ExpendablePartsInfo.InvalidStock);
            });
            flow.Add(() =>
            {
                cbxFactories.Items.Set(SelectableFactories, x => x);

                // If Item.Factory is not in the list, FindIndex gives -1 and the combo shows no
                // selection.
                cbxFactories.SelectedIndex = SelectableFactories.FindIndex(x => x == Item.Factory);
            }, () =>
            {
                // The factory is written back only in Editable mode.
                if (Editable)
                {
                    Item.Factory = cbxFactories.SelectedItem(Item.Factory);
                }
            });
            flow.Add(tbxWarehouseName, x => x.WarehouseName);
            flow.Add(tbxWarehouseCode, x => x.WarehouseCode);
            flow.Add(() =>
            {
                SetMailAddress(tbxManagerMailAddressBody, tbxManagerMailAddressDomain, Item.WarehouseManagerMailAddress);
            }, () =>
            {
                GetMailAddress(tbxManagerMailAddressBody, tbxManagerMailAddressDomain, x => Item.WarehouseManagerMailAddress = x);
            });
            flow.Add(tbxSupplierName, x => x.SupplierName);
            flow.Add(tbxSupplierTell, x => x.SupplierTell);
            flow.Add(() =>
            {
                SetMailAddress(tbxSupplierAddressBody, tbxSupplierAddressDomain, Item.SupplierMailAddress);
            }, () =>
            {
                GetMailAddress(tbxSupplierAddressBody, tbxSupplierAddressDomain, x => Item.SupplierMailAddress = x);
            });
            return flow;
        }
    }

    #endregion

#region プライベートメソッド
    
    private void editor_CtlToConfig(object sender, EventArgs e)
    {
        Flow.CtlToConfig();
    }

    private void editor_ConfigToCtl(object sender, EventArgs e)
    {
        Flow.ConfigToCtl();
    }

    private void editor_Validate(object sender, EventArgs e)
    {
        if (Program.IsDesignMode)
        {
            return;
        }

        // Validation only corrects input in Editable mode and is skipped in the designer.
        if (Editable.Not())
        {
            return;
        }

        Item.Validate();

        var validatedNamesList = new List<string>();

        // A manager address that fails the format check falls back to the SrcItem value and is
        // reported.
        if (MailAddressHelper.IsMailAddressFormat(Item.WarehouseManagerMailAddress).Not())
        {
            Item.WarehouseManagerMailAddress = SrcItem.WarehouseManagerMailAddress;
            validatedNamesList.Add(ResStr(4));
        }

        // The pattern matches any character other than a digit or hyphen; e.g. "03 (1234)-5678"
        // becomes "031234-5678" and the phone field is reported.
        const string regexTellNumber = "[^-0-9]";
        if (Item.SupplierTell.IsMatch(regexTellNumber))
        {
            Item.SupplierTell = Item.SupplierTell.ReplaceByRegex(regexTellNumber, "");
            validatedNamesList.Add(ResStr(5));
        }
        // Each reported field name is formatted with ResStr(6) and the results are joined by
        // newlines into one message.
        Program.ShowErrMsgBox(validatedNamesList.JoinStr("\n", x => String.Format(ResStr(6), x)));
    }

    private void ctrl_Change(object sender, EventArgs e)
    {
        // On a control change, control values are read back into Item only when editable.
        editor.Update(Editable);
    }

    #endregion

#region 公開メソッド

    public bool CheckHasDiff()
    {
        // Compares the dumps of the baseline and edited item, so any field difference captured by
        // GetDump counts as a change.
        return SrcItem.GetDump() != Item.GetDump();
    }

    public void CheckNonInputData()
    {
        // Counts as missing only when both the supplier phone and the supplier mail are empty, so
        // either one is enough.
        bool CheckSupplierTellAndMailAddress()
        {
            var isEmptySupplierTell = Item.SupplierTell.IsNullOrWhiteSpace();

            var splitedSupplierMailAddress = Item.SupplierMailAddress.Split('@').ToList();
            // The mail counts as empty when it has no '@' or either end is blank; e.g. "abc" gives
            // one part, and "abc@" gives a blank last part.
            var isEmptySupplierAddress = splitedSupplierMailAddress.Count < 2
                || splitedSupplierMailAddress.FirstOrDefault().IsNullOrWhiteSpace()
                || splitedSupplierMailAddress.LastOrDefault().IsNullOrWhiteSpace();

            return isEmptySupplierTell && isEmptySupplierAddress;
        }

        // Text fields are flagged when blank and numeric fields when outside their range; the
        // phone and mail rows share one check, so both panels are flagged together.
        new List<NoInputDataCheckItem>
        {
            new NoInputDataCheckItem(ResStr(7), pnlPartsName, () => Item.PartsName.IsNullOrWhiteSpace()),
            new NoInputDataCheckItem(ResStr(8), pnlPartsMaker, () => Item.PartsMaker.IsNullOrWhiteSpace()),
            new NoInputDataCheckItem(ResStr(9), pnlPartsNo, () => Item.PartsNo.IsNullOrWhiteSpace()),
            new NoInputDataCheckItem(ResStr(10), pnlCost, () => Item.CostRange.Contains(Item.Cost).Not()),
            new NoInputDataCheckItem(ResStr(11), pnlSymbol, () => Item.CurrencySymbol.IsNullOrWhiteSpace()),
            new NoInputDataCheckItem(ResStr(12), pnlStock, () => Item.StockRange.Contains(Item.Stock).Not()),
            new NoInputDataCheckItem(ResStr(13), pnlThreshold, () => Item.StockRange.Contains(Item.StockShortageThreshold).Not()),
            new NoInputDataCheckItem(ResStr(14), pnlFactory, () => Item.Factory.IsNullOrWhiteSpace()),
            new NoInputDataCheckItem(ResStr(15), pnlWarehouseName, () => Item.WarehouseName.IsNullOrWhiteSpace()),
            new NoInputDataCheckItem(ResStr(16), pnlMailAddress, () => MailAddressHelper.IsMailAddressFormat(Item.WarehouseManagerMailAddress).Not()),
            new NoInputDataCheckItem(ResStr(17), pnlSupplierName, () => Item.SupplierName.IsNullOrWhiteSpace()),
            new NoInputDataCheckItem(ResStr(18), pnlSupplierTell, () => CheckSupplierTellAndMailAddress()),
            new NoInputDataCheckItem(ResStr(19), pnlSupplierMailAddressRoot, () => CheckSupplierTellAndMailAddress()),
        }.CheckNoInputData(null);
    }

    #endregion
}
