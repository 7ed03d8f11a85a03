/*
 * Holds one category record. By inheriting the drop-down item class it also carries that class's
 * ID, value, display text, secondary value and ordering fields, which are stored separately from
 * the category's own fields. Every property passes straight through to a private field with no
 * validation. The category IDs are integers while the inherited DropDownID is a string, and
 * nothing here keeps the two in step.
 */
namespace CYDAFEN.Entities
{
    public class entmainCategory : entMainDropDown
    {
        int intCategoryID;
        public int CategoryID { get => intCategoryID; set => intCategoryID = value; }

        string strCategoryName;
        public string CategoryName { get => strCategoryName; set => strCategoryName = value; }

        /// <summary>
        /// ParentCategoryID and CountOfSubs are plain integers set by whoever fills the object. The
        /// count is not computed from any children, and both read 0 until set.
        /// </summary>
        int intParentCategoryID;
        public int ParentCategoryID { get => intParentCategoryID; set => intParentCategoryID = value; }

        int intCountOfSubs;
        public int CountOfSubs { get => intCountOfSubs; set => intCountOfSubs = value; }

        string strCategorySummary;
        public string CategorySummary { get => strCategorySummary; set => strCategorySummary = value; }

        string strBulletList;
        public string BulletList { get => strBulletList; set => strBulletList = value; }

        string strThumbImage;
        public string ThumbImage { get => strThumbImage; set => strThumbImage = value; }

        string strMetaDescription;
        public string MetaDescription { get => strMetaDescription; set => strMetaDescription = value; }

        int intCategoryStyleID;
        public int CategoryStyleID { get => intCategoryStyleID; set => intCategoryStyleID = value; }

        string strMetaTitleBar;
        public string MetaTitleBar { get => strMetaTitleBar; set => strMetaTitleBar = value; }

        string strCategoryAdminTitle;
        public string CategoryAdminTitle { get => strCategoryAdminTitle; set => strCategoryAdminTitle = value; }

        /// <summary>
        /// This Active hides the inherited Active and has its own field. A value set through an
        /// entMainDropDown reference is not seen through an entmainCategory reference, and the
        /// reverse also holds.
        /// </summary>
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
