-- CYDAFEN catalogue procedures (MariaDB): categories, products, their news/case-study links and
-- the generic selector boxes. Called by 003_CYDAFENDAL/src/dbMainCategory.vb, dbMainProduct.vb and
-- dbMainSelectorBox.vb through MySqlConnector, which matches parameters by name: each procedure
-- declares only the parameters its DAL method sends. Deletes are soft (Deleted = 1).
-- The admin lists send WHERE / ORDER BY fragments that run as dynamic SQL; the procedures are
-- created with NO_BACKSLASH_ESCAPES so a backslash in search text (callers double only ') stays
-- a plain character. The session's sql_mode is restored at the end of the file.
SET NAMES utf8mb4;
SET @cydafen_saved_sql_mode = @@SESSION.sql_mode;
SET SESSION sql_mode = CONCAT_WS(',', NULLIF(@@SESSION.sql_mode, ''), 'NO_BACKSLASH_ESCAPES');

DELIMITER //

-- ------------------------------------------------------------------------------------------------
-- Categories (dbMainCategory.vb)
-- ------------------------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE MainAdminCategoryGet(IN CategoryID INT)
BEGIN
  SELECT c.CategoryID, c.CategoryName, c.ParentCategoryID, c.CountOfSubs, c.CategorySummary,
         c.BulletList, c.ThumbImage, c.Active, c.MetaDescription, c.MetaTitleBar,
         c.CategoryStyleID, IFNULL(d.DropDownValue, '') AS DropDownValue
    FROM MainCategory AS c
    LEFT JOIN DropDownReference AS d ON d.DropDownID = c.CategoryStyleID
   WHERE c.CategoryID = CategoryID AND c.Deleted = 0;
END //

-- Column order matters: dbMainSelectorBox reads ordinals 0, 1 and 3. CategoryPageTitle is never
-- written by the admin, so it falls back to CategoryName (it labels the user-page category list).
CREATE OR REPLACE PROCEDURE MainAdminCategoryGetAll(IN WHEREclause TEXT, IN ORDERBYclause TEXT)
BEGIN
  SET @cydafen_sql = CONCAT(
    'SELECT mainCategory.CategoryID, mainCategory.CategoryName, ',
    'IFNULL(NULLIF(mainCategory.CategoryPageTitle, ''''), mainCategory.CategoryName) ',
    'AS CategoryPageTitle, ',
    'mainCategory.ParentCategoryID, mainCategory.CountOfSubs, mainCategory.CategorySummary, ',
    'mainCategory.BulletList, mainCategory.ThumbImage, mainCategory.Active, ',
    'mainCategory.MetaDescription, mainCategory.MetaTitleBar, mainCategory.CategoryStyleID ',
    'FROM MainCategory AS mainCategory WHERE mainCategory.Deleted = 0 ',
    IFNULL(WHEREclause, ''), ' ', IFNULL(ORDERBYclause, ''));
  PREPARE cydafen_stmt FROM @cydafen_sql;
  EXECUTE cydafen_stmt;
  DEALLOCATE PREPARE cydafen_stmt;
END //

CREATE OR REPLACE PROCEDURE MainAdminCategoryUPDATECountOfSubs(IN ParentCategoryID INT)
BEGIN
  UPDATE MainCategory AS c
     SET c.CountOfSubs = (SELECT COUNT(*) FROM MainCategory AS s
                           WHERE s.ParentCategoryID = ParentCategoryID AND s.Deleted = 0)
   WHERE c.CategoryID = ParentCategoryID;
END //

CREATE OR REPLACE PROCEDURE MainAdminCategoryDelete(IN CategoryID INT, IN UserID INT)
BEGIN
  UPDATE MainCategory AS c
     SET c.Deleted = 1, c.DeletedBy = UserID, c.DeletedDate = NOW()
   WHERE c.CategoryID = CategoryID AND c.Deleted = 0;
END //

CREATE OR REPLACE PROCEDURE MainAdminCategoryINSERT(
  IN CategoryName VARCHAR(255), IN ParentCategoryID INT, IN CategorySummary MEDIUMTEXT,
  IN BulletList MEDIUMTEXT, IN ThumbImage VARCHAR(255), IN Active INT, IN UserID INT,
  IN MetaTitleBar VARCHAR(255), IN MetaDescription TEXT, IN CategoryStyleID INT)
BEGIN
  INSERT INTO MainCategory (CategoryName, ParentCategoryID, CategorySummary, BulletList,
                            ThumbImage, Active, MetaTitleBar, MetaDescription, CategoryStyleID,
                            CreatedBy, CreatedDate)
  VALUES (CategoryName, IFNULL(ParentCategoryID, 0), CategorySummary, BulletList,
          ThumbImage, IFNULL(Active, 1), MetaTitleBar, MetaDescription, IFNULL(CategoryStyleID, 0),
          UserID, NOW());
END //

CREATE OR REPLACE PROCEDURE MainAdminCategoryUPDATE(
  IN CategoryID INT, IN CategoryName VARCHAR(255), IN ParentCategoryID INT,
  IN CategorySummary MEDIUMTEXT, IN BulletList MEDIUMTEXT, IN ThumbImage VARCHAR(255),
  IN Active INT, IN UserID INT, IN MetaTitleBar VARCHAR(255), IN MetaDescription TEXT,
  IN CategoryStyleID INT)
BEGIN
  UPDATE MainCategory AS c
     SET c.CategoryName = CategoryName, c.ParentCategoryID = IFNULL(ParentCategoryID, 0),
         c.CategorySummary = CategorySummary, c.BulletList = BulletList, c.ThumbImage = ThumbImage,
         c.Active = IFNULL(Active, c.Active), c.MetaTitleBar = MetaTitleBar,
         c.MetaDescription = MetaDescription, c.CategoryStyleID = IFNULL(CategoryStyleID, 0),
         c.ModifiedBy = UserID, c.ModifiedDate = NOW()
   WHERE c.CategoryID = CategoryID AND c.Deleted = 0;
END //

-- The "IT services" child (IsUnique = 1) of the category the page shows.
CREATE OR REPLACE PROCEDURE projGetITServiceDetail(IN ParentCategoryID INT)
BEGIN
  SELECT c.CategoryID, c.CategoryName, c.ParentCategoryID, c.CountOfSubs, c.CategorySummary,
         c.BulletList, c.ThumbImage, c.Active, c.MetaDescription, c.MetaTitleBar,
         c.CategoryStyleID, IFNULL(d.DropDownValue, '') AS DropDownValue
    FROM MainCategory AS c
    LEFT JOIN DropDownReference AS d ON d.DropDownID = c.CategoryStyleID
   WHERE c.ParentCategoryID = ParentCategoryID AND c.IsUnique = 1
     AND c.Active = 1 AND c.Deleted = 0
   ORDER BY c.OrderBy, c.CategoryID
   LIMIT 1;
END //

-- News and case-study (and testimonial) category links.

CREATE OR REPLACE PROCEDURE MainAdminNews_CategoryDelete(IN NewsID INT)
BEGIN
  DELETE FROM MainNews_Category WHERE MainNews_Category.NewsID = NewsID;
END //

CREATE OR REPLACE PROCEDURE MainAdminNews_CategoryINSERT(
  IN NewsID INT, IN CategoryID INT, IN ParentCategoryID INT)
BEGIN
  INSERT INTO MainNews_Category (NewsID, CategoryID, ParentCategoryID)
  VALUES (NewsID, CategoryID, ParentCategoryID);
END //

CREATE OR REPLACE PROCEDURE MainAdminNews_CategoryGetSelected(
  IN ParentCategoryID INT, IN NewsID INT)
BEGIN
  SELECT DISTINCT l.CategoryID
    FROM MainNews_Category AS l
   WHERE l.NewsID = NewsID AND l.ParentCategoryID = ParentCategoryID
   ORDER BY l.CategoryID;
END //

CREATE OR REPLACE PROCEDURE MainAdminCaseStudy_CategoryDelete(IN CaseStudyID INT)
BEGIN
  DELETE FROM MainCaseStudy_Category WHERE MainCaseStudy_Category.CaseStudyID = CaseStudyID;
END //

CREATE OR REPLACE PROCEDURE MainAdminCaseStudy_CategoryINSERT(
  IN CaseStudyID INT, IN CategoryID INT, IN ParentCategoryID INT)
BEGIN
  INSERT INTO MainCaseStudy_Category (CaseStudyID, CategoryID, ParentCategoryID)
  VALUES (CaseStudyID, CategoryID, ParentCategoryID);
END //

CREATE OR REPLACE PROCEDURE MainAdminCaseStudy_CategoryGetSelected(
  IN ParentCategoryID INT, IN CaseStudyID INT)
BEGIN
  SELECT DISTINCT l.CategoryID
    FROM MainCaseStudy_Category AS l
   WHERE l.CaseStudyID = CaseStudyID AND l.ParentCategoryID = ParentCategoryID
   ORDER BY l.CategoryID;
END //

-- ------------------------------------------------------------------------------------------------
-- Products (dbMainProduct.vb)
-- ------------------------------------------------------------------------------------------------

-- The list filters may use MainProduct_Category.CategoryID and mainproduct.ConsultantID, so the
-- link table is joined and DISTINCT keeps one row per product.
CREATE OR REPLACE PROCEDURE MainAdminProductGetAll(IN WHEREclause TEXT, IN ORDERBYclause TEXT)
BEGIN
  SET @cydafen_sql = CONCAT(
    'SELECT DISTINCT mainproduct.ProductID, mainproduct.ProductName, mainproduct.ProductDesc1, ',
    'mainproduct.ProductDesc2, mainproduct.ProductDesc3, mainproduct.MainImage, ',
    'mainproduct.MediumImage, mainproduct.ThumbImage, mainproduct.ProductPrice, ',
    'mainproduct.ProductPriceText, mainproduct.ShowPrice, mainproduct.Active, ',
    'mainproduct.Deleted, mainproduct.CreatedDate ',
    'FROM MainProduct AS mainproduct ',
    'LEFT JOIN MainProduct_Category AS MainProduct_Category ',
    'ON MainProduct_Category.ProductID = mainproduct.ProductID ',
    'WHERE mainproduct.Deleted = 0 ',
    IFNULL(WHEREclause, ''), ' ', IFNULL(ORDERBYclause, ''));
  PREPARE cydafen_stmt FROM @cydafen_sql;
  EXECUTE cydafen_stmt;
  DEALLOCATE PREPARE cydafen_stmt;
END //

-- Active products of a category: the public catalogue lists them as they come.
CREATE OR REPLACE PROCEDURE MainAdminProductGetByCategory(IN CategoryID INT)
BEGIN
  SELECT p.ProductID, p.ProductName, p.ProductDesc1, p.ProductDesc2, p.ProductDesc3,
         p.MainImage, p.MediumImage, p.ThumbImage, p.ProductPrice, p.ProductPriceText,
         p.ShowPrice, p.Active, p.Deleted, p.CreatedDate
    FROM MainProduct AS p
   WHERE p.Deleted = 0 AND p.Active = 1
     AND EXISTS (SELECT 1 FROM MainProduct_Category AS l
                  WHERE l.ProductID = p.ProductID AND l.CategoryID = CategoryID)
   ORDER BY p.ProductName, p.ProductID;
END //

CREATE OR REPLACE PROCEDURE MainAdminProductGet(IN ProductID INT)
BEGIN
  SELECT p.ProductID, p.ProductName, p.ProductDesc1, p.ProductDesc2, p.ProductDesc3,
         p.MainImage, p.MediumImage, p.ThumbImage, p.ProductPrice, p.ProductPriceText,
         p.ShowPrice, p.Active, p.Deleted, p.CreatedDate
    FROM MainProduct AS p
   WHERE p.ProductID = ProductID AND p.Deleted = 0;
END //

-- The DAL also sends CategoryID (the list's ?cid=); deleting a product removes it everywhere.
CREATE OR REPLACE PROCEDURE MainAdminProductDelete(IN ProductID INT, IN UserID INT)
BEGIN
  UPDATE MainProduct AS p
     SET p.Deleted = 1, p.DeletedBy = UserID, p.DeletedDate = NOW()
   WHERE p.ProductID = ProductID AND p.Deleted = 0;
END //

CREATE OR REPLACE PROCEDURE MainAdminProductINSERT1(
  IN ProductName VARCHAR(255), IN ProductPrice DECIMAL(10,2), IN ProductPriceText VARCHAR(255),
  IN ShowPrice INT, IN Active INT, IN UserID INT, OUT NewID INT)
BEGIN
  INSERT INTO MainProduct (ProductName, ProductPrice, ProductPriceText, ShowPrice, Active,
                           CreatedBy, CreatedDate)
  VALUES (ProductName, IFNULL(ProductPrice, 0), ProductPriceText, IFNULL(ShowPrice, 0),
          IFNULL(Active, 1), UserID, NOW());
  SET NewID = LAST_INSERT_ID();
END //

CREATE OR REPLACE PROCEDURE MainAdminProductUPDATE1(
  IN ProductID INT, IN ProductName VARCHAR(255), IN ProductPrice DECIMAL(10,2),
  IN ProductPriceText VARCHAR(255), IN ShowPrice INT, IN Active INT, IN UserID INT)
BEGIN
  UPDATE MainProduct AS p
     SET p.ProductName = ProductName, p.ProductPrice = IFNULL(ProductPrice, 0),
         p.ProductPriceText = ProductPriceText, p.ShowPrice = IFNULL(ShowPrice, 0),
         p.Active = IFNULL(Active, p.Active), p.ModifiedBy = UserID, p.ModifiedDate = NOW()
   WHERE p.ProductID = ProductID AND p.Deleted = 0;
END //

CREATE OR REPLACE PROCEDURE MainAdminProductUPDATE2(
  IN ProductID INT, IN ProductDesc1 TEXT, IN ProductDesc2 MEDIUMTEXT, IN ProductDesc3 TEXT,
  IN UserID INT)
BEGIN
  UPDATE MainProduct AS p
     SET p.ProductDesc1 = ProductDesc1, p.ProductDesc2 = ProductDesc2,
         p.ProductDesc3 = ProductDesc3, p.ModifiedBy = UserID, p.ModifiedDate = NOW()
   WHERE p.ProductID = ProductID AND p.Deleted = 0;
END //

-- The only caller (ProductEdit3) always sends MainImage and MediumImage as '', and nothing else
-- can set them, so an empty value keeps the stored one. ThumbImage is written as given.
CREATE OR REPLACE PROCEDURE MainAdminProductUPDATE3(
  IN ProductID INT, IN MainImage VARCHAR(255), IN MediumImage VARCHAR(255),
  IN ThumbImage VARCHAR(255), IN UserID INT)
BEGIN
  UPDATE MainProduct AS p
     SET p.MainImage = IF(IFNULL(MainImage, '') = '', p.MainImage, MainImage),
         p.MediumImage = IF(IFNULL(MediumImage, '') = '', p.MediumImage, MediumImage),
         p.ThumbImage = ThumbImage, p.ModifiedBy = UserID, p.ModifiedDate = NOW()
   WHERE p.ProductID = ProductID AND p.Deleted = 0;
END //

-- The categories chosen on ProductEdit3 (comma-separated IDs) replace the product's links.
CREATE OR REPLACE PROCEDURE MainAdminProduct_CategoryUPDATE(IN ProductID INT, IN CategoryIDs TEXT)
BEGIN
  DELETE FROM MainProduct_Category WHERE MainProduct_Category.ProductID = ProductID;
  INSERT INTO MainProduct_Category (ProductID, CategoryID)
  SELECT ProductID, c.CategoryID FROM MainCategory AS c WHERE FIND_IN_SET(c.CategoryID, CategoryIDs);
END //

-- Public product page. ParentID / ParentCategoryName are the category the product is shown under
-- (the breadcrumb link), '' when that category does not exist; DropDownValue is its style.
CREATE OR REPLACE PROCEDURE MainProductGet(IN ProductID INT, IN CategoryID INT)
BEGIN
  SELECT p.ProductID, p.ProductName, p.ProductDesc1, p.ProductDesc2, p.ProductDesc3,
         p.MainImage, p.MediumImage, p.ThumbImage, p.Active, p.Deleted, p.CreatedDate,
         IFNULL(d.DropDownValue, '') AS DropDownValue,
         IFNULL(CAST(c.CategoryID AS CHAR), '') AS ParentID,
         IFNULL(c.CategoryName, '') AS ParentCategoryName
    FROM MainProduct AS p
    LEFT JOIN MainCategory AS c ON c.CategoryID = CategoryID AND c.Deleted = 0
    LEFT JOIN DropDownReference AS d ON d.DropDownID = c.CategoryStyleID
   WHERE p.ProductID = ProductID AND p.Deleted = 0 AND p.Active = 1;
END //

-- News and case-study (and testimonial) product links.

CREATE OR REPLACE PROCEDURE MainAdminNews_ProductDelete(IN NewsID INT)
BEGIN
  DELETE FROM MainNews_Product WHERE MainNews_Product.NewsID = NewsID;
END //

CREATE OR REPLACE PROCEDURE MainAdminNews_ProductINSERT(
  IN NewsID INT, IN ProductID INT, IN CategoryID INT)
BEGIN
  INSERT INTO MainNews_Product (NewsID, ProductID, CategoryID)
  VALUES (NewsID, ProductID, CategoryID);
END //

CREATE OR REPLACE PROCEDURE MainAdminNews_ProductGetSelected(IN NewsID INT, IN CategoryID INT)
BEGIN
  SELECT DISTINCT l.ProductID
    FROM MainNews_Product AS l
   WHERE l.NewsID = NewsID AND l.CategoryID = CategoryID
   ORDER BY l.ProductID;
END //

CREATE OR REPLACE PROCEDURE MainAdminCaseStudy_ProductDelete(IN CaseStudyID INT)
BEGIN
  DELETE FROM MainCaseStudy_Product WHERE MainCaseStudy_Product.CaseStudyID = CaseStudyID;
END //

CREATE OR REPLACE PROCEDURE MainAdminCaseStudy_ProductINSERT(
  IN CaseStudyID INT, IN ProductID INT, IN CategoryID INT)
BEGIN
  INSERT INTO MainCaseStudy_Product (CaseStudyID, ProductID, CategoryID)
  VALUES (CaseStudyID, ProductID, CategoryID);
END //

CREATE OR REPLACE PROCEDURE MainAdminCaseStudy_ProductGetSelected(
  IN CaseStudyID INT, IN CategoryID INT)
BEGIN
  SELECT DISTINCT l.ProductID
    FROM MainCaseStudy_Product AS l
   WHERE l.CaseStudyID = CaseStudyID AND l.CategoryID = CategoryID
   ORDER BY l.ProductID;
END //

-- ------------------------------------------------------------------------------------------------
-- Selector boxes (dbMainSelectorBox.vb): table and column names arrive as parameters and are
-- quoted as identifiers; only the WHERE fragment is SQL text.
-- ------------------------------------------------------------------------------------------------

-- Column 0 = value, column 1 = text. Deleted rows are left out when the table has that column.
CREATE OR REPLACE PROCEDURE MainAdminGetChoices(
  IN AllOptionsTableName VARCHAR(64), IN TableNameIDFieldName VARCHAR(64),
  IN FieldNameOfDisplayText VARCHAR(64), IN WHEREClause TEXT)
BEGIN
  DECLARE HasDeleted INT;
  SET HasDeleted = (SELECT COUNT(*) FROM information_schema.COLUMNS AS col
                     WHERE col.TABLE_SCHEMA = DATABASE() AND col.TABLE_NAME = AllOptionsTableName
                       AND col.COLUMN_NAME = 'Deleted');
  SET @cydafen_sql = CONCAT(
    'SELECT `', REPLACE(TableNameIDFieldName, '`', '``'), '`, `',
    REPLACE(FieldNameOfDisplayText, '`', '``'), '` FROM `',
    REPLACE(AllOptionsTableName, '`', '``'), '` WHERE 1 = 1 ',
    IF(HasDeleted > 0, 'AND Deleted = 0 ', ''), IFNULL(WHEREClause, ''),
    ' ORDER BY `', REPLACE(FieldNameOfDisplayText, '`', '``'), '`');
  PREPARE cydafen_stmt FROM @cydafen_sql;
  EXECUTE cydafen_stmt;
  DEALLOCATE PREPARE cydafen_stmt;
END //

-- Column 1 must be the choice value. The live caller (ProductEdit3) passes
-- IDFieldToCompareAgainstChoicesSelectBox = 'ProductID' and FieldToCompareToTheID = 'CategoryID',
-- so this runs SELECT MainProduct_CategoryID, CategoryID FROM MainProduct_Category
-- WHERE ProductID = TheID.
CREATE OR REPLACE PROCEDURE MainAdminGetSelected(
  IN LinkTableName VARCHAR(64), IN LinkTableNameIDFieldName VARCHAR(64),
  IN FieldToCompareToTheID VARCHAR(64), IN IDFieldToCompareAgainstChoicesSelectBox VARCHAR(64),
  IN TheID INT)
BEGIN
  SET @cydafen_sql = CONCAT(
    'SELECT `', REPLACE(LinkTableNameIDFieldName, '`', '``'), '`, `',
    REPLACE(FieldToCompareToTheID, '`', '``'), '` FROM `',
    REPLACE(LinkTableName, '`', '``'), '` WHERE `',
    REPLACE(IDFieldToCompareAgainstChoicesSelectBox, '`', '``'), '` = ?');
  SET @cydafen_id = TheID;
  PREPARE cydafen_stmt FROM @cydafen_sql;
  EXECUTE cydafen_stmt USING @cydafen_id;
  DEALLOCATE PREPARE cydafen_stmt;
END //

-- Column 2 must be the choice value (dbMainSelectorBox.GetSelectedCategories): for TableName
-- 'MainCaseStudy_Category', FieldName 'CaseStudyID' and FieldNameLookingAt 'CategoryID' this runs
-- SELECT MainCaseStudy_CategoryID, CaseStudyID, CategoryID FROM MainCaseStudy_Category
-- WHERE CaseStudyID = TheID.
CREATE OR REPLACE PROCEDURE MainAdminGetSelectedCategories(
  IN TableName VARCHAR(64), IN FieldName VARCHAR(64), IN FieldNameLookingAt VARCHAR(64),
  IN TheID INT)
BEGIN
  SET @cydafen_sql = CONCAT(
    'SELECT `', REPLACE(TableName, '`', '``'), 'ID`, `', REPLACE(FieldName, '`', '``'), '`, `',
    REPLACE(FieldNameLookingAt, '`', '``'), '` FROM `', REPLACE(TableName, '`', '``'),
    '` WHERE `', REPLACE(FieldName, '`', '``'), '` = ?');
  SET @cydafen_id = TheID;
  PREPARE cydafen_stmt FROM @cydafen_sql;
  EXECUTE cydafen_stmt USING @cydafen_id;
  DEALLOCATE PREPARE cydafen_stmt;
END //

DELIMITER ;

SET SESSION sql_mode = @cydafen_saved_sql_mode;
