-- PritazaElrotra procedures, first part (database.md 4.1 #1-#33)
-- Enrolment attendance (enlAttendanceID): 1 Booked, 2 Cancelled, 3 Attended, 4 Absent.
-- A line can be enrolled on when its sale is active, its item (type 0) is current on the day
-- (time validity, or classes left before any expiry), the sale's class types allow the class
-- type, and the sale's payments cover every line up to that line's start.
CREATE PROCEDURE spAccountSaleGetValidForEnrollment @ContactID int, @ClassTypeID int = 0 AS
BEGIN
DECLARE @Bus int, @Acc int, @H int, @L int, @G int, @Day datetime
SET @Day = CAST(GETDATE() AS date)
SELECT @Bus = conBusinessID, @Acc = conAccountID FROM tblContactMaster WHERE conID = @ContactID
SELECT TOP 1 @H = slhID, @L = sllID, @G = slhGeckoArrangementID
FROM tblSalesLines JOIN tblSalesHeader ON slhID = sllSalesHeaderID JOIN tblItemMaster ON itmID = sllItemID
WHERE slhBusinessID = @Bus AND slhAccountID = @Acc AND slhStatus = 1 AND slhActive = 1 AND sllStatus = 1 AND itmTypeID = 0 AND sllStartDate <= @Day
 AND ((ISNULL(itmValidYears,0) + ISNULL(itmValidMonths,0) + ISNULL(itmValidDays,0) > 0
   AND DATEADD(day, ISNULL(itmValidDays,0), DATEADD(month, ISNULL(itmValidMonths,0), DATEADD(year, ISNULL(itmValidYears,0), sllStartDate))) > @Day)
  OR (ISNULL(itmValidClasses,0) > 0 AND (SELECT COUNT(*) FROM tblEnrollment WHERE enlSalesLineID = sllID AND enlStatus = 1) < itmValidClasses
   AND (ISNULL(itmExpires,0) = 0 OR CASE itmExpirePeriodID WHEN 1 THEN DATEADD(day, itmExpiresIn, sllStartDate) WHEN 2 THEN DATEADD(day, 7 * itmExpiresIn, sllStartDate)
    WHEN 3 THEN DATEADD(month, itmExpiresIn, sllStartDate) ELSE DATEADD(year, itmExpiresIn, sllStartDate) END > @Day)))
 AND (@ClassTypeID = 0 OR NOT EXISTS (SELECT * FROM tblSalesClassType WHERE sctSalesHeaderID = slhID AND sctStatus = 1)
  OR EXISTS (SELECT * FROM tblSalesClassType WHERE sctSalesHeaderID = slhID AND sctStatus = 1 AND sctClassTypeID IN (0, @ClassTypeID)))
 AND ISNULL((SELECT SUM(pmtAmount) FROM tblPaymentMaster WHERE pmtSalesHeaderID = slhID AND pmtStatus = 1), 0)
  >= (SELECT SUM(ISNULL(p.sllPriceBase,0) + ISNULL(p.sllPriceTax,0)) FROM tblSalesLines p WHERE p.sllSalesHeaderID = slhID AND p.sllStatus = 1 AND p.sllStartDate <= tblSalesLines.sllStartDate)
ORDER BY sllStartDate, sllID
IF @H IS NULL
 SELECT TOP 1 @G = slhGeckoArrangementID FROM tblSalesHeader
 WHERE slhBusinessID = @Bus AND slhAccountID = @Acc AND slhStatus = 1 AND slhActive = 1 AND slhGeckoArrangementID > 0 ORDER BY slhID DESC
SELECT ISNULL(@H,0) AS ValidSalesHeaderID, ISNULL(@L,0) AS ValidSalesLineID, ISNULL(@G,0) AS GeckoArngID
END
GO
CREATE PROCEDURE BusinessGetList AS
SELECT busID, busFullName, busShortName FROM tblBusinessMaster WHERE busStatus = 1 ORDER BY busFullName
GO
CREATE PROCEDURE ClassesToGoForGrading @ContactID int, @StyleID int, @ClassesToGo int OUTPUT AS
BEGIN
DECLARE @Bus int, @Sort int, @Last datetime, @Req int, @Done int
SELECT @Bus = conBusinessID FROM tblContactMaster WHERE conID = @ContactID
SELECT TOP 1 @Sort = grdSort, @Last = cgrDate FROM tblContactGradings JOIN tblGradeMaster ON grdID = cgrGradeID
WHERE cgrContactID = @ContactID AND cgrStatus = 1 AND grdStyleID = @StyleID ORDER BY grdSort DESC, cgrDate DESC
SELECT TOP 1 @Req = ISNULL(grdEnrollmentsReq,0) FROM tblGradeMaster
WHERE grdBusinessID = @Bus AND grdStyleID = @StyleID AND grdStatus = 1 AND (@Sort IS NULL OR grdSort > @Sort) ORDER BY grdSort
SELECT @Done = COUNT(*) FROM tblEnrollment JOIN tblClassMaster ON clsID = enlClassID
WHERE enlContactID = @ContactID AND enlStatus = 1 AND ISNULL(enlAttendanceID,0) NOT IN (2,4) AND ISNULL(clsCancelled,0) = 0
 AND clsStart <= GETDATE() AND (@Last IS NULL OR clsStart > @Last)
SET @ClassesToGo = ISNULL(@Req,0) - ISNULL(@Done,0)
IF @ClassesToGo < 0 SET @ClassesToGo = 0
END
GO
-- A new business: licence expiry left blank (not a date), its own lists copied from business 0's.
CREATE PROCEDURE BusinessAccountCreate @UserName nvarchar(50), @UserPW nvarchar(255), @BusinessNameFull nvarchar(100), @BusinessNameShort nvarchar(50),
 @BusinessLogo nvarchar(255), @BusinessAddress nvarchar(255), @BusinessPhone nvarchar(50), @BusinessWebsite nvarchar(255), @BusinessEmail nvarchar(255),
 @BusinessABN nvarchar(50), @BusinessSource nvarchar(100), @UserID int OUTPUT, @ElrotraBusinessID int OUTPUT AS
BEGIN
INSERT INTO tblBusinessMaster (busFullName, busShortName, busCountryID, busExpiry, busSource, busStatus)
VALUES (@BusinessNameFull, @BusinessNameShort, 1, '', @BusinessSource, 1)
SELECT TOP 1 @ElrotraBusinessID = busID FROM tblBusinessMaster WHERE busShortName = @BusinessNameShort ORDER BY busID DESC
INSERT INTO tblUserMaster (usrUserName, usrPassword, usrStatus, usrCreateID, usrCreateTS) VALUES (@UserName, @UserPW, 1, 0, GETDATE())
SELECT TOP 1 @UserID = usrID FROM tblUserMaster WHERE usrUserName = @UserName ORDER BY usrID DESC
INSERT INTO tblUserBusinessPermissions (ubpUserID, ubpBusinessID) VALUES (@UserID, @ElrotraBusinessID)
INSERT INTO tblAccountStatus (acsBusinessID, acsDescription, acsAccountClosed, acsStatus, acsCreateID, acsCreateTS)
SELECT @ElrotraBusinessID, acsDescription, acsAccountClosed, 1, @UserID, GETDATE() FROM tblAccountStatus WHERE acsBusinessID = 0 AND acsStatus = 1 ORDER BY acsID
INSERT INTO tblAccountStatusClassPermissions (scpAccountStatusID, scpClassTypeID)
SELECT acsID, 0 FROM tblAccountStatus WHERE acsBusinessID = @ElrotraBusinessID AND acsAccountClosed = 0
INSERT INTO tblGeneralLookup (gluBusinessID, gluCode, gluIndex, gluValue, gluStatus, gluCreateID, gluCreateTS)
SELECT @ElrotraBusinessID, gluCode, gluIndex, gluValue, 1, @UserID, GETDATE() FROM tblGeneralLookup
WHERE gluBusinessID = 0 AND gluStatus = 1 AND gluCode IN ('ContactNoteType', 'ContactRating', 'GradingStyle', 'TriggerEffectType', 'TriggerSparkType',
 'CompetitionDivision', 'CompetitionResult', 'EnrollOnlyWithSale', 'EmailSettings', 'Disclaimer', 'DefaultPaymentMethodID', 'PaymentMethod', 'OnlineRegistration') ORDER BY gluID
INSERT INTO tblGeneralLookup (gluBusinessID, gluCode, gluIndex, gluValue, gluStatus, gluCreateID, gluCreateTS)
SELECT @ElrotraBusinessID, 'OnlineRegistration', 2, CAST(MIN(acsID) AS varchar(20)), 1, @UserID, GETDATE() FROM tblAccountStatus
WHERE acsBusinessID = @ElrotraBusinessID AND acsDescription = 'Enquiry'
INSERT INTO tblGeneralLookup (gluBusinessID, gluCode, gluIndex, gluValue, gluStatus, gluCreateID, gluCreateTS)
SELECT @ElrotraBusinessID, 'DefaultAccountStatus', 0, CAST(MIN(acsID) AS varchar(20)), 1, @UserID, GETDATE() FROM tblAccountStatus
WHERE acsBusinessID = @ElrotraBusinessID AND acsAccountClosed = 0
INSERT INTO tblGeneralLookup (gluBusinessID, gluCode, gluIndex, gluValue, gluStatus, gluCreateID, gluCreateTS) VALUES
 (@ElrotraBusinessID, 'BusinessName', 0, @BusinessNameFull, 1, @UserID, GETDATE()),
 (@ElrotraBusinessID, 'BusinessLogo', 0, @BusinessLogo, 1, @UserID, GETDATE()),
 (@ElrotraBusinessID, 'BusinessDefs', 1, @BusinessNameFull, 1, @UserID, GETDATE()),
 (@ElrotraBusinessID, 'BusinessDefs', 2, @BusinessLogo, 1, @UserID, GETDATE()),
 (@ElrotraBusinessID, 'BusinessDefs', 3, @BusinessAddress, 1, @UserID, GETDATE()),
 (@ElrotraBusinessID, 'BusinessDefs', 4, @BusinessPhone, 1, @UserID, GETDATE()),
 (@ElrotraBusinessID, 'BusinessDefs', 5, @BusinessWebsite, 1, @UserID, GETDATE()),
 (@ElrotraBusinessID, 'BusinessDefs', 6, @BusinessEmail, 1, @UserID, GETDATE()),
 (@ElrotraBusinessID, 'BusinessDefs', 7, @BusinessABN, 1, @UserID, GETDATE())
END
GO
CREATE PROCEDURE EnrollmentCheckValidSale @BusinessID int, @ClassID int, @ContactID int, @SaleOk bit OUTPUT, @ValidSalesHeaderID int OUTPUT,
 @ValidSalesLineID int OUTPUT, @GeckoArngID int OUTPUT, @ReasonNo varchar(200) OUTPUT AS
BEGIN
DECLARE @Acc int, @Type int, @Day datetime, @H int, @L int, @G int
SET @SaleOk = 0
SET @ValidSalesHeaderID = 0
SET @ValidSalesLineID = 0
SET @GeckoArngID = 0
SET @ReasonNo = ''
IF EXISTS (SELECT * FROM tblEnrollment WHERE enlContactID = @ContactID AND enlClassID = @ClassID AND enlStatus = 1)
BEGIN
 SET @ReasonNo = 'An enrollment already exists for this contact in this class.'
 RETURN
END
SELECT @Acc = conAccountID FROM tblContactMaster WHERE conID = @ContactID
SELECT @Type = clsTypeID, @Day = CAST(clsStart AS date) FROM tblClassMaster WHERE clsID = @ClassID
IF NOT EXISTS (SELECT * FROM tblAccountMaster JOIN tblAccountStatusClassPermissions ON scpAccountStatusID = accAccountStatusID
 WHERE accBusinessID = @BusinessID AND accAccountID = @Acc AND scpClassTypeID IN (0, @Type))
BEGIN
 SET @ReasonNo = 'The account status does not permit this class.'
 RETURN
END
SELECT TOP 1 @H = slhID, @L = sllID, @G = slhGeckoArrangementID
FROM tblSalesLines JOIN tblSalesHeader ON slhID = sllSalesHeaderID JOIN tblItemMaster ON itmID = sllItemID
WHERE slhBusinessID = @BusinessID AND slhAccountID = @Acc AND slhStatus = 1 AND slhActive = 1 AND sllStatus = 1 AND itmTypeID = 0 AND sllStartDate <= @Day
 AND EXISTS (SELECT * FROM tblSalesContact WHERE slcSalesHeaderID = slhID AND slcContactID = @ContactID AND slcStatus = 1)
 AND ((ISNULL(itmValidYears,0) + ISNULL(itmValidMonths,0) + ISNULL(itmValidDays,0) > 0
   AND DATEADD(day, ISNULL(itmValidDays,0), DATEADD(month, ISNULL(itmValidMonths,0), DATEADD(year, ISNULL(itmValidYears,0), sllStartDate))) > @Day)
  OR (ISNULL(itmValidClasses,0) > 0 AND (SELECT COUNT(*) FROM tblEnrollment WHERE enlSalesLineID = sllID AND enlStatus = 1) < itmValidClasses
   AND (ISNULL(itmExpires,0) = 0 OR CASE itmExpirePeriodID WHEN 1 THEN DATEADD(day, itmExpiresIn, sllStartDate) WHEN 2 THEN DATEADD(day, 7 * itmExpiresIn, sllStartDate)
    WHEN 3 THEN DATEADD(month, itmExpiresIn, sllStartDate) ELSE DATEADD(year, itmExpiresIn, sllStartDate) END > @Day)))
 AND (NOT EXISTS (SELECT * FROM tblSalesClassType WHERE sctSalesHeaderID = slhID AND sctStatus = 1)
  OR EXISTS (SELECT * FROM tblSalesClassType WHERE sctSalesHeaderID = slhID AND sctStatus = 1 AND sctClassTypeID IN (0, @Type)))
 AND ISNULL((SELECT SUM(pmtAmount) FROM tblPaymentMaster WHERE pmtSalesHeaderID = slhID AND pmtStatus = 1), 0)
  >= (SELECT SUM(ISNULL(p.sllPriceBase,0) + ISNULL(p.sllPriceTax,0)) FROM tblSalesLines p WHERE p.sllSalesHeaderID = slhID AND p.sllStatus = 1 AND p.sllStartDate <= tblSalesLines.sllStartDate)
ORDER BY sllStartDate, sllID
IF @H IS NULL
BEGIN
 SELECT TOP 1 @GeckoArngID = slhGeckoArrangementID FROM tblSalesHeader
 WHERE slhBusinessID = @BusinessID AND slhAccountID = @Acc AND slhStatus = 1 AND slhActive = 1 AND slhGeckoArrangementID > 0 ORDER BY slhID DESC
 SET @ReasonNo = 'No current paid sale covers this contact for this class.'
 IF EXISTS (SELECT * FROM tblGeneralLookup WHERE gluBusinessID = @BusinessID AND gluCode = 'EnrollOnlyWithSale' AND gluStatus = 1 AND gluValue = 'False') SET @SaleOk = 1
 RETURN
END
SET @SaleOk = 1
SET @ValidSalesHeaderID = @H
SET @ValidSalesLineID = @L
SET @GeckoArngID = ISNULL(@G,0)
END
GO
CREATE PROCEDURE GeneralLookupInsert @BusinessID int, @Code varchar(50), @Value varchar(4000), @CreateID int, @Index int OUTPUT AS
BEGIN
SELECT @Index = ISNULL(MAX(gluIndex),0) + 1 FROM tblGeneralLookup WHERE gluBusinessID = @BusinessID AND gluCode = @Code
INSERT INTO tblGeneralLookup (gluBusinessID, gluCode, gluIndex, gluValue, gluStatus, gluCreateID, gluCreateTS)
VALUES (@BusinessID, @Code, @Index, @Value, 1, @CreateID, GETDATE())
END
GO
CREATE PROCEDURE PaymentInsert @BusinessID int, @SalesHeaderID int, @MethodID int, @Date datetime, @Amount money, @Identifier nvarchar(50), @CreateID int,
 @GeckoArrangementID int, @GeckoPaymentID int, @BatchID int = NULL, @PaymentID int OUTPUT AS
BEGIN
IF @BatchID IS NULL
 SELECT TOP 1 @BatchID = pmbID FROM tblPaymentBatch JOIN tblGeneralLookup ON gluBusinessID = @BusinessID AND gluCode = 'DefaultPaymentBatch' AND gluStatus = 1 AND gluValue = CAST(pmbID AS varchar(20))
 WHERE pmbBusinessID = @BusinessID AND pmbStatus = 1
INSERT INTO tblPaymentMaster (pmtSalesHeaderID, pmtMethodID, pmtDate, pmtAmount, pmtIdentifier, pmtBatchID, pmtStatus, pmtCreateID, pmtCreateTS, pmtGeckoArrangementID, pmtGeckoPaymentID)
VALUES (@SalesHeaderID, @MethodID, @Date, @Amount, @Identifier, @BatchID, 1, @CreateID, GETDATE(), @GeckoArrangementID, @GeckoPaymentID)
SET @PaymentID = SCOPE_IDENTITY()
END
GO
CREATE PROCEDURE UserBusinessGetAccess @UserID int AS
SELECT ubpBusinessID AS busID, busFullName, busShortName FROM tblUserBusinessPermissions LEFT JOIN tblBusinessMaster ON busID = ubpBusinessID
WHERE ubpUserID = @UserID AND (ubpBusinessID = 0 OR busStatus = 1) ORDER BY busShortName
GO
CREATE PROCEDURE GetSalesSummaryForArrangement @SalesHeaderID int AS
SELECT TOP 1 ISNULL(sllPriceBase,0) + ISNULL(sllPriceTax,0) AS PriceTotal, conFirstName AS FirstName,
 (SELECT TOP 1 cdtValue FROM tblContactDetail WHERE cdtContactID = conID AND cdtTypeID = 3 AND cdtStatus = 1 ORDER BY cdtID) AS Email, itmValidMonths, itmValidDays
FROM tblSalesHeader JOIN tblSalesLines ON sllSalesHeaderID = slhID AND sllStatus = 1 JOIN tblItemMaster ON itmID = sllItemID
LEFT JOIN tblContactMaster ON conBusinessID = slhBusinessID AND conAccountID = slhAccountID AND conRelationshipID = 0 AND conStatus = 1
WHERE slhID = @SalesHeaderID ORDER BY itmGeckoArngTypeID DESC, sllLineNumber, conID
GO
CREATE PROCEDURE ClassTypeList @BusinessID int, @ActiveOnly bit = 1 AS
SELECT 0 AS ClassTypeID, 'All Classes' AS ClassDesc
UNION ALL
SELECT ctpID, ctpName FROM tblClassType WHERE ctpBusinessID = @BusinessID AND (@ActiveOnly = 0 OR ctpStatus = 1)
ORDER BY ClassTypeID
GO
CREATE PROCEDURE PaymentsBySalesHeader @BusinessID int, @SalesHeaderID int AS
SELECT pmtID, pmbName, pmtDate, gluValue, pmtAmount FROM tblPaymentMaster
LEFT JOIN tblPaymentBatch ON pmbID = pmtBatchID
LEFT JOIN tblGeneralLookup ON gluBusinessID = @BusinessID AND gluCode = 'PaymentMethod' AND gluIndex = pmtMethodID
WHERE pmtSalesHeaderID = @SalesHeaderID AND pmtStatus = 1 ORDER BY pmtDate, pmtID
GO
-- Adds the next period's line after the last line of each auto-generating item on the sale.
CREATE PROCEDURE spAccountSaleGenerate @UserID int, @SalesHeaderID int AS
INSERT INTO tblSalesLines (sllSalesHeaderID, sllLineNumber, sllItemID, sllStartDate, sllPriceBase, sllPriceTax, sllStatus, sllCreateID, sllCreateTS)
SELECT @SalesHeaderID,
 (SELECT MAX(sllLineNumber) FROM tblSalesLines WHERE sllSalesHeaderID = @SalesHeaderID AND sllStatus = 1)
  + (SELECT COUNT(*) FROM tblSalesLines q JOIN tblItemMaster qi ON qi.itmID = q.sllItemID WHERE q.sllSalesHeaderID = @SalesHeaderID AND q.sllStatus = 1 AND q.sllID <= l.sllID
   AND qi.itmAutoGenerates = 1 AND NOT EXISTS (SELECT * FROM tblSalesLines r WHERE r.sllSalesHeaderID = @SalesHeaderID AND r.sllStatus = 1 AND r.sllItemID = q.sllItemID AND r.sllID > q.sllID)),
 l.sllItemID, DATEADD(day, ISNULL(itmValidDays,0), DATEADD(month, ISNULL(itmValidMonths,0), DATEADD(year, ISNULL(itmValidYears,0), l.sllStartDate))),
 l.sllPriceBase, l.sllPriceTax, 1, @UserID, GETDATE()
FROM tblSalesLines l JOIN tblItemMaster ON itmID = l.sllItemID
WHERE l.sllSalesHeaderID = @SalesHeaderID AND l.sllStatus = 1 AND itmAutoGenerates = 1
 AND ISNULL(itmValidYears,0) + ISNULL(itmValidMonths,0) + ISNULL(itmValidDays,0) > 0
 AND NOT EXISTS (SELECT * FROM tblSalesLines r WHERE r.sllSalesHeaderID = @SalesHeaderID AND r.sllStatus = 1 AND r.sllItemID = l.sllItemID AND r.sllID > l.sllID)
GO
CREATE PROCEDURE ContactsLoadByAccount @BusinessID int, @AccountID int AS
SELECT conID, LTRIM(RTRIM(ISNULL(conFirstName,'') + ' ' + ISNULL(conLastName,''))) AS ContactName, gluValue AS AccountRelationship
FROM tblContactMaster LEFT JOIN tblGeneralLookup ON gluBusinessID = 0 AND gluCode = 'Relationship' AND gluIndex = conRelationshipID
WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID AND conStatus = 1 ORDER BY conRelationshipID, conID
GO
CREATE PROCEDURE AddressesByAccount @BusinessID int, @AccountID int AS
SELECT DISTINCT adrID, LTRIM(RTRIM(ISNULL(adrStreet1,'') + ' ' + ISNULL(adrStreet2,''))) AS Street, adrSuburb
FROM tblContactMaster JOIN tblContactAddress ON cadContactID = conID AND cadStatus = 1 JOIN tblAddressMaster ON adrID = cadAddressID AND adrStatus = 1
WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID AND conStatus = 1
GO
CREATE PROCEDURE ContactDetailLoadByAccount @BusinessID int, @AccountID int AS
SELECT cdtID, LTRIM(RTRIM(ISNULL(conFirstName,'') + ' ' + ISNULL(conLastName,''))) AS ContactName, gluValue AS ContactDetailType, cdtValue AS ContactDetail
FROM tblContactMaster JOIN tblContactDetail ON cdtContactID = conID AND cdtStatus = 1
LEFT JOIN tblGeneralLookup ON gluBusinessID = 0 AND gluCode = 'ContactDetailType' AND gluIndex = cdtTypeID
WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID AND conStatus = 1 ORDER BY conID, cdtTypeID
GO
CREATE PROCEDURE EnrollmentsByAccount @BusinessID int, @AccountID int AS
SELECT enlID, LTRIM(RTRIM(ISNULL(conFirstName,'') + ' ' + ISNULL(conLastName,''))) AS ContactName, ctpName, clsStart, sllSalesHeaderID, itmName
FROM tblContactMaster JOIN tblEnrollment ON enlContactID = conID AND enlStatus = 1 JOIN tblClassMaster ON clsID = enlClassID
LEFT JOIN tblClassType ON ctpID = clsTypeID LEFT JOIN tblSalesLines ON sllID = enlSalesLineID LEFT JOIN tblItemMaster ON itmID = sllItemID
WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID ORDER BY clsStart DESC
GO
CREATE PROCEDURE spAccountSalesSummary @BusinessID int, @AccountID int AS
SELECT slhID, slhSaleDate, slhDescription,
 ISNULL((SELECT SUM(ISNULL(sllPriceBase,0) + ISNULL(sllPriceTax,0)) FROM tblSalesLines WHERE sllSalesHeaderID = slhID AND sllStatus = 1), 0) AS SalePrice,
 ISNULL((SELECT SUM(pmtAmount) FROM tblPaymentMaster WHERE pmtSalesHeaderID = slhID AND pmtStatus = 1), 0) AS AmountPaid,
 dbo.fnGetSalesBalance(slhID) AS Balance,
 (SELECT COUNT(*) FROM tblEnrollment WHERE enlSalesHeaderID = slhID AND enlStatus = 1) AS Enrollments,
 CASE slhActive WHEN 1 THEN 'Yes' ELSE 'No' END AS StillActive
FROM tblSalesHeader WHERE slhBusinessID = @BusinessID AND slhAccountID = @AccountID AND slhStatus = 1 ORDER BY slhSaleDate DESC, slhID DESC
GO
CREATE PROCEDURE NotesByAccount @BusinessID int, @AccountID int AS
SELECT cnnID, CASE ISNULL(cnnFlag,0) WHEN 1 THEN 'X' ELSE '' END AS Flag, LTRIM(RTRIM(ISNULL(conFirstName,'') + ' ' + ISNULL(conLastName,''))) AS ContactName,
 gluValue AS ContactNoteType, cnnText AS NoteText, usrUserName AS EnteredBy, cnnCreateTS, cnnReminder
FROM tblContactMaster JOIN tblContactNote ON cnnContactID = conID AND cnnStatus = 1
LEFT JOIN tblGeneralLookup ON gluBusinessID = @BusinessID AND gluCode = 'ContactNoteType' AND gluIndex = cnnTypeID
LEFT JOIN tblUserMaster ON usrID = cnnCreateID
WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID AND conStatus = 1 ORDER BY cnnCreateTS DESC
GO
CREATE PROCEDURE spRpt0001 @AccountID int AS
SELECT accAccountID AS AccountID, accAccountName AS AccountName, acsDescription AS AccountStatus, busFullName AS BusinessName,
 (SELECT TOP 1 LTRIM(RTRIM(ISNULL(conFirstName,'') + ' ' + ISNULL(conLastName,''))) FROM tblContactMaster
  WHERE conBusinessID = accBusinessID AND conAccountID = accAccountID AND conRelationshipID = 0 AND conStatus = 1 ORDER BY conID) AS PrimaryContact,
 dbo.fnGetAccountBalance(accBusinessID, accAccountID) AS Balance,
 (SELECT SUM(rngPaymentAmount) FROM PritazaGecko.dbo.tblArrangementMaster WHERE rngAccountID = accAccountID AND rngStatus = 1
  AND rngBusinessID = (SELECT TOP 1 CAST(gluValue AS int) FROM tblGeneralLookup WHERE gluBusinessID = accBusinessID AND gluCode = 'GeckoBusinessID' AND gluStatus = 1)) AS ArngAmt
FROM tblAccountMaster LEFT JOIN tblAccountStatus ON acsID = accAccountStatusID LEFT JOIN tblBusinessMaster ON busID = accBusinessID
WHERE accAccountID = @AccountID
GO
CREATE PROCEDURE spRpt0001Addresses @AccountID int AS
SELECT DISTINCT adrStreet1, adrStreet2, adrSuburb, adrState, adrPostcode, adrCountry
FROM tblContactMaster JOIN tblContactAddress ON cadContactID = conID AND cadStatus = 1 JOIN tblAddressMaster ON adrID = cadAddressID AND adrStatus = 1
WHERE conAccountID = @AccountID AND conStatus = 1
GO
CREATE PROCEDURE spAccountContactDetailsGet @AccountID int AS
SELECT LTRIM(RTRIM(ISNULL(conFirstName,'') + ' ' + ISNULL(conLastName,''))) AS ContactName, gluValue AS ContactDetailType, cdtValue AS ContactDetail
FROM tblContactMaster JOIN tblContactDetail ON cdtContactID = conID AND cdtStatus = 1
LEFT JOIN tblGeneralLookup ON gluBusinessID = 0 AND gluCode = 'ContactDetailType' AND gluIndex = cdtTypeID
WHERE conAccountID = @AccountID AND conStatus = 1 ORDER BY conID, cdtTypeID
GO
CREATE PROCEDURE spAccountContactNotesGet @AccountID int AS
SELECT LTRIM(RTRIM(ISNULL(conFirstName,'') + ' ' + ISNULL(conLastName,''))) AS ContactName, gluValue AS NoteType, cnnText AS NoteText, cnnCreateTS AS NoteDate
FROM tblContactMaster JOIN tblContactNote ON cnnContactID = conID AND cnnStatus = 1
LEFT JOIN tblGeneralLookup ON gluBusinessID = conBusinessID AND gluCode = 'ContactNoteType' AND gluIndex = cnnTypeID
WHERE conAccountID = @AccountID AND conStatus = 1 ORDER BY cnnCreateTS DESC
GO
-- One row per grading with the classes attended since the one before; a last row (no grade) counts those since.
CREATE PROCEDURE GradingHistoryByContact @ContactID int AS
SELECT cgrID AS ContactGradeID, cgrGradeID AS GradeID, cgrDate AS GradedDate, gluValue AS Style, grdName AS GradedTo,
 (SELECT COUNT(*) FROM tblEnrollment JOIN tblClassMaster ON clsID = enlClassID WHERE enlContactID = @ContactID AND enlStatus = 1
  AND ISNULL(enlAttendanceID,0) NOT IN (2,4) AND ISNULL(clsCancelled,0) = 0 AND CAST(clsStart AS date) <= cgrDate
  AND CAST(clsStart AS date) > ISNULL((SELECT MAX(p.cgrDate) FROM tblContactGradings p WHERE p.cgrContactID = @ContactID AND p.cgrStatus = 1 AND p.cgrDate < tblContactGradings.cgrDate), '1900-01-01')) AS Classes
FROM tblContactGradings LEFT JOIN tblGradeMaster ON grdID = cgrGradeID
LEFT JOIN tblGeneralLookup ON gluBusinessID = grdBusinessID AND gluCode = 'GradingStyle' AND gluIndex = grdStyleID
WHERE cgrContactID = @ContactID AND cgrStatus = 1
UNION ALL
SELECT 0, 0, NULL, '', '',
 (SELECT COUNT(*) FROM tblEnrollment JOIN tblClassMaster ON clsID = enlClassID WHERE enlContactID = @ContactID AND enlStatus = 1
  AND ISNULL(enlAttendanceID,0) NOT IN (2,4) AND ISNULL(clsCancelled,0) = 0 AND clsStart <= GETDATE()
  AND CAST(clsStart AS date) > ISNULL((SELECT MAX(cgrDate) FROM tblContactGradings WHERE cgrContactID = @ContactID AND cgrStatus = 1), '1900-01-01'))
ORDER BY GradedDate DESC
GO
CREATE PROCEDURE spRpt0006 @AccountID int, @DateFrom datetime, @DateTo datetime AS
SELECT slhID, slhSaleDate, slhDescription, sllLineNumber, itmName, sllStartDate, sllPriceBase, sllPriceTax,
 ISNULL(sllPriceBase,0) + ISNULL(sllPriceTax,0) AS sllTotal
FROM tblSalesHeader JOIN tblSalesLines ON sllSalesHeaderID = slhID AND sllStatus = 1 LEFT JOIN tblItemMaster ON itmID = sllItemID
WHERE slhAccountID = @AccountID AND slhStatus = 1 AND sllStartDate >= @DateFrom AND sllStartDate <= @DateTo ORDER BY sllStartDate, slhID, sllLineNumber
GO
-- Classes counts the classes attended since the previous competition, up to this one.
CREATE PROCEDURE CompetitionsForContact @ContactID int, @FromDate date = NULL AS
SELECT cptID, cmpID, cmpName, cmpDateStart, ISNULL(d.gluValue,'') AS Division, ISNULL(r.gluValue,'') AS Result,
 (SELECT COUNT(*) FROM tblEnrollment JOIN tblClassMaster ON clsID = enlClassID WHERE enlContactID = @ContactID AND enlStatus = 1
  AND ISNULL(enlAttendanceID,0) NOT IN (2,4) AND ISNULL(clsCancelled,0) = 0 AND CAST(clsStart AS date) <= cmpDateStart
  AND CAST(clsStart AS date) > ISNULL((SELECT MAX(pc.cmpDateStart) FROM tblCompetitors pp JOIN tblCompetitionMaster pc ON pc.cmpID = pp.cptCompetitionID
   WHERE pp.cptContactID = @ContactID AND pp.cptStatus = 1 AND pc.cmpStatus = 1 AND pc.cmpDateStart < tblCompetitionMaster.cmpDateStart), '1900-01-01')) AS Classes
FROM tblCompetitors JOIN tblCompetitionMaster ON cmpID = cptCompetitionID AND cmpStatus = 1
LEFT JOIN tblGeneralLookup d ON d.gluBusinessID = cmpBusinessID AND d.gluCode = 'CompetitionDivision' AND d.gluIndex = cptDivisionID
LEFT JOIN tblGeneralLookup r ON r.gluBusinessID = cmpBusinessID AND r.gluCode = 'CompetitionResult' AND r.gluIndex = cptResultID
WHERE cptContactID = @ContactID AND cptStatus = 1 AND (@FromDate IS NULL OR cmpDateStart >= @FromDate) ORDER BY cmpDateStart DESC
GO
CREATE PROCEDURE AccountStatusesForClassesUnselected @BusinessID int, @AccountStatusID int AS
SELECT 0 AS ClassTypeID, 'All Classes' AS ClassDesc
WHERE NOT EXISTS (SELECT * FROM tblAccountStatusClassPermissions WHERE scpAccountStatusID = @AccountStatusID AND scpClassTypeID = 0)
UNION ALL
SELECT ctpID, ctpName FROM tblClassType WHERE ctpBusinessID = @BusinessID AND ctpStatus = 1
 AND NOT EXISTS (SELECT * FROM tblAccountStatusClassPermissions WHERE scpAccountStatusID = @AccountStatusID AND scpClassTypeID = ctpID)
ORDER BY ClassTypeID
GO
CREATE PROCEDURE AccountStatusesForClassesSelected @BusinessID int, @AccountStatusID int AS
SELECT DISTINCT scpClassTypeID AS ClassTypeID, ISNULL(ctpName, 'All Classes') AS ClassDesc
FROM tblAccountStatusClassPermissions LEFT JOIN tblClassType ON ctpID = scpClassTypeID
WHERE scpAccountStatusID = @AccountStatusID AND (scpClassTypeID = 0 OR ctpBusinessID = @BusinessID) ORDER BY scpClassTypeID
GO
CREATE PROCEDURE EnrollmentsByClassType @ClassTypeID int, @InstructorID int = 0, @Date date AS
SELECT clsID, clsStart, insName, (SELECT COUNT(*) FROM tblEnrollment WHERE enlClassID = clsID AND enlStatus = 1) AS Enrollments
FROM tblClassMaster LEFT JOIN tblInstructors ON insID = clsInstructorID
WHERE clsTypeID = @ClassTypeID AND clsStatus = 1 AND clsStart >= @Date AND (@InstructorID = 0 OR clsInstructorID = @InstructorID) ORDER BY clsStart
GO
-- @MemberView 1 (self check-in) first makes the day's missing classes from the timetable, as the desk does, and leaves out cancelled classes.
CREATE PROCEDURE ClassesForDate @BusinessID int, @Date date, @MemberView bit = 0 AS
BEGIN
IF @MemberView = 1
 INSERT INTO tblClassMaster (clsTypeID, clsInstructorID, clsStart, clsNotes, clsNonMembers, clsCancelled, clsStatus, clsCreateID, clsCreateTS)
 SELECT ctiTypeID, 0, DATEADD(minute, DATEDIFF(minute, '1900-01-01', ctiStartTime), CAST(@Date AS datetime)), '', 0, 0, 1, 0, GETDATE()
 FROM tblClassTimes JOIN tblClassType ON ctpID = ctiTypeID AND ctpStatus = 1 AND ctpBusinessID = @BusinessID
 WHERE ctiStatus = 1 AND ctiDayOfWeek = DATEPART(weekday, @Date) AND NOT EXISTS (SELECT * FROM tblClassMaster WHERE clsTypeID = ctiTypeID AND clsStatus = 1
  AND clsStart = DATEADD(minute, DATEDIFF(minute, '1900-01-01', ctiStartTime), CAST(@Date AS datetime)))
SELECT clsID, clsTypeID, ctpName, insName, clsStart
FROM tblClassMaster JOIN tblClassType ON ctpID = clsTypeID LEFT JOIN tblInstructors ON insID = clsInstructorID
WHERE ctpBusinessID = @BusinessID AND clsStatus = 1 AND CONVERT(varchar(8), clsStart, 112) = CONVERT(varchar(8), @Date, 112)
 AND (@MemberView = 0 OR ISNULL(clsCancelled,0) = 0) ORDER BY clsStart, ctpName
END
GO
CREATE PROCEDURE AttendancesForClass @ClassID int AS
SELECT enlID, conAccountID, LTRIM(RTRIM(ISNULL(conFirstName,'') + ' ' + ISNULL(conLastName,''))) AS ContactName, acsDescription, itmName,
 CASE enlAttendanceID WHEN 1 THEN 'Booked' WHEN 2 THEN 'Cancelled' WHEN 3 THEN 'Attended' WHEN 4 THEN 'Absent' ELSE '' END AS AttendanceStatus,
 dbo.fnGetAccountBalance(conBusinessID, conAccountID) AS AccountBalance
FROM tblEnrollment JOIN tblContactMaster ON conID = enlContactID
LEFT JOIN tblAccountMaster ON accBusinessID = conBusinessID AND accAccountID = conAccountID LEFT JOIN tblAccountStatus ON acsID = accAccountStatusID
LEFT JOIN tblSalesLines ON sllID = enlSalesLineID LEFT JOIN tblItemMaster ON itmID = sllItemID
WHERE enlClassID = @ClassID AND enlStatus = 1 ORDER BY conFirstName, conLastName
GO
CREATE PROCEDURE AccountSearchByName @BusinessID int, @FirstName varchar(50), @Surname varchar(50), @IncludeClosed bit = 0 AS
SELECT accBusinessID, accAccountID, conID, CAST(accAccountID AS varchar(20)) + '-' + CAST(conID AS varchar(20)) AS ContactID, conFirstName, conLastName, acsDescription, gluValue AS ContactRelationship
FROM tblContactMaster JOIN tblAccountMaster ON accBusinessID = conBusinessID AND accAccountID = conAccountID
LEFT JOIN tblAccountStatus ON acsID = accAccountStatusID
LEFT JOIN tblGeneralLookup ON gluBusinessID = 0 AND gluCode = 'Relationship' AND gluIndex = conRelationshipID
WHERE conBusinessID = @BusinessID AND conStatus = 1 AND conFirstName LIKE ISNULL(@FirstName,'') + '%' AND conLastName LIKE ISNULL(@Surname,'') + '%'
 AND (@IncludeClosed = 1 OR ISNULL(acsAccountClosed,0) = 0) ORDER BY conLastName, conFirstName
GO
CREATE PROCEDURE AccountSearchByMemberCode @BusinessID int, @MemberCode varchar(20), @IncludeClosed bit = 0 AS
SELECT accBusinessID, accAccountID, conID, CAST(accAccountID AS varchar(20)) + '-' + CAST(conID AS varchar(20)) AS ContactID, conFirstName, conLastName, acsDescription, gluValue AS ContactRelationship
FROM tblContactMaster JOIN tblAccountMaster ON accBusinessID = conBusinessID AND accAccountID = conAccountID
LEFT JOIN tblAccountStatus ON acsID = accAccountStatusID
LEFT JOIN tblGeneralLookup ON gluBusinessID = 0 AND gluCode = 'Relationship' AND gluIndex = conRelationshipID
WHERE conBusinessID = @BusinessID AND conStatus = 1 AND conMemberCode = @MemberCode
 AND (@IncludeClosed = 1 OR ISNULL(acsAccountClosed,0) = 0) ORDER BY conLastName, conFirstName
GO
-- @Direction 1 (future class): Booked <-> Cancelled; 0: Attended <-> Absent.
CREATE PROCEDURE ToggleEnrollmentAttendance @EnlID int, @Direction bit AS
UPDATE tblEnrollment SET enlAttendanceID = CASE WHEN @Direction = 1 THEN CASE WHEN enlAttendanceID = 1 THEN 2 ELSE 1 END
 ELSE CASE WHEN enlAttendanceID = 3 THEN 4 ELSE 3 END END
WHERE enlID = @EnlID
GO
