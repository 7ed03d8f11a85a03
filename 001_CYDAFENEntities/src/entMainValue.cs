/*
 * Pairs an integer ValueID with a description and a text, plus who last modified it and when. Each
 * property passes straight to its field; ValueDesc is backed by strValueDescription. ValueID
 * defaults to 0 and the strings to null.
 */
namespace CYDAFEN.Entities
{
	public class entMainValue
	{
		private int intValueID;

		private string strValueDescription;

		private string strValuetext;

		private string strModifiedBy;

		private string strModifiedDate;

		public string ModifiedBy
		{
			get
			{
				return strModifiedBy;
			}
			set
			{
				strModifiedBy = value;
			}
		}

		public string ModifiedDate
		{
			get
			{
				return strModifiedDate;
			}
			set
			{
				strModifiedDate = value;
			}
		}

		public int ValueID
		{
			get
			{
				return intValueID;
			}
			set
			{
				intValueID = value;
			}
		}

		public string ValueDesc
		{
			get
			{
				return strValueDescription;
			}
			set
			{
				strValueDescription = value;
			}
		}

		public string Valuetext
		{
			get
			{
				return strValuetext;
			}
			set
			{
				strValuetext = value;
			}
		}
	}
}
