/*
 * Holds one enquiry record as plain data. Every property gets and sets its own private field with
 * no validation, trimming or formatting, so values come back exactly as assigned. It carries
 * contact details, message text, notes, a free-text status and the same audit fields as the other
 * records. All dates are strings, and the Active and Deleted flags are integers that read 0 until
 * set.
 */
namespace CYDAFEN.Entities
{
    public class entMainEnquiry
    {
        /// <summary>
        /// The identifier is a string and starts null, and nothing here generates or checks it.
        /// </summary>
        string strEnquiryID;
        public string EnquiryID { get => strEnquiryID; set => strEnquiryID = value; }

        string strEnquiryName;
        public string EnquiryName { get => strEnquiryName; set => strEnquiryName = value; }

        string strBusinessName;
        public string BusinessName { get => strBusinessName; set => strBusinessName = value; }

        /// <summary>
        /// Ad1 to Ad5 are five separate optional string slots stored in order, with Postcode kept
        /// apart from them, and any slot left unset reads null.
        /// </summary>
        string strAd1;
        public string Ad1 { get => strAd1; set => strAd1 = value; }

        string strAd2;
        public string Ad2 { get => strAd2; set => strAd2 = value; }


        string strAd3;
        public string Ad3 { get => strAd3; set => strAd3 = value; }


        string strAd4;
        public string Ad4 { get => strAd4; set => strAd4 = value; }


        string strAd5;
        public string Ad5 { get => strAd5; set => strAd5 = value; }


        string strPostcode;
        public string Postcode { get => strPostcode; set => strPostcode = value; }


        string strBusinessDesc;
        public string BusinessDesc { get => strBusinessDesc; set => strBusinessDesc = value; }

        /// <summary>
        /// The three contact number properties carry an Enquiry prefix that their fields lack, so
        /// the property and field names differ when tracing storage.
        /// </summary>
        string strTelephone;
        public string EnquiryTelephone { get => strTelephone; set => strTelephone = value; }

        string strMobile;
        public string EnquiryMobile { get => strMobile; set => strMobile = value; }

        string strFaxNo;
        public string EnquiryFaxNo { get => strFaxNo; set => strFaxNo = value; }

        string strEnquiryEmail;
        public string EnquiryEmail { get => strEnquiryEmail; set => strEnquiryEmail = value; }

        string strEnquiryMessage;
        public string EnquiryMessage { get => strEnquiryMessage; set => strEnquiryMessage = value; }

        string strEnquiryNotes;
        public string EnquiryNotes { get => strEnquiryNotes; set => strEnquiryNotes = value; }

        /// <summary>
        /// EnquiryStatus is free text, so any value is accepted and no order of status changes is
        /// enforced here.
        /// </summary>
        string strEnquiryStatus;
        public string EnquiryStatus { get => strEnquiryStatus; set => strEnquiryStatus = value; }

        string strTextDisplay;
        public string TextDisplay { get => strTextDisplay; set => strTextDisplay = value; }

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
    }

}
