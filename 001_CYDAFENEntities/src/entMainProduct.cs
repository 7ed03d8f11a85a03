/*
 * Holds one product's name, three descriptions, three image paths, price data, category trail and
 * audit fields as plain values. It derives from entMainDropDown, so a product instance can be
 * passed wherever that base type is expected and also carries whatever that base declares. Every
 * property here reads or writes one private field directly, with no validation or side effects. A
 * new instance has 0 for the ints and the price, and null for each string.
 */
namespace CYDAFEN.Entities
{
	public class entMainProduct : entMainDropDown
	{
		private int intProductID;

		private string strProductName;

		private string strProductDesc1;

		private string strProductDesc2;

		private string strProductDesc3;

		private string strMainImage;

		/// <summary>
		/// The main, medium and thumbnail image paths are separate fields, so setting one does not
		/// fill the others.
		/// </summary>
		private string strMediumImage;

		private string strThumbImage;

		/// <summary>
		/// ProductPrice and ProductPriceText are stored independently: setting the decimal does not
		/// update the text, nor the reverse. A caller that shows one must keep the other in step
		/// itself.
		/// </summary>
		private decimal decProductPrice;

		private string strProductPriceText;

		private int intActive;

		private int intDeleted;

		private string strCreatedBy;

		private string strCreatedDate;

		private string strDeletedBy;

		private string strDeletedDate;

		private string strModifiedBy;

		private string strModifiedDate;

		/// <summary>
		/// intShowPrice backs ShowProductPriceOnWebsite. It is an int rather than a bool, so any
		/// value is stored as given.
		/// </summary>
		private int intShowPrice;

		/// <summary>
		/// CategoryTrail is a single string, and nothing in this class builds or splits it.
		/// </summary>
		private string strCategoryTrail;

		public string CategoryTrail
		{
			get
			{
				return strCategoryTrail;
			}
			set
			{
				strCategoryTrail = value;
			}
		}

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

		public string MediumImage
		{
			get
			{
				return strMediumImage;
			}
			set
			{
				strMediumImage = value;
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

		public int ProductID
		{
			get
			{
				return intProductID;
			}
			set
			{
				intProductID = value;
			}
		}

		public string ProductDesc1
		{
			get
			{
				return strProductDesc1;
			}
			set
			{
				strProductDesc1 = value;
			}
		}

		public string ProductDesc2
		{
			get
			{
				return strProductDesc2;
			}
			set
			{
				strProductDesc2 = value;
			}
		}

		public string ProductDesc3
		{
			get
			{
				return strProductDesc3;
			}
			set
			{
				strProductDesc3 = value;
			}
		}

		public string ProductName
		{
			get
			{
				return strProductName;
			}
			set
			{
				strProductName = value;
			}
		}

		public decimal ProductPrice
		{
			get
			{
				return decProductPrice;
			}
			set
			{
				decProductPrice = value;
			}
		}

		public string ProductPriceText
		{
			get
			{
				return strProductPriceText;
			}
			set
			{
				strProductPriceText = value;
			}
		}

		public int ShowProductPriceOnWebsite
		{
			get
			{
				return intShowPrice;
			}
			set
			{
				intShowPrice = value;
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
	}
}
