/*
 * Holds one editable message text, keyed by an integer MessageID and described by MessageDesc. It
 * keeps only last-modified audit fields, with no created or deleted fields, and each property
 * passes straight through to its field.
 */
namespace CYDAFEN.Entities
{
    public class entMainMessage
    {
        int intMessageID;
        public int MessageID { get => intMessageID; set => intMessageID = value; }

        string strMessageDesc;
        public string MessageDesc { get => strMessageDesc; set => strMessageDesc = value; }

        string strMessageText;
        public string MessageText { get => strMessageText; set => strMessageText = value; }

        string strModifiedBy;
        public string ModifiedBy { get => strModifiedBy; set => strModifiedBy = value; }
        string strModifiedDate;
        public string ModifiedDate { get => strModifiedDate; set => strModifiedDate = value; }
    }

}
