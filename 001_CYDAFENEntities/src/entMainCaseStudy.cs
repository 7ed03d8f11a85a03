/*
 * Holds one case study record as plain data. Each public property reads and writes its own private
 * field with no checks, conversion or events, so a caller gets back exactly what it assigned.
 * Dates are kept as strings, so any parsing or formatting happens wherever the object is filled or
 * read.
 */
namespace CYDAFEN.Entities
{
    public class entMainCaseStudy
    {
        /// <summary>
        /// The identifier is a string, unlike the integer keys of the login and message classes,
        /// and it stays null until assigned.
        /// </summary>
        string strCaseStudyID;
        public string CaseStudyID { get => strCaseStudyID; set => strCaseStudyID = value; }

        string strCaseStudyHeadline;
        public string CaseStudyHeadline { get => strCaseStudyHeadline; set => strCaseStudyHeadline = value; }

        string strCaseStudySummary;
        public string CaseStudySummary { get => strCaseStudySummary; set => strCaseStudySummary = value; }

        string strCaseStudyText;
        public string CaseStudyText { get => strCaseStudyText; set => strCaseStudyText = value; }

        string strCaseStudyDate;
        public string CaseStudyDate { get => strCaseStudyDate; set => strCaseStudyDate = value; }

        string strThumbImage;
        public string ThumbImage { get => strThumbImage; set => strThumbImage = value; }
        string strMainImage;

        public string MainImage { get => strMainImage; set => strMainImage = value; }

        string strTestimonial;
        public string Testimonial { get => strTestimonial; set => strTestimonial = value; }

        string strTestimonialSignature;
        public string TestimonialSignature { get => strTestimonialSignature; set => strTestimonialSignature = value; }

        /// <summary>
        /// CaseStudyType, Active and Deleted are plain integers with no range check, and each reads
        /// as 0 until set.
        /// </summary>
        int intCaseStudyType;
        public int CaseStudyType { get => intCaseStudyType; set => intCaseStudyType = value; }

        int intActive;
        public int Active { get => intActive; set => intActive = value; }

        int intDeleted;
        public int Deleted { get => intDeleted; set => intDeleted = value; }

        string strCreatedBy;
        public string CreatedBy { get => strCreatedBy; set => strCreatedBy = value; }

        string strCreatedDate;
        public string CreatedDate { get => strCreatedDate; set => strCreatedDate = value; }

        string strDeletedBy;
        public string DeletedBy { get => strDeletedBy; set => strDeletedBy = value; }

        string strDeletedDate;
        public string DeletedDate { get => strDeletedDate; set => strDeletedDate = value; }

        string strModifiedBy;
        public string ModifiedBy { get => strModifiedBy; set => strModifiedBy = value; }
        string strModifiedDate;
        public string ModifiedDate { get => strModifiedDate; set => strModifiedDate = value; }

        /// <summary>
        /// These two flags are independent of CaseStudyType and of each other. Setting one changes
        /// neither the other nor the type, so a record can carry any combination, and both start
        /// false.
        /// </summary>
        bool boolIsTestimonial;
        public bool isTestimonial { get => boolIsTestimonial; set => boolIsTestimonial = value; }
        bool boolIsCaseStudy;
        public bool isCaseStudy { get => boolIsCaseStudy; set => boolIsCaseStudy = value; }
    }

}
