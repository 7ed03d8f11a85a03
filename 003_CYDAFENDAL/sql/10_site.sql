-- CYDAFEN site procedures (MariaDB): drop-down lists, values, messages, main pages, logins,
-- sub (user) pages, newsletter recipients and enquiries. Called by the DAL files dbMainFunctions,
-- dbMainDropDownFunctions, dbMainValue, dbMainMessage, dbMainPage, dbMainUser, dbMainUserPage,
-- dbMainNLR and dbMainEnquiry, through MySqlConnector (CommandType.StoredProcedure).
--
-- Conventions:
-- * Each procedure declares exactly the parameter names its DAL method adds. MySqlConnector
--   requires every declared parameter to be supplied, so INSERTs have no ID and UPDATEs no NewID.
-- * Columns are always qualified with a table alias: inside a procedure an unqualified name equal
--   to a parameter name means the parameter.
-- * Reads return exactly the column names the DAL reads; "single item" reads return 0 or 1 row.
-- * Deletes are soft (Deleted = 1, DeletedBy, DeletedDate) and every read filters Deleted = 0.
-- * *GetAll procedures run the WHERE fragment (" AND ...") and ORDER BY fragment ("ORDER BY ...")
--   that the admin list controls build, as dynamic SQL. Tables are aliased with their own names
--   because the fragments may qualify columns (LoginDetails.Active).
--
-- The procedures are created with NO_BACKSLASH_ESCAPES added to sql_mode. A routine runs with the
-- sql_mode of its creation, so the dynamic SQL is parsed with it too: the callers only double
-- single quotes in search text, and a backslash must then stay an ordinary character.
SET NAMES utf8mb4;
SET @cydafen_saved_sql_mode = @@SESSION.sql_mode;
SET SESSION sql_mode = CONCAT_WS(',', NULLIF(@@SESSION.sql_mode, ''), 'NO_BACKSLASH_ESCAPES');

DELIMITER //

-- ---------------------------------------------------------------------------------------------
-- Drop-down reference (dbMainFunctions, dbMainDropDownFunctions)
-- ---------------------------------------------------------------------------------------------

-- Active rows of one type. dbMainFunctions sends the parameter as "@DropDownType".
CREATE OR REPLACE PROCEDURE MainGetDropDownReference(IN DropDownType INT)
BEGIN
  SELECT dd.DropDownID, dd.DropDownType, dd.DropDownValue, dd.SecondaryValue, dd.TextDisplay,
         dd.OrderBy, dd.Active
    FROM DropDownReference AS dd
   WHERE dd.DropDownType = DropDownType
     AND dd.Active = 1
   ORDER BY dd.OrderBy, dd.DropDownID;
END //

-- User types: DropDownType 3, DropDownValue = LoginDetails.LoginType as text ('0'..'3').
CREATE OR REPLACE PROCEDURE MainGetDropDownReferenceUserTypes()
BEGIN
  SELECT dd.DropDownID, dd.DropDownType, dd.DropDownValue, dd.TextDisplay, dd.OrderBy, dd.Active
    FROM DropDownReference AS dd
   WHERE dd.DropDownType = 3
     AND dd.Active = 1
   ORDER BY dd.OrderBy, dd.DropDownID;
END //

-- ---------------------------------------------------------------------------------------------
-- Values (dbMainValue): seeded rows, updated only
-- ---------------------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE MainAdminValueGet(IN MainValueID INT)
BEGIN
  SELECT mv.MainValueID, mv.MainValueDesc, mv.MainValueText
    FROM MainValue AS mv
   WHERE mv.MainValueID = MainValueID;
END //

CREATE OR REPLACE PROCEDURE MainAdminValueGetAll(IN WHEREclause TEXT, IN ORDERBYclause TEXT)
BEGIN
  SET @s = CONCAT('SELECT MainValue.MainValueID, MainValue.MainValueDesc, MainValue.MainValueText',
                  ' FROM MainValue AS MainValue WHERE 1=1 ',
                  IFNULL(WHEREclause, ''), ' ', IFNULL(ORDERBYclause, ''));
  PREPARE st FROM @s;
  EXECUTE st;
  DEALLOCATE PREPARE st;
END //

CREATE OR REPLACE PROCEDURE MainAdminValueUPDATE(IN MainValueID INT, IN MainValueText TEXT, IN UserID INT)
BEGIN
  UPDATE MainValue AS mv
     SET mv.MainValueText = MainValueText, mv.ModifiedBy = UserID, mv.ModifiedDate = NOW()
   WHERE mv.MainValueID = MainValueID;
END //

-- ---------------------------------------------------------------------------------------------
-- Messages (dbMainMessage): seeded rows, updated only
-- ---------------------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE MainAdminMessageGet(IN MessageID INT)
BEGIN
  SELECT mm.MessageID, mm.MessageDesc, mm.MessageText
    FROM MainMessage AS mm
   WHERE mm.MessageID = MessageID;
END //

CREATE OR REPLACE PROCEDURE MainAdminMessageGetAll(IN WHEREclause TEXT, IN ORDERBYclause TEXT)
BEGIN
  SET @s = CONCAT('SELECT MainMessage.MessageID, MainMessage.MessageDesc, MainMessage.MessageText',
                  ' FROM MainMessage AS MainMessage WHERE 1=1 ',
                  IFNULL(WHEREclause, ''), ' ', IFNULL(ORDERBYclause, ''));
  PREPARE st FROM @s;
  EXECUTE st;
  DEALLOCATE PREPARE st;
END //

CREATE OR REPLACE PROCEDURE MainAdminMessageUPDATE(IN MessageID INT, IN MessageText TEXT, IN UserID INT)
BEGIN
  UPDATE MainMessage AS mm
     SET mm.MessageText = MessageText, mm.ModifiedBy = UserID, mm.ModifiedDate = NOW()
   WHERE mm.MessageID = MessageID;
END //

-- ---------------------------------------------------------------------------------------------
-- Main pages (dbMainPage, table PageMain)
-- ---------------------------------------------------------------------------------------------

-- The page a site or admin screen shows, by name. PageMainName has a _ci collation, so the
-- match ignores case.
CREATE OR REPLACE PROCEDURE MainGetPageMain(IN PageMainName VARCHAR(100))
BEGIN
  SELECT pm.PageMainID, pm.PageMainName, pm.PageMainContent, pm.PageMainTitle, pm.PageMainMetaName,
         pm.PageMainMetaContent, pm.PageMainMetaTitle, pm.PageMainImage, pm.MenuStrucGroup, pm.Active
    FROM PageMain AS pm
   WHERE pm.PageMainName = PageMainName
   ORDER BY pm.PageMainID
   LIMIT 1;
END //

-- Admin edit: only the pages the admin may edit (PageViewInAdmin = 1).
CREATE OR REPLACE PROCEDURE MainAdminPageMainGet(IN PageMainID INT)
BEGIN
  SELECT pm.PageMainID, pm.PageMainName, pm.PageMainContent, pm.PageMainTitle, pm.PageMainMetaName,
         pm.PageMainMetaContent, pm.PageMainMetaTitle, pm.PageMainImage, pm.MenuStrucGroup, pm.Active
    FROM PageMain AS pm
   WHERE pm.PageMainID = PageMainID
     AND pm.PageViewInAdmin = 1;
END //

-- The caller's WHERE text may already contain " AND PageViewInAdmin = 1" (even twice).
CREATE OR REPLACE PROCEDURE MainAdminPageMainGetAll(IN WHEREclause TEXT, IN ORDERBYclause TEXT)
BEGIN
  SET @s = CONCAT('SELECT PageMain.PageMainID, PageMain.PageMainName, PageMain.PageMainContent,',
                  ' PageMain.PageMainTitle, PageMain.PageMainMetaName, PageMain.PageMainMetaTitle,',
                  ' PageMain.PageMainMetaContent, PageMain.MenuStrucGroup, PageMain.Active',
                  ' FROM PageMain AS PageMain WHERE PageMain.PageViewInAdmin = 1 ',
                  IFNULL(WHEREclause, ''), ' ', IFNULL(ORDERBYclause, ''));
  PREPARE st FROM @s;
  EXECUTE st;
  DEALLOCATE PREPARE st;
END //

-- The DAL sends no PageMainName or MenuStrucGroup, so a page added here has no name and
-- GetPageDetails cannot find it; it only appears in the admin list.
CREATE OR REPLACE PROCEDURE MainAdminPageMainINSERT(
  IN PageMainTitle VARCHAR(255), IN PageMainContent MEDIUMTEXT, IN PageMainMetaName VARCHAR(255),
  IN PageMainMetaContent TEXT, IN PageMainMetaTitle VARCHAR(255), IN PageMainImage VARCHAR(255),
  IN UserID INT)
BEGIN
  INSERT INTO PageMain (PageMainTitle, PageMainContent, PageMainMetaName, PageMainMetaContent,
                        PageMainMetaTitle, PageMainImage, Active, PageViewInAdmin, CreatedBy, CreatedDate)
  VALUES (PageMainTitle, PageMainContent, PageMainMetaName, PageMainMetaContent,
          PageMainMetaTitle, PageMainImage, 1, 1, UserID, NOW());
END //

CREATE OR REPLACE PROCEDURE MainAdminPageMainUPDATE(
  IN PageMainID INT, IN PageMainTitle VARCHAR(255), IN PageMainContent MEDIUMTEXT,
  IN PageMainMetaName VARCHAR(255), IN PageMainMetaContent TEXT, IN PageMainMetaTitle VARCHAR(255),
  IN PageMainImage VARCHAR(255), IN UserID INT)
BEGIN
  UPDATE PageMain AS pm
     SET pm.PageMainTitle = PageMainTitle, pm.PageMainContent = PageMainContent,
         pm.PageMainMetaName = PageMainMetaName, pm.PageMainMetaContent = PageMainMetaContent,
         pm.PageMainMetaTitle = PageMainMetaTitle, pm.PageMainImage = PageMainImage,
         pm.ModifiedBy = UserID, pm.ModifiedDate = NOW()
   WHERE pm.PageMainID = PageMainID
     AND pm.PageViewInAdmin = 1;
END //

-- ---------------------------------------------------------------------------------------------
-- Logins (dbMainUser, table LoginDetails). Passwords are stored and compared as plain text.
-- ---------------------------------------------------------------------------------------------

-- TextDisplay is the user-type name: the type-3 drop-down row whose DropDownValue is the
-- LoginType text. It is a subquery so a duplicated type row cannot repeat a login. The
-- fragments use LoginDetails.Active and LoginDetails.CreatedDate, and unqualified CreatedDate,
-- LoginType and Active in ORDER BY, which resolve to the select-list columns.
CREATE OR REPLACE PROCEDURE MainAdminLoginGetAll(IN WHEREclause TEXT, IN ORDERBYclause TEXT)
BEGIN
  SET @s = CONCAT('SELECT LoginDetails.LoginID, LoginDetails.LoginName, LoginDetails.LoginFirstname,',
                  ' LoginDetails.LoginSurname, LoginDetails.Active, LoginDetails.LoginType,',
                  ' LoginDetails.CreatedDate, LoginDetails.LoginLastLogin,',
                  ' IFNULL((SELECT UserType.TextDisplay FROM DropDownReference AS UserType',
                  ' WHERE UserType.DropDownType = 3',
                  ' AND UserType.DropDownValue = CAST(LoginDetails.LoginType AS CHAR)',
                  ' ORDER BY UserType.OrderBy, UserType.DropDownID LIMIT 1), '''') AS TextDisplay',
                  ' FROM LoginDetails AS LoginDetails WHERE LoginDetails.Deleted = 0 ',
                  IFNULL(WHEREclause, ''), ' ', IFNULL(ORDERBYclause, ''));
  PREPARE st FROM @s;
  EXECUTE st;
  DEALLOCATE PREPARE st;
END //

CREATE OR REPLACE PROCEDURE MainAdminLoginGet(IN LoginID INT)
BEGIN
  SELECT ld.LoginID, ld.LoginName, ld.LoginFirstname, ld.LoginSurname, ld.Active, ld.LoginType,
         ld.CreatedDate, ld.LoginLastLogin
    FROM LoginDetails AS ld
   WHERE ld.LoginID = LoginID
     AND ld.Deleted = 0;
END //

CREATE OR REPLACE PROCEDURE MainAdminLoginDelete(IN LoginID INT, IN UserID INT)
BEGIN
  UPDATE LoginDetails AS ld
     SET ld.Deleted = 1, ld.DeletedBy = UserID, ld.DeletedDate = NOW()
   WHERE ld.LoginID = LoginID
     AND ld.Deleted = 0;
END //

-- One row when a non-deleted login has this name (SaveItem then answers "already exists").
CREATE OR REPLACE PROCEDURE LoginExists(IN LoginName VARCHAR(100))
BEGIN
  SELECT ld.LoginID
    FROM LoginDetails AS ld
   WHERE ld.LoginName = LoginName
     AND ld.Deleted = 0
   ORDER BY ld.LoginID
   LIMIT 1;
END //

-- The new login has no password until MainAdminLoginUPDATEPassword sets one.
CREATE OR REPLACE PROCEDURE MainAdminLoginINSERT(
  IN LoginName VARCHAR(100), IN LoginFirstname VARCHAR(100), IN LoginSurname VARCHAR(100),
  IN LoginType INT, IN Active INT, IN UserID INT)
BEGIN
  INSERT INTO LoginDetails (LoginName, LoginFirstname, LoginSurname, LoginType, Active,
                            CreatedBy, CreatedDate)
  VALUES (LoginName, LoginFirstname, LoginSurname, LoginType, Active, UserID, NOW());
END //

CREATE OR REPLACE PROCEDURE MainAdminLoginUPDATE(
  IN LoginID INT, IN LoginName VARCHAR(100), IN LoginFirstname VARCHAR(100),
  IN LoginSurname VARCHAR(100), IN LoginType INT, IN Active INT, IN UserID INT)
BEGIN
  UPDATE LoginDetails AS ld
     SET ld.LoginName = LoginName, ld.LoginFirstname = LoginFirstname, ld.LoginSurname = LoginSurname,
         ld.LoginType = LoginType, ld.Active = Active, ld.ModifiedBy = UserID, ld.ModifiedDate = NOW()
   WHERE ld.LoginID = LoginID
     AND ld.Deleted = 0;
END //

-- The DAL sends no UserID here, so ModifiedBy is left as it is.
CREATE OR REPLACE PROCEDURE MainAdminLoginUPDATEPassword(IN LoginID INT, IN LoginPWD VARCHAR(255))
BEGIN
  UPDATE LoginDetails AS ld
     SET ld.LoginPWD = LoginPWD, ld.ModifiedDate = NOW()
   WHERE ld.LoginID = LoginID
     AND ld.Deleted = 0;
END //

-- One row for an active, non-deleted login with this name and password, else none; success
-- stamps LoginLastLogin. The name matches case-insensitively, the password byte for byte.
CREATE OR REPLACE PROCEDURE LoginCheck(IN LoginName VARCHAR(100), IN LoginPWD VARCHAR(255))
BEGIN
  DECLARE vLoginID INT DEFAULT NULL;

  SET vLoginID = (SELECT ld.LoginID
                    FROM LoginDetails AS ld
                   WHERE ld.LoginName = LoginName
                     AND CAST(ld.LoginPWD AS BINARY) = CAST(LoginPWD AS BINARY)
                     AND ld.Active = 1
                     AND ld.Deleted = 0
                   ORDER BY ld.LoginID
                   LIMIT 1);

  IF vLoginID IS NOT NULL THEN
    UPDATE LoginDetails AS ld SET ld.LoginLastLogin = NOW() WHERE ld.LoginID = vLoginID;
  END IF;

  SELECT ld.LoginID, ld.LoginName, ld.LoginType, ld.LoginFirstname, ld.LoginSurname
    FROM LoginDetails AS ld
   WHERE ld.LoginID = vLoginID;
END //

-- ---------------------------------------------------------------------------------------------
-- Sub (user) pages (dbMainUserPage, table PageUser)
-- ---------------------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE MainAdminPageUserGet(IN PageUserID INT)
BEGIN
  SELECT pu.PageUserID, pu.PageUserName, pu.PageUserContent, pu.PageUserTitle, pu.PageUserMetaName,
         pu.PageUserMetaContent, pu.PageUserMetaTitle, pu.PageMainImage, pu.CategoryID,
         pu.PageMainBullet, pu.Active
    FROM PageUser AS pu
   WHERE pu.PageUserID = PageUserID
     AND pu.Deleted = 0;
END //

-- The public page. Inactive pages are returned too: the site shows message 3 for them.
-- DropDownValue is the CSS style of the page's category (MainCategory.CategoryStyleID ->
-- DropDownReference type 5), '' when there is none.
CREATE OR REPLACE PROCEDURE MainPageUserWithStyleGet(IN PageUserID INT)
BEGIN
  SELECT pu.PageUserID, pu.PageUserName, pu.PageUserContent, pu.PageUserTitle, pu.PageUserMetaName,
         pu.PageUserMetaContent, pu.PageUserMetaTitle, pu.PageMainImage, pu.CategoryID,
         pu.PageMainBullet, pu.Active, IFNULL(dd.DropDownValue, '') AS DropDownValue
    FROM PageUser AS pu
    LEFT JOIN MainCategory AS mc ON mc.CategoryID = pu.CategoryID
    LEFT JOIN DropDownReference AS dd ON dd.DropDownID = mc.CategoryStyleID AND dd.DropDownType = 5
   WHERE pu.PageUserID = PageUserID
     AND pu.Deleted = 0;
END //

-- Fragments use unqualified PageUserTitle, PageUserContent, CategoryID and Active.
CREATE OR REPLACE PROCEDURE MainAdminPageUserGetAll(IN WHEREclause TEXT, IN ORDERBYclause TEXT)
BEGIN
  SET @s = CONCAT('SELECT PageUser.PageUserID, PageUser.PageUserName, PageUser.PageUserContent,',
                  ' PageUser.PageUserTitle, PageUser.PageUserMetaName, PageUser.PageUserMetaContent,',
                  ' PageUser.PageUserMetaTitle, PageUser.PageMainImage, PageUser.CategoryID,',
                  ' PageUser.PageMainBullet, PageUser.Active',
                  ' FROM PageUser AS PageUser WHERE PageUser.Deleted = 0 ',
                  IFNULL(WHEREclause, ''), ' ', IFNULL(ORDERBYclause, ''));
  PREPARE st FROM @s;
  EXECUTE st;
  DEALLOCATE PREPARE st;
END //

CREATE OR REPLACE PROCEDURE MainAdminPageUserDELETE(IN PageUserID INT, IN UserID INT)
BEGIN
  UPDATE PageUser AS pu
     SET pu.Deleted = 1, pu.DeletedBy = UserID, pu.DeletedDate = NOW()
   WHERE pu.PageUserID = PageUserID
     AND pu.Deleted = 0;
END //

CREATE OR REPLACE PROCEDURE MainAdminPageUserINSERT(
  IN PageUserTitle VARCHAR(255), IN PageUserContent MEDIUMTEXT, IN PageUserMetaName VARCHAR(255),
  IN PageUserMetaContent TEXT, IN PageMainImage VARCHAR(255), IN PageMainBullet MEDIUMTEXT,
  IN CategoryID INT, IN Active INT, IN UserID INT, IN PageUserMetaTitle VARCHAR(255))
BEGIN
  INSERT INTO PageUser (PageUserTitle, PageUserContent, PageUserMetaName, PageUserMetaContent,
                        PageUserMetaTitle, PageMainImage, PageMainBullet, CategoryID, Active,
                        CreatedBy, CreatedDate)
  VALUES (PageUserTitle, PageUserContent, PageUserMetaName, PageUserMetaContent,
          PageUserMetaTitle, PageMainImage, PageMainBullet, CategoryID, Active,
          UserID, NOW());
END //

CREATE OR REPLACE PROCEDURE MainAdminPageUserUPDATE(
  IN PageUserID INT, IN PageUserTitle VARCHAR(255), IN PageUserContent MEDIUMTEXT,
  IN PageUserMetaName VARCHAR(255), IN PageUserMetaContent TEXT, IN PageMainImage VARCHAR(255),
  IN PageMainBullet MEDIUMTEXT, IN CategoryID INT, IN Active INT, IN UserID INT,
  IN PageUserMetaTitle VARCHAR(255))
BEGIN
  UPDATE PageUser AS pu
     SET pu.PageUserTitle = PageUserTitle, pu.PageUserContent = PageUserContent,
         pu.PageUserMetaName = PageUserMetaName, pu.PageUserMetaContent = PageUserMetaContent,
         pu.PageUserMetaTitle = PageUserMetaTitle, pu.PageMainImage = PageMainImage,
         pu.PageMainBullet = PageMainBullet, pu.CategoryID = CategoryID, pu.Active = Active,
         pu.ModifiedBy = UserID, pu.ModifiedDate = NOW()
   WHERE pu.PageUserID = PageUserID
     AND pu.Deleted = 0;
END //

-- The active pages of one category, for the IT services panel.
CREATE OR REPLACE PROCEDURE projPagesITServices(IN CategoryID INT)
BEGIN
  SELECT pu.PageUserID, pu.PageUserTitle, pu.CategoryID
    FROM PageUser AS pu
   WHERE pu.CategoryID = CategoryID
     AND pu.Active = 1
     AND pu.Deleted = 0
   ORDER BY pu.PageUserTitle, pu.PageUserID;
END //

-- ---------------------------------------------------------------------------------------------
-- Newsletter recipients (dbMainNLR, table MainNewsLetterRecipients)
-- ---------------------------------------------------------------------------------------------

-- Fragments use unqualified NLREmail, NLRName and CreatedDate.
CREATE OR REPLACE PROCEDURE MainAdminNLRGetAll(IN WHEREclause TEXT, IN ORDERBYclause TEXT)
BEGIN
  SET @s = CONCAT('SELECT MainNewsLetterRecipients.NLRID, MainNewsLetterRecipients.NLRName,',
                  ' MainNewsLetterRecipients.NLREmail, MainNewsLetterRecipients.CreatedDate',
                  ' FROM MainNewsLetterRecipients AS MainNewsLetterRecipients',
                  ' WHERE MainNewsLetterRecipients.Deleted = 0 ',
                  IFNULL(WHEREclause, ''), ' ', IFNULL(ORDERBYclause, ''));
  PREPARE st FROM @s;
  EXECUTE st;
  DEALLOCATE PREPARE st;
END //

CREATE OR REPLACE PROCEDURE MainAdminNLRGet(IN NLRID INT)
BEGIN
  SELECT r.NLRID, r.NLRName, r.NLREmail, r.CreatedDate
    FROM MainNewsLetterRecipients AS r
   WHERE r.NLRID = NLRID
     AND r.Deleted = 0;
END //

-- One row when a non-deleted recipient has this e-mail (case and outer spaces ignored).
CREATE OR REPLACE PROCEDURE MainAdminNLRCheckEmailExists(IN EmailAddress VARCHAR(255))
BEGIN
  SELECT r.NLRID
    FROM MainNewsLetterRecipients AS r
   WHERE TRIM(r.NLREmail) = TRIM(EmailAddress)
     AND r.Deleted = 0
   ORDER BY r.NLRID
   LIMIT 1;
END //

CREATE OR REPLACE PROCEDURE MainAdminNLRDelete(IN NLRID INT, IN UserID INT)
BEGIN
  UPDATE MainNewsLetterRecipients AS r
     SET r.Deleted = 1, r.DeletedBy = UserID, r.DeletedDate = NOW()
   WHERE r.NLRID = NLRID
     AND r.Deleted = 0;
END //

CREATE OR REPLACE PROCEDURE MainAdminNLRINSERT(IN NLRName VARCHAR(255), IN NLREmail VARCHAR(255), IN UserID INT)
BEGIN
  INSERT INTO MainNewsLetterRecipients (NLRName, NLREmail, Active, CreatedBy, CreatedDate)
  VALUES (NLRName, NLREmail, 1, UserID, NOW());
END //

CREATE OR REPLACE PROCEDURE MainAdminNLRUPDATE(IN NLRID INT, IN NLRName VARCHAR(255), IN NLREmail VARCHAR(255), IN UserID INT)
BEGIN
  UPDATE MainNewsLetterRecipients AS r
     SET r.NLRName = NLRName, r.NLREmail = NLREmail, r.ModifiedBy = UserID, r.ModifiedDate = NOW()
   WHERE r.NLRID = NLRID
     AND r.Deleted = 0;
END //

-- ---------------------------------------------------------------------------------------------
-- Enquiries (dbMainEnquiry, table MainEnquiry)
-- ---------------------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE MainAdminEnquiryGet(IN EnquiryID INT)
BEGIN
  SELECT e.EnquiryID, e.EnquiryName, e.BusinessName, e.Ad1, e.Ad2, e.Ad3, e.Town, e.County,
         e.Postcode, e.BusinessDesc, e.EnquiryEmail, e.EnquiryTelephone, e.EnquiryMobile,
         e.EnquiryFax, e.EnquiryMessage, e.CreatedDate, e.EnquiryStatus
    FROM MainEnquiry AS e
   WHERE e.EnquiryID = EnquiryID
     AND e.Deleted = 0;
END //

-- Fragments use unqualified EnquiryType, EnquiryName, EnquiryEmail, EnquiryTelephone,
-- CreatedDate and EnquiryStatus.
CREATE OR REPLACE PROCEDURE MainAdminEnquiryGetAll(IN WHEREclause TEXT, IN ORDERBYclause TEXT)
BEGIN
  SET @s = CONCAT('SELECT MainEnquiry.EnquiryID, MainEnquiry.EnquiryName, MainEnquiry.BusinessName,',
                  ' MainEnquiry.Town, MainEnquiry.EnquiryTelephone, MainEnquiry.EnquiryMobile,',
                  ' MainEnquiry.EnquiryFax, MainEnquiry.EnquiryEmail, MainEnquiry.EnquiryMessage,',
                  ' MainEnquiry.CreatedDate, MainEnquiry.EnquiryStatus',
                  ' FROM MainEnquiry AS MainEnquiry WHERE MainEnquiry.Deleted = 0 ',
                  IFNULL(WHEREclause, ''), ' ', IFNULL(ORDERBYclause, ''));
  PREPARE st FROM @s;
  EXECUTE st;
  DEALLOCATE PREPARE st;
END //

CREATE OR REPLACE PROCEDURE MainAdminEnquiryDelete(IN EnquiryID INT, IN UserID INT)
BEGIN
  UPDATE MainEnquiry AS e
     SET e.Deleted = 1, e.DeletedBy = UserID, e.DeletedDate = NOW()
   WHERE e.EnquiryID = EnquiryID
     AND e.Deleted = 0;
END //

-- The contact form sends EnquiryType 'S' (the admin list shows those) and the enquiry's title as
-- EnquiryStatus; CompanyName goes to BusinessName.
CREATE OR REPLACE PROCEDURE MainAdminEnquiryINSERT(
  IN EnquiryName VARCHAR(255), IN EnquiryEmail VARCHAR(255), IN EnquiryTelephone VARCHAR(50),
  IN EnquiryFax VARCHAR(50), IN EnquiryMessage TEXT, IN EnquiryStatus VARCHAR(255),
  IN CompanyName VARCHAR(255), IN Town VARCHAR(255), IN County VARCHAR(255),
  IN Postcode VARCHAR(20), IN EnquiryNotes TEXT, IN EnquiryType VARCHAR(255), IN UserID INT,
  OUT NewID INT)
BEGIN
  INSERT INTO MainEnquiry (EnquiryName, BusinessName, Town, County, Postcode, EnquiryEmail,
                           EnquiryTelephone, EnquiryFax, EnquiryMessage, EnquiryNotes,
                           EnquiryStatus, EnquiryType, CreatedBy, CreatedDate)
  VALUES (EnquiryName, CompanyName, Town, County, Postcode, EnquiryEmail,
          EnquiryTelephone, EnquiryFax, EnquiryMessage, EnquiryNotes,
          EnquiryStatus, EnquiryType, UserID, NOW());
  SET NewID = LAST_INSERT_ID();
END //

DELIMITER ;

SET SESSION sql_mode = @cydafen_saved_sql_mode;
