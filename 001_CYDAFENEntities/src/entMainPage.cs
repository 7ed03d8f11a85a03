/*
 * Carries one site page's identity, content, SEO metadata, image and menu grouping, plus audit
 * fields, as plain values. Each property passes straight through to one private field with no
 * checks or side effects, so assignments can be made in any order. A new instance starts with
 * PageID, Active and Deleted at 0 and every string null.
 */
namespace CYDAFEN.Entities
{
	public class entMainPage
	{
		/// <summary>
		/// PageID is an int that defaults to 0, so this field alone cannot tell an unassigned page
		/// from one whose ID really is 0.
		/// </summary>
		private int intPageID;

		private string strPageName;

		private string strPageFilename;

		private string strPageContent;

		private string strPageTitle;

		private string strPageMetaName;

		private string strPageMetaContent;

		/// <summary>
		/// The audit fields (who created, modified or deleted the page, and when) are free text,
		/// and the dates are neither parsed nor checked.
		/// </summary>
		private string strCreatedBy;

		private string strMainImage;

		/// <summary>
		/// MenuStrucGroup is kept as text and is not checked against any set of values.
		/// </summary>
		private string strMenuStrucGroup;

		private int intActive;

		private int intDeleted;

		private string strCreatedDate;

		private string strDeletedBy;

		private string strDeletedDate;

		private string strModifiedBy;

		private string strModifiedDate;

		private string strPageMetaTitle;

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

		public int PageID
		{
			get
			{
				return intPageID;
			}
			set
			{
				intPageID = value;
			}
		}

		public string PageName
		{
			get
			{
				return strPageName;
			}
			set
			{
				strPageName = value;
			}
		}

		public string PageFilename
		{
			get
			{
				return strPageFilename;
			}
			set
			{
				strPageFilename = value;
			}
		}

		public string PageContent
		{
			get
			{
				return strPageContent;
			}
			set
			{
				strPageContent = value;
			}
		}

		public string PageTitle
		{
			get
			{
				return strPageTitle;
			}
			set
			{
				strPageTitle = value;
			}
		}

		public string PageMetaName
		{
			get
			{
				return strPageMetaName;
			}
			set
			{
				strPageMetaName = value;
			}
		}

		public string PageMetaContent
		{
			get
			{
				return strPageMetaContent;
			}
			set
			{
				strPageMetaContent = value;
			}
		}

		public string MainImage
		{
			get
			{
				return strMainImage;
			}
			set
			{
				strMainImage = value;
			}
		}

		public string MenuStrucGroup
		{
			get
			{
				return strMenuStrucGroup;
			}
			set
			{
				strMenuStrucGroup = value;
			}
		}

		/// <summary>
		/// MetaTitle is backed by strPageMetaTitle, the only property here whose name does not
		/// match its field's name after the prefix, so a search for PageMetaTitle finds only the
		/// field.
		/// </summary>
		public string MetaTitle
		{
			get
			{
				return strPageMetaTitle;
			}
			set
			{
				strPageMetaTitle = value;
			}
		}
	}
}
