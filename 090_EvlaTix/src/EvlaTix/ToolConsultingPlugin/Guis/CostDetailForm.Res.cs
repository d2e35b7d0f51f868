namespace EvlaTix.ToolConsultingPlugin.Guis
{
	/// <summary>The cost detail's texts: their numbers in the string table (CostDetailForm_N)</summary>
	static class Res
	{
		public const int Btn_Add = 1;
		public const int Btn_Cancel = 2;
		public const int Btn_Remove = 3;
		public const int Btn_SetPower = 46;  // 4 is the read-only form's close button (CostDetailForm.cs)
		public const int Btn_SetProcessTime = 5;
		public const int Gui_CurrentCostDetail = 6;
		public const int Gui_ProposalCostDetail = 7;
		public const int Gui_TrialCostDetail = 8;
		public const int Lbl_AnnualImproveAmount = 9;
		public const int Lbl_Co2Cost = 10;
		public const int Lbl_Co2EmissionStandard = 11;
		public const int Lbl_Co2Emissions = 12;
		public const int Lbl_Co2EmissionsCost_2 = 13;
		public const int Lbl_Co2UnitPrice = 14;
		public const int Lbl_Cost = 15;
		public const int Lbl_Dscript = 16;
		public const int Lbl_Hide = 17;
		public const int Lbl_HumanWorkCost = 18;
		public const int Lbl_HumanWorkCost_2 = 19;
		public const int Lbl_HumanWorkTime = 20;
		public const int Lbl_HumanWorkUnitPrice = 21;
		public const int Lbl_MachineCost = 22;
		public const int Lbl_MachineCost_2 = 23;
		public const int Lbl_MachineProcessTime = 24;
		public const int Lbl_MachineUnitPrice = 25;
		public const int Lbl_NumberOfAnnualProcessing = 26;
		public const int Lbl_OtherCost = 27;
		public const int Lbl_PowerConsumption = 28;
		public const int Lbl_PowerCost = 29;
		public const int Lbl_PowerCost_2 = 30;
		public const int Lbl_PowerUnitPrice = 31;
		public const int Lbl_RatioToTarget = 32;
		public const int Lbl_Show = 33;
		public const int Lbl_ShowPriceToMakerSeller = 34;
		public const int Lbl_TargetCost = 35;
		public const int Lbl_TargetTotalCost = 36;
		public const int Lbl_Tool = 37;
		public const int Lbl_TotalCost = 38;
		public const int Lbl_TotalCostPerWorkPiece = 39;
		public const int Lbl_UseDefaultValue_Co2 = 40;
		public const int Lbl_UseDefaultValue_Human = 41;
		public const int Lbl_UseDefaultValue_Machine = 42;
		public const int Lbl_UseDefaultValue_Power = 43;
		public const int Lbl_UseDefaultValue_Tool = 44;
		public const int Msg_Title = 45;
	}
}
