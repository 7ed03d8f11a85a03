/*
 * Holds one drop-down item as string properties over private fields, plus an integer Active flag
 * that reads 0 until set. The category class derives from this class and inherits these members.
 */
namespace CYDAFEN.Entities
{
    public class entMainDropDown
    {
        string strDropDownID;
        public string DropDownID { get => strDropDownID; set => strDropDownID = value; }

        string strDropDownType;
        public string DropDownType { get => strDropDownType; set => strDropDownType = value; }

        string strValue;
        public string DropDownValue { get => strValue; set => strValue = value; }

        string strTextDisplay;
        public string TextDisplay { get => strTextDisplay; set => strTextDisplay = value; }

        string strSecondaryValue;
        public string SecondaryValue { get => strSecondaryValue; set => strSecondaryValue = value; }

        /// <summary>
        /// OrderBy is a string, so if it holds numbers, text ordering puts "10" before "2".
        /// </summary>
        string strOrderBy;
        public string OrderBy { get => strOrderBy; set => strOrderBy = value; }

        int intActive;
        public int Active { get => intActive; set => intActive = value; }
    }

}
