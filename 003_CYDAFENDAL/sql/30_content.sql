-- CYDAFEN content procedures (MariaDB): case studies, testimonials and news. Called by
-- 003_CYDAFENDAL/src/dbMainCaseStudy.vb, dbMainTestimonial.vb and dbMainNews.vb through
-- MySqlConnector, which matches parameters by name: each procedure declares only the parameters
-- its DAL method sends. Case studies and testimonials share MainCaseStudy (isCaseStudy /
-- isTestimonial). Deletes are soft (Deleted = 1). The public "type" is a category ID, matched
-- through the link tables. The admin lists send WHERE / ORDER BY / LIMIT fragments that run as
-- dynamic SQL; the procedures are created with NO_BACKSLASH_ESCAPES so a backslash in search
-- text stays a plain character. The session's sql_mode is restored at the end of the file.
SET NAMES utf8mb4;
SET @cydafen_saved_sql_mode = @@SESSION.sql_mode;
SET SESSION sql_mode = CONCAT_WS(',', NULLIF(@@SESSION.sql_mode, ''), 'NO_BACKSLASH_ESCAPES');

DELIMITER //

-- The admin date boxes arrive as text typed dd/mm/yyyy (time ignored); news also sends a real
-- date, which arrives as 'yyyy-mm-dd hh:mm:ss'. NULL or '' gives NULL.
CREATE OR REPLACE FUNCTION CydafenTextToDate(DateText VARCHAR(30)) RETURNS DATETIME
  DETERMINISTIC NO SQL
BEGIN
  DECLARE t VARCHAR(30) DEFAULT TRIM(IFNULL(DateText, ''));
  IF t = '' THEN
    RETURN NULL;
  END IF;
  IF t REGEXP '^[0-9]{1,2}/[0-9]{1,2}/[0-9]{4}' THEN
    RETURN STR_TO_DATE(SUBSTRING_INDEX(t, ' ', 1), '%d/%m/%Y');
  END IF;
  RETURN CAST(t AS DATETIME);
END //

-- ------------------------------------------------------------------------------------------------
-- Case studies (dbMainCaseStudy.vb): rows with isCaseStudy = 1
-- ------------------------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE MainAdminCaseStudyGetAll(
  IN WHEREclause TEXT, IN ORDERBYclause TEXT, IN `LIMIT` VARCHAR(50))
BEGIN
  SET @cydafen_sql = CONCAT(
    'SELECT cs.CaseStudyID, cs.CaseStudyHeadline, cs.CaseStudySummary, cs.CaseStudyText, ',
    'cs.CaseStudyDate, cs.CaseStudyThumbImage, cs.CaseStudyMainImage, cs.Testimonial, ',
    'cs.TestimonialSignature, cs.CaseStudyType, cs.Active, cs.Deleted, cs.CreatedDate ',
    'FROM MainCaseStudy AS cs WHERE cs.Deleted = 0 AND cs.isCaseStudy = 1 ',
    IFNULL(WHEREclause, ''), ' ', IFNULL(ORDERBYclause, ''), ' ', IFNULL(`LIMIT`, ''));
  PREPARE cydafen_stmt FROM @cydafen_sql;
  EXECUTE cydafen_stmt;
  DEALLOCATE PREPARE cydafen_stmt;
END //

CREATE OR REPLACE PROCEDURE MainAdminCaseStudyGet(IN CaseStudyID INT)
BEGIN
  SELECT cs.CaseStudyID, cs.CaseStudyHeadline, cs.CaseStudySummary, cs.CaseStudyText,
         cs.CaseStudyDate, cs.CaseStudyThumbImage, cs.CaseStudyMainImage, cs.Testimonial,
         cs.TestimonialSignature, cs.CaseStudyType, cs.Active, cs.Deleted, cs.CreatedDate
    FROM MainCaseStudy AS cs
   WHERE cs.CaseStudyID = CaseStudyID AND cs.Deleted = 0 AND cs.isCaseStudy = 1;
END //

CREATE OR REPLACE PROCEDURE MainAdminCaseStudyDelete(IN CaseStudyID INT, IN UserID INT)
BEGIN
  UPDATE MainCaseStudy AS cs
     SET cs.Deleted = 1, cs.DeletedBy = UserID, cs.DeletedDate = NOW()
   WHERE cs.CaseStudyID = CaseStudyID AND cs.Deleted = 0 AND cs.isCaseStudy = 1;
END //

-- The DAL also sends Thumbimage and mainimage, always ''; they are not declared, so the stored
-- images are never overwritten here.
CREATE OR REPLACE PROCEDURE MainAdminCaseStudyINSERT1(
  IN CaseStudyHeadline VARCHAR(255), IN CaseStudySummary TEXT, IN CaseStudyDate VARCHAR(30),
  IN Active INT, IN UserID INT, IN CaseStudyType INT, OUT NewID INT)
BEGIN
  INSERT INTO MainCaseStudy (CaseStudyHeadline, CaseStudySummary, CaseStudyDate, Active,
                             CaseStudyType, isCaseStudy, CreatedBy, CreatedDate)
  VALUES (CaseStudyHeadline, CaseStudySummary, CydafenTextToDate(CaseStudyDate), IFNULL(Active, 1),
          IFNULL(CaseStudyType, 0), 1, UserID, NOW());
  SET NewID = LAST_INSERT_ID();
END //

CREATE OR REPLACE PROCEDURE MainAdminCaseStudyUPDATE1(
  IN CaseStudyID INT, IN CaseStudyHeadline VARCHAR(255), IN CaseStudySummary TEXT,
  IN CaseStudyDate VARCHAR(30), IN Active INT, IN UserID INT, IN CaseStudyType INT)
BEGIN
  UPDATE MainCaseStudy AS cs
     SET cs.CaseStudyHeadline = CaseStudyHeadline, cs.CaseStudySummary = CaseStudySummary,
         cs.CaseStudyDate = CydafenTextToDate(CaseStudyDate), cs.Active = IFNULL(Active, cs.Active),
         cs.CaseStudyType = IFNULL(CaseStudyType, 0), cs.ModifiedBy = UserID,
         cs.ModifiedDate = NOW()
   WHERE cs.CaseStudyID = CaseStudyID AND cs.Deleted = 0 AND cs.isCaseStudy = 1;
END //

CREATE OR REPLACE PROCEDURE MainAdminCaseStudyUPDATE2(
  IN CaseStudyID INT, IN CaseStudyText MEDIUMTEXT, IN Testimonial TEXT,
  IN TestimonialSignature VARCHAR(255), IN UserID INT)
BEGIN
  UPDATE MainCaseStudy AS cs
     SET cs.CaseStudyText = CaseStudyText, cs.Testimonial = Testimonial,
         cs.TestimonialSignature = TestimonialSignature, cs.ModifiedBy = UserID,
         cs.ModifiedDate = NOW()
   WHERE cs.CaseStudyID = CaseStudyID AND cs.Deleted = 0 AND cs.isCaseStudy = 1;
END //

-- Sidebar: the newest active case study linked to category CaseStudyType.
CREATE OR REPLACE PROCEDURE MainCaseStudyGetByType(IN CaseStudyType INT)
BEGIN
  SELECT cs.CaseStudyID, cs.CaseStudyHeadline, cs.CaseStudySummary, cs.CaseStudyText,
         cs.CaseStudyDate, cs.CaseStudyThumbImage, cs.CaseStudyMainImage, cs.Testimonial,
         cs.TestimonialSignature, cs.CaseStudyType, cs.Active, cs.Deleted, cs.CreatedDate
    FROM MainCaseStudy AS cs
   WHERE cs.Deleted = 0 AND cs.Active = 1 AND cs.isCaseStudy = 1
     AND EXISTS (SELECT 1 FROM MainCaseStudy_Category AS l
                  WHERE l.CaseStudyID = cs.CaseStudyID AND l.CategoryID = CaseStudyType)
   ORDER BY cs.CaseStudyDate DESC, cs.CaseStudyID DESC
   LIMIT 1;
END //

-- Sidebar on a product page: the newest active case study linked to the product. The DAL also
-- sends Type (the category), which the product link makes unnecessary.
CREATE OR REPLACE PROCEDURE MainCaseStudyGetByProductAndType(IN productID INT)
BEGIN
  SELECT cs.CaseStudyID, cs.CaseStudyHeadline, cs.CaseStudySummary, cs.CaseStudyText,
         cs.CaseStudyDate, cs.CaseStudyThumbImage, cs.CaseStudyMainImage, cs.Testimonial,
         cs.TestimonialSignature, cs.CaseStudyType, cs.Active, cs.Deleted, cs.CreatedDate
    FROM MainCaseStudy AS cs
   WHERE cs.Deleted = 0 AND cs.Active = 1 AND cs.isCaseStudy = 1
     AND EXISTS (SELECT 1 FROM MainCaseStudy_Product AS l
                  WHERE l.CaseStudyID = cs.CaseStudyID AND l.ProductID = productID)
   ORDER BY cs.CaseStudyDate DESC, cs.CaseStudyID DESC
   LIMIT 1;
END //

CREATE OR REPLACE PROCEDURE MainCaseStudyGetByTypeList(IN CaseStudyType INT)
BEGIN
  SELECT cs.CaseStudyID, cs.CaseStudyHeadline, cs.CaseStudySummary, cs.CaseStudyText,
         cs.CaseStudyDate, cs.CaseStudyThumbImage, cs.CaseStudyMainImage, cs.Testimonial,
         cs.TestimonialSignature, cs.CaseStudyType, cs.Active, cs.Deleted, cs.CreatedDate
    FROM MainCaseStudy AS cs
   WHERE cs.Deleted = 0 AND cs.Active = 1 AND cs.isCaseStudy = 1
     AND EXISTS (SELECT 1 FROM MainCaseStudy_Category AS l
                  WHERE l.CaseStudyID = cs.CaseStudyID AND l.CategoryID = CaseStudyType)
   ORDER BY cs.CaseStudyDate DESC, cs.CaseStudyID DESC;
END //

-- ------------------------------------------------------------------------------------------------
-- Testimonials (dbMainTestimonial.vb): rows with isTestimonial = 1
-- ------------------------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE MainAdminTestimonialGetAll(
  IN WHEREclause TEXT, IN ORDERBYclause TEXT, IN `LIMIT` VARCHAR(50))
BEGIN
  SET @cydafen_sql = CONCAT(
    'SELECT cs.CaseStudyID, cs.CaseStudyHeadline, cs.CaseStudySummary, cs.CaseStudyText, ',
    'cs.CaseStudyDate, cs.CaseStudyThumbImage, cs.CaseStudyMainImage, cs.Testimonial, ',
    'cs.TestimonialSignature, cs.CaseStudyType, cs.Active, cs.Deleted, cs.CreatedDate ',
    'FROM MainCaseStudy AS cs WHERE cs.Deleted = 0 AND cs.isTestimonial = 1 ',
    IFNULL(WHEREclause, ''), ' ', IFNULL(ORDERBYclause, ''), ' ', IFNULL(`LIMIT`, ''));
  PREPARE cydafen_stmt FROM @cydafen_sql;
  EXECUTE cydafen_stmt;
  DEALLOCATE PREPARE cydafen_stmt;
END //

CREATE OR REPLACE PROCEDURE MainAdminTestimonialGet(IN CaseStudyID INT)
BEGIN
  SELECT cs.CaseStudyID, cs.CaseStudyHeadline, cs.CaseStudySummary, cs.CaseStudyText,
         cs.CaseStudyDate, cs.CaseStudyThumbImage, cs.CaseStudyMainImage, cs.Testimonial,
         cs.TestimonialSignature, cs.CaseStudyType, cs.Active, cs.Deleted, cs.CreatedDate
    FROM MainCaseStudy AS cs
   WHERE cs.CaseStudyID = CaseStudyID AND cs.Deleted = 0 AND cs.isTestimonial = 1;
END //

CREATE OR REPLACE PROCEDURE MainAdminTestimonialDelete(IN CaseStudyID INT, IN UserID INT)
BEGIN
  UPDATE MainCaseStudy AS cs
     SET cs.Deleted = 1, cs.DeletedBy = UserID, cs.DeletedDate = NOW()
   WHERE cs.CaseStudyID = CaseStudyID AND cs.Deleted = 0 AND cs.isTestimonial = 1;
END //

-- As for case studies, the '' Thumbimage / mainimage the DAL sends are not declared.
CREATE OR REPLACE PROCEDURE MainAdminTestimonialINSERT1(
  IN CaseStudyHeadline VARCHAR(255), IN CaseStudySummary TEXT, IN CaseStudyDate VARCHAR(30),
  IN Active INT, IN UserID INT, IN CaseStudyType INT, OUT NewID INT)
BEGIN
  INSERT INTO MainCaseStudy (CaseStudyHeadline, CaseStudySummary, CaseStudyDate, Active,
                             CaseStudyType, isTestimonial, CreatedBy, CreatedDate)
  VALUES (CaseStudyHeadline, CaseStudySummary, CydafenTextToDate(CaseStudyDate), IFNULL(Active, 1),
          IFNULL(CaseStudyType, 0), 1, UserID, NOW());
  SET NewID = LAST_INSERT_ID();
END //

CREATE OR REPLACE PROCEDURE MainAdminTestimonialUPDATE1(
  IN CaseStudyID INT, IN CaseStudyHeadline VARCHAR(255), IN CaseStudySummary TEXT,
  IN CaseStudyDate VARCHAR(30), IN Active INT, IN UserID INT, IN CaseStudyType INT)
BEGIN
  UPDATE MainCaseStudy AS cs
     SET cs.CaseStudyHeadline = CaseStudyHeadline, cs.CaseStudySummary = CaseStudySummary,
         cs.CaseStudyDate = CydafenTextToDate(CaseStudyDate), cs.Active = IFNULL(Active, cs.Active),
         cs.CaseStudyType = IFNULL(CaseStudyType, 0), cs.ModifiedBy = UserID,
         cs.ModifiedDate = NOW()
   WHERE cs.CaseStudyID = CaseStudyID AND cs.Deleted = 0 AND cs.isTestimonial = 1;
END //

-- The DAL also sends isTestimonial (always True); the row's flag is set by INSERT1.
CREATE OR REPLACE PROCEDURE MainAdminTestimonialUPDATE2(
  IN CaseStudyID INT, IN CaseStudyText MEDIUMTEXT, IN Testimonial TEXT,
  IN TestimonialSignature VARCHAR(255), IN UserID INT)
BEGIN
  UPDATE MainCaseStudy AS cs
     SET cs.CaseStudyText = CaseStudyText, cs.Testimonial = Testimonial,
         cs.TestimonialSignature = TestimonialSignature, cs.ModifiedBy = UserID,
         cs.ModifiedDate = NOW()
   WHERE cs.CaseStudyID = CaseStudyID AND cs.Deleted = 0 AND cs.isTestimonial = 1;
END //

-- The sidebars show the testimonial text, so rows without it are skipped.
CREATE OR REPLACE PROCEDURE MainTestimonialGetByType(IN CaseStudyType INT)
BEGIN
  SELECT cs.CaseStudyID, cs.CaseStudyHeadline, cs.CaseStudySummary, cs.CaseStudyText,
         cs.CaseStudyDate, cs.CaseStudyThumbImage, cs.CaseStudyMainImage, cs.Testimonial,
         cs.TestimonialSignature, cs.CaseStudyType, cs.Active, cs.Deleted, cs.CreatedDate
    FROM MainCaseStudy AS cs
   WHERE cs.Deleted = 0 AND cs.Active = 1 AND cs.isTestimonial = 1
     AND IFNULL(cs.Testimonial, '') <> ''
     AND EXISTS (SELECT 1 FROM MainCaseStudy_Category AS l
                  WHERE l.CaseStudyID = cs.CaseStudyID AND l.CategoryID = CaseStudyType)
   ORDER BY cs.CaseStudyDate DESC, cs.CaseStudyID DESC
   LIMIT 1;
END //

-- The DAL also sends Type (the category), which the product link makes unnecessary.
CREATE OR REPLACE PROCEDURE MainTestimonialGetByProductAndType(IN productID INT)
BEGIN
  SELECT cs.CaseStudyID, cs.CaseStudyHeadline, cs.CaseStudySummary, cs.CaseStudyText,
         cs.CaseStudyDate, cs.CaseStudyThumbImage, cs.CaseStudyMainImage, cs.Testimonial,
         cs.TestimonialSignature, cs.CaseStudyType, cs.Active, cs.Deleted, cs.CreatedDate
    FROM MainCaseStudy AS cs
   WHERE cs.Deleted = 0 AND cs.Active = 1 AND cs.isTestimonial = 1
     AND IFNULL(cs.Testimonial, '') <> ''
     AND EXISTS (SELECT 1 FROM MainCaseStudy_Product AS l
                  WHERE l.CaseStudyID = cs.CaseStudyID AND l.ProductID = productID)
   ORDER BY cs.CaseStudyDate DESC, cs.CaseStudyID DESC
   LIMIT 1;
END //

CREATE OR REPLACE PROCEDURE MainTestimonialGetRandomForSidebar()
BEGIN
  SELECT cs.CaseStudyID, cs.CaseStudyHeadline, cs.CaseStudySummary, cs.CaseStudyText,
         cs.CaseStudyDate, cs.CaseStudyThumbImage, cs.CaseStudyMainImage, cs.Testimonial,
         cs.TestimonialSignature, cs.CaseStudyType, cs.Active, cs.Deleted, cs.CreatedDate
    FROM MainCaseStudy AS cs
   WHERE cs.Deleted = 0 AND cs.Active = 1 AND cs.isTestimonial = 1
     AND IFNULL(cs.Testimonial, '') <> ''
   ORDER BY RAND()
   LIMIT 1;
END //

-- ------------------------------------------------------------------------------------------------
-- News (dbMainNews.vb)
-- ------------------------------------------------------------------------------------------------

-- LIMIT is appended as sent (every live caller sends '').
CREATE OR REPLACE PROCEDURE MainAdminNewsGetAll(
  IN WHEREclause TEXT, IN ORDERBYclause TEXT, IN `LIMIT` VARCHAR(50))
BEGIN
  SET @cydafen_sql = CONCAT(
    'SELECT n.NewsID, n.NewsHeadline, n.NewsSummary, n.NewsText, n.NewsDate, ',
    'n.NewsThumbImage, n.NewsMainImage, n.Active, n.Deleted, n.CreatedDate ',
    'FROM MainNews AS n WHERE n.Deleted = 0 ',
    IFNULL(WHEREclause, ''), ' ', IFNULL(ORDERBYclause, ''), ' ', IFNULL(`LIMIT`, ''));
  PREPARE cydafen_stmt FROM @cydafen_sql;
  EXECUTE cydafen_stmt;
  DEALLOCATE PREPARE cydafen_stmt;
END //

CREATE OR REPLACE PROCEDURE MainAdminNewsGet(IN NewsID INT)
BEGIN
  SELECT n.NewsID, n.NewsHeadline, n.NewsSummary, n.NewsText, n.NewsDate,
         n.NewsThumbImage, n.NewsMainImage, n.Active, n.Deleted, n.CreatedDate
    FROM MainNews AS n
   WHERE n.NewsID = NewsID AND n.Deleted = 0;
END //

CREATE OR REPLACE PROCEDURE MainAdminNewsDelete(IN NewsID INT, IN UserID INT)
BEGIN
  UPDATE MainNews AS n
     SET n.Deleted = 1, n.DeletedBy = UserID, n.DeletedDate = NOW()
   WHERE n.NewsID = NewsID AND n.Deleted = 0;
END //

CREATE OR REPLACE PROCEDURE MainAdminNewsINSERT(
  IN NewsHeadline VARCHAR(255), IN NewsSummary TEXT, IN NewsText MEDIUMTEXT,
  IN NewsDate VARCHAR(30), IN ThumbImage VARCHAR(255), IN MainImage VARCHAR(255),
  IN Active INT, IN UserID INT, OUT NewID INT)
BEGIN
  INSERT INTO MainNews (NewsHeadline, NewsSummary, NewsText, NewsDate, NewsThumbImage,
                        NewsMainImage, Active, CreatedBy, CreatedDate)
  VALUES (NewsHeadline, NewsSummary, NewsText, CydafenTextToDate(NewsDate), ThumbImage,
          MainImage, IFNULL(Active, 1), UserID, NOW());
  SET NewID = LAST_INSERT_ID();
END //

CREATE OR REPLACE PROCEDURE MainAdminNewsUPDATE(
  IN NewsID INT, IN NewsHeadline VARCHAR(255), IN NewsSummary TEXT, IN NewsText MEDIUMTEXT,
  IN NewsDate VARCHAR(30), IN ThumbImage VARCHAR(255), IN MainImage VARCHAR(255),
  IN Active INT, IN UserID INT)
BEGIN
  UPDATE MainNews AS n
     SET n.NewsHeadline = NewsHeadline, n.NewsSummary = NewsSummary, n.NewsText = NewsText,
         n.NewsDate = CydafenTextToDate(NewsDate), n.NewsThumbImage = ThumbImage,
         n.NewsMainImage = MainImage, n.Active = IFNULL(Active, n.Active),
         n.ModifiedBy = UserID, n.ModifiedDate = NOW()
   WHERE n.NewsID = NewsID AND n.Deleted = 0;
END //

-- Sidebar: the newest active news item linked to category Type (0 = General).
CREATE OR REPLACE PROCEDURE MainNewsArticleGetByType(IN `Type` INT)
BEGIN
  SELECT n.NewsID, n.NewsHeadline, n.NewsSummary, n.NewsText, n.NewsDate,
         n.NewsThumbImage, n.NewsMainImage, n.Active, n.Deleted, n.CreatedDate
    FROM MainNews AS n
   WHERE n.Deleted = 0 AND n.Active = 1
     AND EXISTS (SELECT 1 FROM MainNews_Category AS l
                  WHERE l.NewsID = n.NewsID AND l.CategoryID = `Type`)
   ORDER BY n.NewsDate DESC, n.NewsID DESC
   LIMIT 1;
END //

-- The DAL also sends Type (the category), which the product link makes unnecessary.
CREATE OR REPLACE PROCEDURE MainNewsArticleGetByProductAndType(IN productID INT)
BEGIN
  SELECT n.NewsID, n.NewsHeadline, n.NewsSummary, n.NewsText, n.NewsDate,
         n.NewsThumbImage, n.NewsMainImage, n.Active, n.Deleted, n.CreatedDate
    FROM MainNews AS n
   WHERE n.Deleted = 0 AND n.Active = 1
     AND EXISTS (SELECT 1 FROM MainNews_Product AS l
                  WHERE l.NewsID = n.NewsID AND l.ProductID = productID)
   ORDER BY n.NewsDate DESC, n.NewsID DESC
   LIMIT 1;
END //

CREATE OR REPLACE PROCEDURE MainNewsGetByTypeList(IN newsType INT)
BEGIN
  SELECT n.NewsID, n.NewsHeadline, n.NewsSummary, n.NewsText, n.NewsDate,
         n.NewsThumbImage, n.NewsMainImage, n.Active, n.Deleted, n.CreatedDate
    FROM MainNews AS n
   WHERE n.Deleted = 0 AND n.Active = 1
     AND EXISTS (SELECT 1 FROM MainNews_Category AS l
                  WHERE l.NewsID = n.NewsID AND l.CategoryID = newsType)
   ORDER BY n.NewsDate DESC, n.NewsID DESC;
END //

DELIMITER ;

SET SESSION sql_mode = @cydafen_saved_sql_mode;
