-- Seed rows that the code reads by fixed key or id. INSERT IGNORE keeps rows edited since.
SET NAMES utf8mb4;

-- Page records read by GetPageDetails. Admin pages are hidden from the main-page admin list.
INSERT IGNORE INTO PageMain (PageMainName, PageMainTitle, PageMainContent, PageMainMetaName, PageMainMetaContent, PageMainMetaTitle, PageViewInAdmin) VALUES
('zoneLogin', 'Log in', '<p>Please log in to manage the CYDAFEN web site.</p>', 'description', 'CYDAFEN administration log in', 'Log in', 0),
('zoneLogout', 'Log out', '<p>Press the button to log out.</p>', 'description', 'CYDAFEN administration log out', 'Log out', 0),
('adminhome', 'Administration', '<p>Welcome to the CYDAFEN site administration. Choose an area from the menu.</p>', 'description', 'CYDAFEN administration', 'Administration', 0),
('GroupList', 'Categories', '<p>The categories of the catalogue.</p>', 'description', 'Categories', 'Categories', 0),
('DogGroupAdminEdit', 'Edit category', '<p>Add or edit a category.</p>', 'description', 'Edit category', 'Edit category', 0),
('CategoryAdminEdit', 'Edit category', '<p>Category details.</p>', 'description', 'Edit category', 'Edit category', 0),
('DogGroupAdminDelete', 'Delete category', '<p>Delete a category.</p>', 'description', 'Delete category', 'Delete category', 0),
('CaseStudyadminlist', 'Case studies', '<p>The case studies.</p>', 'description', 'Case studies', 'Case studies', 0),
('CaseStudyAdminEdit', 'Edit case study', '<p>Add or edit a case study.</p>', 'description', 'Edit case study', 'Edit case study', 0),
('CaseStudyAdminDelete', 'Delete case study', '<p>Delete a case study.</p>', 'description', 'Delete case study', 'Delete case study', 0),
('TestimonialAdminlist', 'Testimonials', '<p>The testimonials.</p>', 'description', 'Testimonials', 'Testimonials', 0),
('TestimonialAdminEdit', 'Edit testimonial', '<p>Add or edit a testimonial.</p>', 'description', 'Edit testimonial', 'Edit testimonial', 0),
('TestimonialAdminDelete', 'Delete testimonial', '<p>Delete a testimonial.</p>', 'description', 'Delete testimonial', 'Delete testimonial', 0),
('ProductAdminlist', 'Products', '<p>The products.</p>', 'description', 'Products', 'Products', 0),
('ProductAdminEdit', 'Edit product', '<p>Add or edit a product.</p>', 'description', 'Edit product', 'Edit product', 0),
('ProductAdminDelete', 'Delete product', '<p>Delete a product.</p>', 'description', 'Delete product', 'Delete product', 0),
('useradminList', 'Users', '<p>The users who may log in.</p>', 'description', 'Users', 'Users', 0),
('userAdminEdit', 'Edit user', '<p>Add or edit a user.</p>', 'description', 'Edit user', 'Edit user', 0),
('userAdminDelete', 'Delete user', '<p>Delete a user.</p>', 'description', 'Delete user', 'Delete user', 0),
('EnquiryAdminlist', 'Enquiries', '<p>Enquiries sent from the web site.</p>', 'description', 'Enquiries', 'Enquiries', 0),
('EnquiryAdminEdit', 'Enquiry', '<p>One enquiry.</p>', 'description', 'Enquiry', 'Enquiry', 0),
('EnquiryAdminDelete', 'Delete enquiry', '<p>Delete an enquiry.</p>', 'description', 'Delete enquiry', 'Delete enquiry', 0),
('MessageAdminList', 'Messages', '<p>The messages the web site shows.</p>', 'description', 'Messages', 'Messages', 0),
('MessageAdminEdit', 'Edit message', '<p>Edit a message.</p>', 'description', 'Edit message', 'Edit message', 0),
('ValueAdminList', 'Values', '<p>The values the web site uses.</p>', 'description', 'Values', 'Values', 0),
('ValueAdminEdit', 'Edit value', '<p>Edit a value.</p>', 'description', 'Edit value', 'Edit value', 0),
('ValueAdminDelete', 'Delete value', '<p>Delete a value.</p>', 'description', 'Delete value', 'Delete value', 0),
('userPageList', 'Sub pages', '<p>The sub pages of the categories.</p>', 'description', 'Sub pages', 'Sub pages', 0),
('userpageedit', 'Edit sub page', '<p>Add or edit a sub page.</p>', 'description', 'Edit sub page', 'Edit sub page', 0),
('userpageDelete', 'Delete sub page', '<p>Delete a sub page.</p>', 'description', 'Delete sub page', 'Delete sub page', 0),
('Home', 'Home', '<h1>Welcome to CYDAFEN</h1><p>IT solutions for small and medium businesses.</p>', 'description', 'CYDAFEN IT solutions', 'Home', 1),
('About', 'About us', '<p>CYDAFEN provides IT solutions and services to small and medium businesses.</p>', 'description', 'About CYDAFEN', 'About us', 1),
('Partners', 'Partners', '<p>We work with trusted technology partners.</p>', 'description', 'CYDAFEN partners', 'Partners', 1),
('tc', 'Terms and conditions', '<p>The terms and conditions of this web site.</p>', 'description', 'Terms and conditions', 'Terms and conditions', 1),
('Privacy', 'Privacy', '<p>How we look after your personal data.</p>', 'description', 'Privacy policy', 'Privacy', 1),
('News', 'News', '<p>The latest news from CYDAFEN.</p>', 'description', 'CYDAFEN news', 'News', 1),
('NewsArticle', 'News', '', 'description', 'CYDAFEN news', 'News', 1),
('CaseStudy', 'Case studies', '<p>What we have done for our customers.</p>', 'description', 'CYDAFEN case studies', 'Case studies', 1),
('CaseStudyArticle', 'Case study', '', 'description', 'CYDAFEN case study', 'Case study', 1),
('ContactUsAddressList', 'Contact us', '<p>Send us your enquiry and we will get back to you.</p>', 'description', 'Contact CYDAFEN', 'Contact us', 1);

-- The administrator login (type 0). Password: admin
INSERT IGNORE INTO LoginDetails (LoginID, LoginName, LoginPWD, LoginFirstname, LoginSurname, LoginType, Active) VALUES
(1, 'admin', 'admin', 'Site', 'Administrator', 0, 1);

-- Drop-down rows: type 3 user types (value = LoginType), type 4 enquiry types.
INSERT IGNORE INTO DropDownReference (DropDownID, DropDownType, DropDownValue, SecondaryValue, TextDisplay, OrderBy, Active) VALUES
(1, 3, '0', '', 'Administrator', 1, 1),
(2, 3, '1', '', 'Page editor', 2, 1),
(3, 3, '2', '', 'Manager', 3, 1),
(4, 3, '3', '', 'Contributor', 4, 1),
(5, 4, 'General enquiry', '', 'General enquiry', 1, 1),
(6, 4, 'Sales', '', 'Sales', 2, 1),
(7, 4, 'Support', '', 'Support', 3, 1);

-- Messages and values are read by number and only ever updated.
INSERT IGNORE INTO MainMessage (MessageID, MessageDesc, MessageText) VALUES
(1, 'Emailreceived', 'Thank you, your e-mail address has been added to our newsletter.'),
(2, 'Enquiryreceived', 'Thank you for your enquiry. We will be in touch shortly.'),
(3, 'Invaliduserpage', 'Sorry, this page is not available.');

INSERT IGNORE INTO MainValue (MainValueID, MainValueDesc, MainValueText) VALUES
(1, 'Delivery', '0'),
(2, 'VAT', '20'),
(3, 'SideEnquiryProductLinkText', 'Ask us about this product');

-- Fixed categories: 1 Drarania, 2 and 3 the business sizes, 4 and 5 their IT-services pages.
INSERT IGNORE INTO MainCategory (CategoryID, CategoryName, CategoryPageTitle, ParentCategoryID, CountOfSubs, CategorySummary, IsUnique, OrderBy, Active) VALUES
(1, 'Drarania', 'Drarania', 0, 0, '<p>Drarania.</p>', 0, 1, 1),
(2, 'Small Business', 'Small Business', 0, 1, '<p>Solutions for small businesses.</p>', 0, 2, 1),
(3, 'Medium Business', 'Medium Business', 0, 1, '<p>Solutions for medium businesses.</p>', 0, 3, 1),
(4, 'IT Services', 'IT Services', 2, 0, '<p>IT services for small businesses.</p>', 1, 1, 1),
(5, 'IT Services', 'IT Services', 3, 0, '<p>IT services for medium businesses.</p>', 1, 1, 1);

-- The Drarania page: solutions/Drarania-1 (header, breadcrumb of category 1) shows sub page 1.
INSERT IGNORE INTO PageUser (PageUserID, PageUserTitle, PageUserContent, PageUserMetaName, PageUserMetaContent, PageUserMetaTitle, CategoryID, Active) VALUES
(1, 'Drarania', '<p>Drarania.</p>', 'description', 'Drarania', 'Drarania', 1, 1);
