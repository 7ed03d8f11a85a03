/*
 * Holds one testimonial or case study entry: headline, summary, text, date, images, testimonial
 * text and signature, a type number, two kind flags and audit fields. Every property is a direct
 * get/set on one private field, so no value is checked or derived from another. A new instance
 * starts with both flags false, TestimonialType, Active and Deleted at 0, and every string null.
 */
namespace CYDAFEN.Entities
{
	public class entMainTestimonial
	{
		private string strCaseStudyID;

		private string strCaseStudyHeadline;

		private string strCaseStudySummary;

		private string strCaseStudyText;

		/// <summary>
		/// CaseStudyDate is stored as text, with no format check.
		/// </summary>
		private string strCaseStudyDate;

		private string strThumbImage;

		private string strMainImage;

		/// <summary>
		/// TestimonialType is an int, and the isTestimonial and isCaseStudy flags are separate
		/// bools. Nothing in the class ties them together, so both flags can be true, or both
		/// false, whatever the type holds.
		/// </summary>
		private int intTestimonialType;

		private string strTestimonialSignature;

		private int intActive;

		private int intDeleted;

		private string strCreatedBy;

		private string strCreatedDate;

		private string strDeletedBy;

		private string strDeletedDate;

		private string strModifiedBy;

		private string strModifiedDate;

		/// <summary>
		/// Testimonial (backed by strTestimonial) and CaseStudyText are separate strings, so
		/// filling one does not fill the other.
		/// </summary>
		private string strTestimonial;

		private bool boolIsTestimonial;

		private bool boolIsCaseStudy;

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

		/// <summary>
		/// isCaseStudy and isTestimonial start in lowercase, unlike the other properties, and code
		/// that uses them must match that spelling.
		/// </summary>
		public bool isCaseStudy
		{
			get
			{
				return boolIsCaseStudy;
			}
			set
			{
				boolIsCaseStudy = value;
			}
		}

		public bool isTestimonial
		{
			get
			{
				return boolIsTestimonial;
			}
			set
			{
				boolIsTestimonial = value;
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

		public int TestimonialType
		{
			get
			{
				return intTestimonialType;
			}
			set
			{
				intTestimonialType = value;
			}
		}

		public string CaseStudyDate
		{
			get
			{
				return strCaseStudyDate;
			}
			set
			{
				strCaseStudyDate = value;
			}
		}

		public string CaseStudyHeadline
		{
			get
			{
				return strCaseStudyHeadline;
			}
			set
			{
				strCaseStudyHeadline = value;
			}
		}

		public string CaseStudyID
		{
			get
			{
				return strCaseStudyID;
			}
			set
			{
				strCaseStudyID = value;
			}
		}

		public string CaseStudySummary
		{
			get
			{
				return strCaseStudySummary;
			}
			set
			{
				strCaseStudySummary = value;
			}
		}

		public string CaseStudyText
		{
			get
			{
				return strCaseStudyText;
			}
			set
			{
				strCaseStudyText = value;
			}
		}

		public string Testimonial
		{
			get
			{
				return strTestimonial;
			}
			set
			{
				strTestimonial = value;
			}
		}

		public string TestimonialSignature
		{
			get
			{
				return strTestimonialSignature;
			}
			set
			{
				strTestimonialSignature = value;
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
