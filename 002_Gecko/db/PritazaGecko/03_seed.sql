INSERT INTO tblBusinessMaster (busFullName, busShortName, busStatus, busEmailNotifications) VALUES ('Gecko Business', 'GECKO', 1, 'payments@mail.example')
INSERT INTO tblUserMaster (usrUserName, usrPassword, usrFirstName, usrLastName, usrStatus, usrTypeID, usrCreateID) VALUES ('admin', 'admin', 'System', 'Administrator', 1, 1, 0)
INSERT INTO tblUserBusinessPermissions (ubpUserID, ubpBusinessID) VALUES (1, 1)
INSERT INTO tblAccountStatus (acsDescription, acsAccountClosed, acsStatus) VALUES ('New Account', 0, 1), ('Arrangement Active', 0, 1), ('Arrangement Arrears', 0, 1), ('Arrangement Suspended', 0, 1), ('Closed', 1, 1)
INSERT INTO tblBankAccountType (batID, batDescription, batExportFileTypeID, batStatus) VALUES (0, 'Savings Account', 1, 1), (1, 'MasterCard', 2, 1), (2, 'Visa', 2, 1), (3, 'AMEX', 2, 1)
INSERT INTO tblCorrespondenceMaster (corTypeID, corDescription, corText, corStatus) VALUES
(1, 'Upcoming Payment', 'Dear <rngEmailTo>,<crlf>This is a reminder that a payment of <rngPaymentAmount> to <busFullName> is due on <rngPaymentDateNext>.<crlf>Regards,<crlf><busFullName>', 1),
(2, 'Failed Payment', 'Dear <rngEmailTo>,<crlf>Your payment of <trnPaymentAmount> to <busFullName> on <trnPaymentDate> was not successful. It will be debited again on <rngPaymentDateRebill>.<crlf>Regards,<crlf><busFullName>', 1),
(3, 'Arrangement Completed', 'Dear <busFullName>,<crlf>The payment arrangement for account <AccountID> has been completed.', 1),
(4, 'Credit Card Expiry', 'Dear <rngEmailTo>,<crlf>The credit card you use for your payments to <busFullName> has expired. Please give <busFullName> the details of your new card.<crlf>Regards,<crlf><busFullName>', 1),
(5, 'Credit Card Expired', 'Dear <rngEmailTo>,<crlf>The credit card you use for your payments to <busFullName> has expired. Please give <busFullName> the details of your new card.<crlf>Regards,<crlf><busFullName>', 1),
(1, 'Upcoming Payment (alternative)', 'Hello <rngEmailTo>,<crlf>Your next payment of <rngPaymentAmount> to <busFullName> will be taken on <rngPaymentDateNext>.<crlf><busFullName>', 1)
INSERT INTO tblGeneralLookup (gluCode, gluIndex, gluValue, gluStatus, gluCreateID) VALUES
('ArngType', 0, 'Manual', 1, 0), ('ArngType', 1, 'Direct Debit', 1, 0), ('ArngType', 2, 'Direct Debit - Recurring', 1, 0),
('ArngFrequency', 1, 'Daily', 1, 0), ('ArngFrequency', 2, 'Weekly', 1, 0), ('ArngFrequency', 3, 'Fortnightly', 1, 0), ('ArngFrequency', 4, 'Monthly', 1, 0),
('BankAccountType', 0, 'Savings Account', 1, 0), ('BankAccountType', 1, 'MasterCard', 1, 0), ('BankAccountType', 2, 'Visa', 1, 0), ('BankAccountType', 3, 'AMEX', 1, 0),
('AccountContactRelationship', 0, 'Account Holder', 1, 0), ('AccountContactRelationship', 1, 'Partner', 1, 0), ('AccountContactRelationship', 2, 'Child', 1, 0), ('AccountContactRelationship', 3, 'Other', 1, 0),
('ContactTitle', 1, 'Mr', 1, 0), ('ContactTitle', 2, 'Mrs', 1, 0), ('ContactTitle', 3, 'Ms', 1, 0), ('ContactTitle', 4, 'Miss', 1, 0), ('ContactTitle', 5, 'Dr', 1, 0),
('ContactDetailType', 1, 'Home Phone', 1, 0), ('ContactDetailType', 2, 'Mobile Phone', 1, 0), ('ContactDetailType', 3, 'Email', 1, 0), ('ContactDetailType', 4, 'Work Phone', 1, 0),
('ContactNoteType', 1, 'General', 1, 0), ('ContactNoteType', 2, 'Payment', 1, 0), ('ContactNoteType', 3, 'Follow Up', 1, 0),
('DERPS_Code', 1, '1 Invalid BSB Number', 1, 0), ('DERPS_Code', 2, '2 Payment Stopped', 1, 0), ('DERPS_Code', 3, '3 Account Closed', 1, 0), ('DERPS_Code', 4, '4 Customer Deceased', 1, 0),
('DERPS_Code', 5, '5 No Account / Incorrect Account Number', 1, 0), ('DERPS_Code', 6, '6 Refer To Customer', 1, 0), ('DERPS_Code', 7, '7 Deleted Item', 1, 0), ('DERPS_Code', 8, '8 Invalid User ID Number', 1, 0), ('DERPS_Code', 9, '9 Technically Invalid', 1, 0),
('ManualPaymentFailureCode', 1, 'Declined', 1, 0), ('ManualPaymentFailureCode', 2, 'Insufficient Funds', 1, 0), ('ManualPaymentFailureCode', 3, 'Card Expired', 1, 0), ('ManualPaymentFailureCode', 4, 'Invalid Card Number', 1, 0),
('DefaultAccountStatus', 0, '1', 1, 0), ('NextDistributionDate', 0, '2027-01-15', 1, 0), ('ExportFileLocation', 0, '/tmp', 1, 0),
('ExportFileField_UPS', 0, 'PRITAZA GECKO', 1, 0), ('ExportFileField_APCA', 0, '000000', 1, 0), ('ExportFileField_HeaderDesc', 0, 'PAYMENTS', 1, 0), ('ExportFileField_RemitterName', 0, 'PRITAZA GECKO', 1, 0),
('ExportFileField_TraceRecord', 0, 'AAAXXXAAAXXX', 1, 0), ('ExportFileField_TraceRecord', 1, 'AAAX', 1, 0),
('PaywayMerchantID', 0, 'TEST', 1, 0), ('PaywayMerchantName', 0, 'PRITAZA GECKO', 1, 0)
INSERT INTO tblPostcodes (pcdSuburb, pcdPostcode, pcdState, pcdCountryID) VALUES ('Sydney', '2000', 'NSW', 1), ('Melbourne', '3000', 'VIC', 1), ('Brisbane', '4000', 'QLD', 1)
