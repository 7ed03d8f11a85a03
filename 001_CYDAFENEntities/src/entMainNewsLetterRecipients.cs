/*
 * Holds one newsletter recipient's identity, contact details and audit fields as plain values.
 * Each property is a direct get/set on one private field with no validation, so a new instance has
 * null strings and 0 for Active and Deleted until they are set.
 */
namespace CYDAFEN.Entities
{
	public class entMainNewsLetterRecipients
	{
		private string strNLRID;

		private string strNLRName;

		private string strNLREmail;

		private int intActive;

		private int intDeleted;

		private string strCreatedBy;

		private string strCreatedDate;

		private string strDeletedBy;

		private string strDeletedDate;

		private string strModifiedBy;

		private string strModifiedDate;

		public string CreatedBy
		{
			get
			{
				return strCreatedBy;
			}
			set
			{
				strCreatedBy = value;
			}
		}

		public string CreatedDate
		{
			get
			{
				return strCreatedDate;
			}
			set
			{
				strCreatedDate = value;
			}
		}

		public string DeletedBy
		{
			get
			{
				return strDeletedBy;
			}
			set
			{
				strDeletedBy = value;
			}
		}

		public string DeletedDate
		{
			get
			{
				return strDeletedDate;
			}
			set
			{
				strDeletedDate = value;
			}
		}

		public int Active
		{
			get
			{
				return intActive;
			}
			set
			{
				intActive = value;
			}
		}

		public int Deleted
		{
			get
			{
				return intDeleted;
			}
			set
			{
				intDeleted = value;
			}
		}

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

		/// <summary>
		/// The recipient identifier is a string, not a number.
		/// </summary>
		public string NLRID
		{
			get
			{
				return strNLRID;
			}
			set
			{
				strNLRID = value;
			}
		}

		/// <summary>
		/// RecipientEmail and RecipientName are backed by strNLREmail and strNLRName, so renaming a
		/// property leaves the field names unchanged. The address is stored as given with no format
		/// check.
		/// </summary>
		public string RecipientEmail
		{
			get
			{
				return strNLREmail;
			}
			set
			{
				strNLREmail = value;
			}
		}

		public string RecipientName
		{
			get
			{
				return strNLRName;
			}
			set
			{
				strNLRName = value;
			}
		}
	}
}
