-- PritazaElrotra first-start rows. Business 0 holds the system lists and the defaults BusinessAccountCreate copies to each new business.
INSERT INTO tblGeneralLookup (gluBusinessID, gluCode, gluIndex, gluValue, gluStatus, gluCreateID, gluCreateTS) VALUES
(0, 'Version', 0, '1.0.0', 1, 0, GETDATE()),
(0, 'BusinessSource', 0, 'Internet Search', 1, 0, GETDATE()), (0, 'BusinessSource', 1, 'Word of Mouth', 1, 0, GETDATE()),
(0, 'BusinessSource', 2, 'Advertisement', 1, 0, GETDATE()), (0, 'BusinessSource', 3, 'Other', 1, 0, GETDATE()),
(0, 'Relationship', 0, 'Primary Contact', 1, 0, GETDATE()), (0, 'Relationship', 1, 'Spouse / Partner', 1, 0, GETDATE()),
(0, 'Relationship', 2, 'Child', 1, 0, GETDATE()), (0, 'Relationship', 3, 'Parent', 1, 0, GETDATE()), (0, 'Relationship', 4, 'Other', 1, 0, GETDATE()),
(0, 'ContactTitle', 0, 'Mr', 1, 0, GETDATE()), (0, 'ContactTitle', 1, 'Mrs', 1, 0, GETDATE()), (0, 'ContactTitle', 2, 'Ms', 1, 0, GETDATE()),
(0, 'ContactTitle', 3, 'Miss', 1, 0, GETDATE()), (0, 'ContactTitle', 4, 'Master', 1, 0, GETDATE()), (0, 'ContactTitle', 5, 'Dr', 1, 0, GETDATE()),
(0, 'ContactDetailType', 0, 'Mobile Phone', 1, 0, GETDATE()), (0, 'ContactDetailType', 1, 'Home Phone', 1, 0, GETDATE()),
(0, 'ContactDetailType', 2, 'Work Phone', 1, 0, GETDATE()), (0, 'ContactDetailType', 3, 'Email', 1, 0, GETDATE()),
(0, 'ContactDetailType', 4, 'Fax', 1, 0, GETDATE()), (0, 'ContactDetailType', 5, 'Emergency Contact', 1, 0, GETDATE()),
(0, 'ContactDetailType', 6, 'Emergency Phone', 1, 0, GETDATE()),
(0, 'DayOfWeek', 1, 'Sunday', 1, 0, GETDATE()), (0, 'DayOfWeek', 2, 'Monday', 1, 0, GETDATE()), (0, 'DayOfWeek', 3, 'Tuesday', 1, 0, GETDATE()),
(0, 'DayOfWeek', 4, 'Wednesday', 1, 0, GETDATE()), (0, 'DayOfWeek', 5, 'Thursday', 1, 0, GETDATE()), (0, 'DayOfWeek', 6, 'Friday', 1, 0, GETDATE()),
(0, 'DayOfWeek', 7, 'Saturday', 1, 0, GETDATE()),
(0, 'ItemType', 0, 'Membership / Classes', 1, 0, GETDATE()), (0, 'ItemType', 1, 'Merchandise', 1, 0, GETDATE()),
(0, 'ItemType', 2, 'Grading Fee', 1, 0, GETDATE()), (0, 'ItemType', 3, 'Other', 1, 0, GETDATE()),
(0, 'ExpiryPeriod', 1, 'Days', 1, 0, GETDATE()), (0, 'ExpiryPeriod', 2, 'Weeks', 1, 0, GETDATE()),
(0, 'ExpiryPeriod', 3, 'Months', 1, 0, GETDATE()), (0, 'ExpiryPeriod', 4, 'Years', 1, 0, GETDATE()),
(0, 'ClassPermitPeriod', 1, 'Day', 1, 0, GETDATE()), (0, 'ClassPermitPeriod', 2, 'Week', 1, 0, GETDATE()), (0, 'ClassPermitPeriod', 3, 'Month', 1, 0, GETDATE()),
(0, 'PaymentMethod', 1, 'Cash', 1, 0, GETDATE()), (0, 'PaymentMethod', 2, 'Cheque', 1, 0, GETDATE()), (0, 'PaymentMethod', 3, 'EFTPOS', 1, 0, GETDATE()),
(0, 'PaymentMethod', 4, 'Credit Card', 1, 0, GETDATE()), (0, 'PaymentMethod', 5, 'Direct Deposit', 1, 0, GETDATE()),
(0, 'PaymentMethod', 12, 'Gecko Direct Debit', 1, 0, GETDATE()),
(0, 'ContactNoteType', 0, 'Alert', 1, 0, GETDATE()), (0, 'ContactNoteType', 1, 'General', 1, 0, GETDATE()),
(0, 'ContactNoteType', 2, 'Medical', 1, 0, GETDATE()), (0, 'ContactNoteType', 3, 'Follow Up', 1, 0, GETDATE()),
(0, 'ContactRating', 1, 'Good', 1, 0, GETDATE()), (0, 'ContactRating', 2, 'Average', 1, 0, GETDATE()), (0, 'ContactRating', 3, 'Poor', 1, 0, GETDATE()),
(0, 'GradingStyle', 1, 'Standard', 1, 0, GETDATE()),
(0, 'TriggerEffectType', 0, 'Account Status Change', 1, 0, GETDATE()), (0, 'TriggerEffectType', 1, 'Add Automatic Payment', 1, 0, GETDATE()),
(0, 'TriggerSparkType', 0, 'Sales Item Purchased', 1, 0, GETDATE()),
(0, 'CompetitionDivision', 1, 'Forms', 1, 0, GETDATE()), (0, 'CompetitionDivision', 2, 'Sparring', 1, 0, GETDATE()),
(0, 'CompetitionResult', 1, 'Gold', 1, 0, GETDATE()), (0, 'CompetitionResult', 2, 'Silver', 1, 0, GETDATE()),
(0, 'CompetitionResult', 3, 'Bronze', 1, 0, GETDATE()), (0, 'CompetitionResult', 4, 'Participant', 1, 0, GETDATE()),
(0, 'EnrollOnlyWithSale', 0, 'True', 1, 0, GETDATE()),
(0, 'EmailSettings', 0, '127.0.0.1', 1, 0, GETDATE()), (0, 'EmailSettings', 1, 'False', 1, 0, GETDATE()), (0, 'EmailSettings', 2, '', 1, 0, GETDATE()),
(0, 'EmailSettings', 3, '', 1, 0, GETDATE()), (0, 'EmailSettings', 4, 'office@localhost', 1, 0, GETDATE()), (0, 'EmailSettings', 5, 'Dojo Office', 1, 0, GETDATE()),
(0, 'OnlineRegistration', 0, '', 1, 0, GETDATE()), (0, 'OnlineRegistration', 1, '', 1, 0, GETDATE()),
(0, 'Disclaimer', 0, 'Martial arts training involves physical contact and a risk of injury. Members train at their own risk.', 1, 0, GETDATE()),
(0, 'DefaultPaymentMethodID', 0, '1', 1, 0, GETDATE()),
(0, 'ReleaseNotes', 0, 'http://127.0.0.1/help/release-notes.html', 1, 0, GETDATE())
GO
INSERT INTO tblHelpMaster (hlpName, hlpLink, hlpTypeId, hlpStatus) VALUES
('Getting Started', 'http://127.0.0.1/help/videos/getting-started.html', 2, 1), ('Adding A Member', 'http://127.0.0.1/help/videos/adding-a-member.html', 2, 1),
('Class Registration', 'http://127.0.0.1/help/videos/class-registration.html', 2, 1)
GO
-- Business 1's black-belt track: frmToolsMenu pushes grades 6 to 12 to the online list
INSERT INTO tblGradeMaster (grdBusinessID, grdStyleID, grdName, grdSort, grdEnrollmentsReq, grdStatus, grdCreateID, grdCreateTS) VALUES
(1, 1, 'White Belt', 1, 0, 1, 0, GETDATE()), (1, 1, 'White Belt 1 Stripe', 2, 10, 1, 0, GETDATE()), (1, 1, 'White Belt 2 Stripes', 3, 10, 1, 0, GETDATE()),
(1, 1, 'White Belt 3 Stripes', 4, 10, 1, 0, GETDATE()), (1, 1, 'White Belt 4 Stripes', 5, 10, 1, 0, GETDATE()), (1, 1, 'Yellow Belt', 6, 20, 1, 0, GETDATE()),
(1, 1, 'Orange Belt', 7, 20, 1, 0, GETDATE()), (1, 1, 'Green Belt', 8, 30, 1, 0, GETDATE()), (1, 1, 'Blue Belt', 9, 30, 1, 0, GETDATE()),
(1, 1, 'Purple Belt', 10, 40, 1, 0, GETDATE()), (1, 1, 'Brown Belt', 11, 40, 1, 0, GETDATE()), (1, 1, 'Black Belt', 12, 50, 1, 0, GETDATE())
GO
INSERT INTO tblAccountStatus (acsBusinessID, acsDescription, acsAccountClosed, acsStatus, acsCreateID, acsCreateTS) VALUES
(0, 'Active', 0, 1, 0, GETDATE()), (0, 'Enquiry', 0, 1, 0, GETDATE()), (0, 'Suspended', 0, 1, 0, GETDATE()), (0, 'Closed', 1, 1, 0, GETDATE())
GO
INSERT INTO tblReportMaster (rptID, rptBusinessID, rptDesc, rptDescLong, rptStatus) VALUES
(2, 0, 'Member Class Attendances', 'Chart and list of class attendances by member for a date range and class types.', 1),
(3, 0, 'Class Enrollment Summary', 'Enrollment counts per class for a date range.', 1),
(7, 0, 'Kids Sign-In Sheet', 'Sign-in sheet for the chosen class types and grading styles, with saved parameter sets.', 1),
(103, 0, 'Payment Batch', 'Payments in the chosen payment batches.', 1),
(104, 0, 'Sales and Payments', 'Sales with their payments and balances for a date range.', 1),
(112, 0, 'Outstanding Balances', 'Accounts that still owe money.', 1),
(113, 0, 'Account Source', 'Where new accounts came from, by source type, description and referrer.', 1)
GO
INSERT INTO tblAutoProcessing (autID, autDescription, autFrequencyMins, autRunTimeNext, autStatus) VALUES
(1, 'Sales Maintenance', 1440, GETDATE(), 1), (2, 'Gecko Payment Sync', 1440, GETDATE(), 1),
(3, 'Gecko Payment Notification Emails', 1440, GETDATE(), 1), (4, 'Gecko Credit Card Expiry Check', 1440, GETDATE(), 1)
GO
INSERT INTO tblPostcodes (pcdSuburb, pcdPostcode, pcdState, pcdCountryID) VALUES ('Sydney', '2000', 'NSW', 1), ('Sydenham', '2044', 'NSW', 1), ('Melbourne', '3000', 'VIC', 1), ('Brisbane', '4000', 'QLD', 1)
GO
