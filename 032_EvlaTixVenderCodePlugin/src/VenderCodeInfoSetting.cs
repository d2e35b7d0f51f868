/*
 * Wraps a VenderCodeInfo as a bindable edit model for one vender code entry. Each setter turns
 * null into an empty string, writes to the model only when the value changes, raises a change
 * event and then validates again. Validation clears the fields below the chosen location level and
 * the TypicalMcIds list, checks the vender code pattern, and flags every editable level left
 * blank, using SetErrors keyed by property name. Levels are ordered by comparing
 * McLocationCategoryType values, so a level can be edited when it is not below the selected type.
 */
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Text.RegularExpressions;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.VenderCodePlugin
{
	internal class VenderCodeInfoSetting : BindableBase
	{
		/// <summary>
		/// The model is changed in place, and Value returns this same instance, so any holder of
		/// the original object sees every edit.
		/// </summary>
		private VenderCodeInfo _model;
		
		#region 생성자
		
		public VenderCodeInfoSetting(VenderCodeInfo venderCodeInfo)
		{
			_model = venderCodeInfo;
			// Validating in the constructor runs Cleanup, so the passed model has its lower fields
			// and TypicalMcIds cleared as soon as it is wrapped.
			Validate();
		}
		
		#endregion
		
		#region property
		
		public string VenderCode
		{
			get
			{
				return _model.VenderCode;
			}
			set
			{
				SetVenderCode(value);
			}
		}
		public McLocationCategoryType McLocationCategoryType
		{
			get
			{
				return _model.McLocationCategoryType;
			}
			set
			{
				SetMcLocationCategoryType(value);
			}
		}
		public string Country
		{
			get
			{
				return _model.Country;
			}
			set
			{
				// Each location setter passes its own level, so Cleanup starts from that level and
				// not from the selected type.
				SetProperty(McLocationCategoryType.Country, value);
			}
		}
		public string Company
		{
			get
			{
				return _model.Company;
			}
			set
			{
				SetProperty(McLocationCategoryType.Company, value);
			}
		}
		public string Factory
		{
			get
			{
				return _model.Factory;
			}
			set
			{
				SetProperty(McLocationCategoryType.Factory, value);
			}
		}
		public string Building
		{
			get
			{
				return _model.Building;
			}
			set
			{
				SetProperty(McLocationCategoryType.Building, value);
			}
		}
		public string Line
		{
			get
			{
				return _model.Line;
			}
			set
			{
				SetProperty(McLocationCategoryType.Line, value);
			}
		}
		
		public VenderCodeInfo Value
		{
			get
			{
				return _model;
			}
		}
		
		#endregion

		public void Validate()
		{
			Validate(McLocationCategoryType);
		}


		private void SetVenderCode(string value, [CallerMemberName] string propertyName = null)
		{
			value = value ?? string.Empty;
			// The check runs after null becomes "", so setting null on an empty code raises no
			// event.
			if (VenderCode == value)
			{
				return;
			}
			
			_model.VenderCode = value;
			this.RaisePropertyChanged(propertyName);
			
			Validate();
		}
		
		private void SetMcLocationCategoryType(McLocationCategoryType value, [CallerMemberName] string propertyName = null)
		{
			if (McLocationCategoryType == value)
			{
				return;
			}
			
			_model.McLocationCategoryType = value;
			this.RaisePropertyChanged(propertyName);
			
			Validate();
		}
		
		private void SetProperty(McLocationCategoryType type, string value, [CallerMemberName] string propertyName = null)
		{
			value = value ?? string.Empty;
			if (_model[type] == value)
			{
				return;
			}
			
			_model[type] = value;
			this.RaisePropertyChanged(propertyName);
			
			// Example: with the type set to Factory, editing Company gives a cleanLevel of
			// Company, so Factory, Building and Line are emptied.
			Validate(type);
		}
		
		private void Validate(McLocationCategoryType level)
		{
			Cleanup(level); // 상위 CategoryType 의 변경에 따라 하위 CategoryType 이 노출되므로 값을 삭제해 준다.
			ValidateVenderCodeErrors();
			ValidateCategoryTypePropertyErrors();
		}
		
		private void Cleanup(McLocationCategoryType level)
		{
			// 현재 CategoryType 보다 하위는 default 값을 할당해 줌
			var cleanLevel = (McLocationCategoryType)Math.Min((int)this.McLocationCategoryType, (int)level);
			foreach (var categoryType in McLocationCategoryTypeMixIn.GetAll())
			{
				if (categoryType > cleanLevel)
				{
					this._model[categoryType] = string.Empty;
					this.RaisePropertyChanged(categoryType.ToString());
				}
			}
			
			// TypicalMcIds is emptied on every validation, even when the loop above cleared no
			// field.
			this._model.TypicalMcIds.Clear();
		}

		private void ValidateVenderCodeErrors()
		{
			var errors = new List<string>();
			
			// Only uppercase ASCII letters, digits and hyphens are allowed; "AB-12" passes, while
			// "ab12" and the empty string fail because + needs at least one character.
			var regex = new Regex("^[0-9A-Z-]+$");
			if (regex.IsMatch(this.VenderCode).Not())
			{
				errors.Add(ResStr(1));
			}
			
			SetErrors(errors, "VenderCode");
		}
		
		private void ValidateCategoryTypePropertyErrors()
		{
			foreach (var type in McLocationCategoryTypeMixIn.GetAll()) 
			{
				var errors = new List<string>();
				
				// Blank levels below the selected type cannot be edited, so they are never
				// reported as errors.
				if ((CanEdit(type) && this._model[type].IsNullOrWhiteSpace()))
				{
					errors.Add(ResStr(2));
				}
				SetErrors(errors, type.ToString());
			}
		}
		
		public bool CanEdit(McLocationCategoryType type)
		{
			// This relies on deeper levels having higher enum values, the same order Cleanup uses.
			return type <= McLocationCategoryType;
		}

		#region IndexList
		
		public string this[McLocationCategoryType type]
		{
			get
			{
				if (type == McLocationCategoryType.Country)
				{
					return this.Country;
				}
				else if (type == McLocationCategoryType.Company)
				{
					return this.Company;
				}
				else if (type == McLocationCategoryType.Factory)
				{
					return this.Factory;
				}
				else if (type == McLocationCategoryType.Building)
				{
					return this.Building;
				}
				else if (type == McLocationCategoryType.Line)
				{
					return this.Line;
				}
				else
				{
					// Types outside the five handled levels read as an empty string.
					return "";
				}
			}
			set
			{
				if (type == McLocationCategoryType.Country)
				{
					// Setting through the properties sends the change through SetProperty, so
					// validation and cleanup still run; unknown types are ignored.
					this.Country = value;
				}
				if (type == McLocationCategoryType.Company)
				{
					this.Company = value;
				}
				if (type == McLocationCategoryType.Factory)
				{
					this.Factory = value;
				}
				if (type == McLocationCategoryType.Building)
				{
					this.Building = value;
				}
				if (type == McLocationCategoryType.Line)
				{
					this.Line = value;
				}
			}
		}
		
		#endregion
		
		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("VenderCodeInfoSetting", no);
		}
	}
}
