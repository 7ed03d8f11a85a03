/*
 * Holds one news item's content and audit trail as plain in-memory values. Each property reads or
 * writes one private field with no checks, conversion or side effects, so callers can fill and
 * read it in any order. No constructor sets anything, so a new instance has null for every string
 * and 0 for Active and Deleted until they are assigned.
 */
namespace CYDAFEN.Entities
{
	public class entMainNews
	{
		private string strNewsID;

		private string strNewsHeadline;

		private string strNewsSummary;

		private string strNewsText;

		/// <summary>
		/// The news date is kept as text, so any string is accepted and no format check is made.
		/// Any ordering done on this field is textual ordering: for example, "9/1" sorts after
		/// "10/1" because '9' comes after '1'.
		/// </summary>
		private string strNewsDate;

		private string strThumbImage;

		private string strMainImage;

		/// <summary>
		/// Active and Deleted are plain ints rather than flags, so any value, including a negative
		/// one, is stored as given.
		/// </summary>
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

		public string NewsDate
		{
			get
			{
				return strNewsDate;
			}
			set
			{
				strNewsDate = value;
			}
		}

		public string NewsHeadline
		{
			get
			{
				return strNewsHeadline;
			}
			set
			{
				strNewsHeadline = value;
			}
		}

		public string NewsID
		{
			get
			{
				return strNewsID;
			}
			set
			{
				strNewsID = value;
			}
		}

		public string NewsSummary
		{
			get
			{
				return strNewsSummary;
			}
			set
			{
				strNewsSummary = value;
			}
		}

		public string NewsText
		{
			get
			{
				return strNewsText;
			}
			set
			{
				strNewsText = value;
			}
		}

		public string ThumbImage
		{
			get
			{
				return strThumbImage;
			}
			set
			{
				strThumbImage = value;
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
	}
}
