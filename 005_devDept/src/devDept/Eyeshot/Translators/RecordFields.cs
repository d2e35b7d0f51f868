using System.Collections.Generic;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// Keeps the text of each file section, looked up by its one-letter section code.
	/// </summary>
	internal sealed class RecordFields
	{

		#region Fields

		/// <summary>
		/// This field specify start section
		/// </summary>
		private string sourceId;

		/// <summary>
		/// This field apecify global section
		/// </summary>
		private string label;

		/// <summary>
		/// This field specify directory entry section
		/// </summary>
		private string unit;

		/// <summary>
		/// This field specify parameter data section
		/// </summary>
		private string category;

		/// <summary>
		/// This field specify terminate section
		/// </summary>
		private string description;

		/// <summary>
		/// This field specify comments section
		/// </summary>
		private string owner;

		/// <summary>
		/// This field specify hollerith data section
		/// </summary>
		private string tag;

		private string comment;
		#endregion


		#region Constractor

		/// <summary>
		/// Every matching section overwrites the previous one, so if a code appears more than once
		/// the last text wins. Codes not listed here are ignored, and the comment field is never
		/// set from this list.
		/// </summary>
		internal RecordFields(System.Collections.Generic.List<OptionItem> IGESFileSectionHeaders)
		{
			//iterate over each 	section in the sectin header list
			foreach (OptionItem section in IGESFileSectionHeaders)
			{
				if (section.Code == "S") //Start section
				{
					SourceId(section.Text);
				}
				if (section.Code == "G") //Global section
				{
					Label(section.Text);
				}
				if (section.Code == "D") //Directory entry section
				{
					Unit(section.Text);
				}
				if (section.Code == "P") //Parameter section
				{
					Category(section.Text);
				}
				if (section.Code == "T") //Terminate section
				{
					Description(section.Text);
				}
				if (section.Code == "C") //Comments section
				{
					Owner(section.Text);
				}
				if (section.Code == "H") //Hollerith data section
				{
					Tag(section.Text);
				}
			}
		}
		#endregion

		#region Properities

		/// <summary>
		/// This function return the start section of IGES file
		/// </summary>
		public string SourceId()
		{
			return sourceId;
		}
		/// <summary>
		/// This function set the start section of IGES file
		/// </summary>
		public void SourceId(string str)
		{
			sourceId = str;
		}


		/// <summary>
		/// This function return the global section of IGES file
		/// </summary>
		public string Label()
		{
			return label;
		}
		/// <summary>
		/// This function set the global section of IGES file
		/// </summary>
		public void Label(string str)
		{
			label = str;
		}


		/// <summary>
		/// This function return the directory entry section of IGES fele
		/// </summary>
		public string Unit()
		{
			return unit;
		}
		/// <summary>
		/// This function set the directory entry section of IGES fele
		/// </summary>
		public void Unit(string str)
		{
			unit = str;
		}


		/// <summary>
		/// This function return the parameter data section of IGES fele
		/// </summary>
		public string Category()
		{
			return category;
		}
		/// <summary>
		/// This function set the parameter data section of IGES fele
		/// </summary>
		public void Category(string str)
		{
			category = str;
		}


		/// <summary>
		/// This function return the terminate section of IGES fele
		/// </summary>
		public string Description()
		{
			return description;
		}
		public void Description(string str)
		{
			description = str;
		}


		/// <summary>
		/// This function return the comments section of IGES fele
		/// </summary>
		public string Owner()
		{
			return owner;
		}
		/// <summary>
		/// This function set the comments section of IGES fele
		/// </summary>
		public void Owner(string str)
		{
			owner = str;
		}


		/// <summary>
		/// This function return the hollerith data section of IGES fele
		/// </summary>
		public string Tag()
		{
			return tag;
		}
		/// <summary>
		/// This function set the hollerith data section of IGES fele
		/// </summary>
		public void Tag(string str)
		{
			tag = str;
		}


		public string Comment()
		{
			return comment;
		}
		public void Comment(string str)
		{
			comment = str;
		}
		#endregion

	}
}
