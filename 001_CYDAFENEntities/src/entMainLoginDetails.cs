/*
 * Holds one login account record as plain data, pairing an integer LoginID with name, type and
 * last-login fields and the usual audit fields. Every property reads and writes its own private
 * field with no checks. All dates, including LastLogin, are strings rather than date values.
 */
namespace CYDAFEN.Entities
{
    public class entMainLoginDetails
    {
        /// <summary>
        /// LoginID is an int, so an unset record reads 0 rather than null, and this property alone
        /// cannot tell an unset ID from a real 0.
        /// </summary>
        int intLoginID;
        public int LoginID { get => intLoginID; set => intLoginID = value; }

        string strLoginName;
        public string LoginName { get => strLoginName; set => strLoginName = value; }

        /// <summary>
        /// Firstname and Surname are backed by fields named with a Login prefix, so the property
        /// and field names differ.
        /// </summary>
        string strLoginFirstname;
        public string Firstname { get => strLoginFirstname; set => strLoginFirstname = value; }

        string strLoginSurname;
        public string Surname { get => strLoginSurname; set => strLoginSurname = value; }

        string strLoginType;
        public string LoginType { get => strLoginType; set => strLoginType = value; }

        string strLoginLastLogin;
        public string LastLogin { get => strLoginLastLogin; set => strLoginLastLogin = value; }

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
