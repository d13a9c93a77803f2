-- PritazaElrotra procedures, second part (database.md 4.1 #34-#65)
-- ExpiresIN: the sale line's end (time validity, else its item's expiry); empty for open-ended class packs.
CREATE PROCEDURE EnrollmentsForClass @ClassID int AS
SELECT enlID, conAccountID, LTRIM(RTRIM(ISNULL(conFirstName,'') + ' ' + ISNULL(conLastName,''))) AS ContactName, acsDescription, itmName,
 CASE WHEN ISNULL(itmValidYears,0) + ISNULL(itmValidMonths,0) + ISNULL(itmValidDays,0) > 0
   THEN DATEADD(day, ISNULL(itmValidDays,0), DATEADD(month, ISNULL(itmValidMonths,0), DATEADD(year, ISNULL(itmValidYears,0), sllStartDate)))
  WHEN itmExpires = 1 THEN CASE itmExpirePeriodID WHEN 1 THEN DATEADD(day, itmExpiresIn, sllStartDate) WHEN 2 THEN DATEADD(day, 7 * itmExpiresIn, sllStartDate)
   WHEN 3 THEN DATEADD(month, itmExpiresIn, sllStartDate) ELSE DATEADD(year, itmExpiresIn, sllStartDate) END END AS ExpiresIN,
 dbo.fnGetAccountBalance(conBusinessID, conAccountID) AS AccountBalance
FROM tblEnrollment JOIN tblContactMaster ON conID = enlContactID
LEFT JOIN tblAccountMaster ON accBusinessID = conBusinessID AND accAccountID = conAccountID LEFT JOIN tblAccountStatus ON acsID = accAccountStatusID
LEFT JOIN tblSalesLines ON sllID = enlSalesLineID LEFT JOIN tblItemMaster ON itmID = sllItemID
WHERE enlClassID = @ClassID AND enlStatus = 1 ORDER BY conFirstName, conLastName
GO
CREATE PROCEDURE ClassEnrollmentSummary @BusinessID smallint, @FromDate date, @ToDate date AS
SELECT ctpName AS ClassType, COUNT(DISTINCT clsID) AS Classes, COUNT(enlID) AS Enrollments
FROM tblClassType JOIN tblClassMaster ON clsTypeID = ctpID AND clsStatus = 1 AND ISNULL(clsCancelled,0) = 0
LEFT JOIN tblEnrollment ON enlClassID = clsID AND enlStatus = 1 AND ISNULL(enlAttendanceID,0) NOT IN (2,4)
WHERE ctpBusinessID = @BusinessID AND CAST(clsStart AS date) >= @FromDate AND CAST(clsStart AS date) <= @ToDate
GROUP BY ctpID, ctpName ORDER BY ctpName
GO
CREATE PROCEDURE ClassTimesByType @ClassTypeID int AS
SELECT ctiID, gluValue AS DayOfWeek, ctiStartTime AS StartTime, ctiEndTime AS EndTime
FROM tblClassTimes LEFT JOIN tblGeneralLookup ON gluBusinessID = 0 AND gluCode = 'DayOfWeek' AND gluIndex = ctiDayOfWeek
WHERE ctiTypeID = @ClassTypeID AND ctiStatus = 1 ORDER BY ctiDayOfWeek, ctiStartTime
GO
CREATE PROCEDURE CompetitionList @BusinessID int, @DateFrom date, @DateTo date AS
SELECT cmpID, cmpName, cmpDateStart, (SELECT COUNT(*) FROM tblCompetitors WHERE cptCompetitionID = cmpID AND cptStatus = 1) AS Competitors
FROM tblCompetitionMaster WHERE cmpBusinessID = @BusinessID AND cmpStatus = 1 AND cmpDateStart >= @DateFrom AND cmpDateStart <= @DateTo
ORDER BY cmpDateStart DESC
GO
-- Division and Result are the lookup texts the grid's combo boxes list.
CREATE PROCEDURE CompetitorsByCompetition @CompetitionID int AS
SELECT cptID, LTRIM(RTRIM(ISNULL(conFirstName,'') + ' ' + ISNULL(conLastName,''))) AS ContactName, d.gluValue AS Division, r.gluValue AS Result
FROM tblCompetitors JOIN tblCompetitionMaster ON cmpID = cptCompetitionID LEFT JOIN tblContactMaster ON conID = cptContactID
LEFT JOIN tblGeneralLookup d ON d.gluBusinessID = cmpBusinessID AND d.gluCode = 'CompetitionDivision' AND d.gluIndex = cptDivisionID AND d.gluStatus = 1
LEFT JOIN tblGeneralLookup r ON r.gluBusinessID = cmpBusinessID AND r.gluCode = 'CompetitionResult' AND r.gluIndex = cptResultID AND r.gluStatus = 1
WHERE cptCompetitionID = @CompetitionID AND cptStatus = 1 ORDER BY conFirstName, conLastName
GO
CREATE PROCEDURE GradingMasterListByStyle @BusinessID int, @StyleID int AS
SELECT grdID, grdName, grdEnrollmentsReq, grdSort FROM tblGradeMaster
WHERE grdBusinessID = @BusinessID AND grdStyleID = @StyleID AND grdStatus = 1 ORDER BY grdSort, grdID
GO
-- Permanent removal of the account, its contacts and everything hanging off them.
CREATE PROCEDURE AccountDelete @BusinessID int, @AccountID int, @UserID int AS
BEGIN
DELETE FROM tblEnrollment WHERE enlContactID IN (SELECT conID FROM tblContactMaster WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID)
 OR enlSalesHeaderID IN (SELECT slhID FROM tblSalesHeader WHERE slhBusinessID = @BusinessID AND slhAccountID = @AccountID)
DELETE FROM tblSalesLines WHERE sllSalesHeaderID IN (SELECT slhID FROM tblSalesHeader WHERE slhBusinessID = @BusinessID AND slhAccountID = @AccountID)
DELETE FROM tblSalesContact WHERE slcSalesHeaderID IN (SELECT slhID FROM tblSalesHeader WHERE slhBusinessID = @BusinessID AND slhAccountID = @AccountID)
DELETE FROM tblSalesClassType WHERE sctSalesHeaderID IN (SELECT slhID FROM tblSalesHeader WHERE slhBusinessID = @BusinessID AND slhAccountID = @AccountID)
DELETE FROM tblPaymentMaster WHERE pmtSalesHeaderID IN (SELECT slhID FROM tblSalesHeader WHERE slhBusinessID = @BusinessID AND slhAccountID = @AccountID)
DELETE FROM tblSalesHeader WHERE slhBusinessID = @BusinessID AND slhAccountID = @AccountID
DELETE FROM tblContactDetail WHERE cdtContactID IN (SELECT conID FROM tblContactMaster WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID)
DELETE FROM tblContactNote WHERE cnnContactID IN (SELECT conID FROM tblContactMaster WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID)
DELETE FROM tblContactGradings WHERE cgrContactID IN (SELECT conID FROM tblContactMaster WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID)
DELETE FROM tblCompetitors WHERE cptContactID IN (SELECT conID FROM tblContactMaster WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID)
DELETE FROM tblContactCorrespondence WHERE ccrContactID IN (SELECT conID FROM tblContactMaster WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID)
DELETE FROM tblQueryDetail WHERE qrdOtherID IN (SELECT conID FROM tblContactMaster WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID)
DELETE FROM tblAddressMaster WHERE adrID IN (SELECT cadAddressID FROM tblContactAddress WHERE cadContactID IN (SELECT conID FROM tblContactMaster WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID))
 AND NOT EXISTS (SELECT * FROM tblContactAddress JOIN tblContactMaster ON conID = cadContactID WHERE cadAddressID = adrID AND NOT (conBusinessID = @BusinessID AND conAccountID = @AccountID))
DELETE FROM tblContactAddress WHERE cadContactID IN (SELECT conID FROM tblContactMaster WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID)
UPDATE tblAccountMaster SET accReferralContactID = 0 WHERE accReferralContactID IN (SELECT conID FROM tblContactMaster WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID)
DELETE FROM tblContactMaster WHERE conBusinessID = @BusinessID AND conAccountID = @AccountID
DELETE FROM tblAccountMaster WHERE accBusinessID = @BusinessID AND accAccountID = @AccountID
END
GO
CREATE PROCEDURE spRpt0002 @SinceDate datetime AS
SELECT accBusinessID AS BusinessID, accAccountID AS AccountID, accAccountName AS AccountName, conFirstName AS FirstName, conLastName AS LastName,
 conDOB AS DOB, acsDescription AS AccountStatus, accCreateTS AS Created
FROM tblAccountMaster LEFT JOIN tblAccountStatus ON acsID = accAccountStatusID
LEFT JOIN tblContactMaster ON conBusinessID = accBusinessID AND conAccountID = accAccountID AND conRelationshipID = 0 AND conStatus = 1
WHERE accCreateTS >= @SinceDate ORDER BY accCreateTS, accAccountID
GO
CREATE PROCEDURE QueryResultsGet @QueryID int AS
SELECT accAccountID, conID, conFirstName, conLastName, acsDescription AS AccountStatus, gluValue AS AccountRelationship,
 (SELECT MAX(clsStart) FROM tblEnrollment JOIN tblClassMaster ON clsID = enlClassID WHERE enlContactID = conID AND enlStatus = 1) AS LastEnrollment
FROM tblContactMaster JOIN tblAccountMaster ON accBusinessID = conBusinessID AND accAccountID = conAccountID
LEFT JOIN tblAccountStatus ON acsID = accAccountStatusID
LEFT JOIN tblGeneralLookup ON gluBusinessID = 0 AND gluCode = 'Relationship' AND gluIndex = conRelationshipID
WHERE conID IN (SELECT qrdOtherID FROM tblQueryDetail WHERE qrdQueryID = @QueryID) ORDER BY conLastName, conFirstName
GO
CREATE PROCEDURE AddressesByContact @ContactID int AS
SELECT adrID, adrStreet1, adrStreet2, adrSuburb, adrState, adrPostcode, adrCountry
FROM tblContactAddress JOIN tblAddressMaster ON adrID = cadAddressID AND adrStatus = 1
WHERE cadContactID = @ContactID AND cadStatus = 1 ORDER BY adrID
GO
-- @Batches: pmbIDs joined by commas, e.g. '3,5'.
CREATE PROCEDURE PaymentsByPaymentBatch @BusinessID int, @Batches nvarchar(4000) AS
SELECT pmbID, pmbName, pmtID, pmtDate, slhAccountID AS AccountID, accAccountName AS AccountName, gluValue AS PaymentMethod, pmtIdentifier, pmtAmount AS PmtAmount
FROM tblPaymentMaster JOIN tblPaymentBatch ON pmbID = pmtBatchID JOIN tblSalesHeader ON slhID = pmtSalesHeaderID
LEFT JOIN tblAccountMaster ON accBusinessID = slhBusinessID AND accAccountID = slhAccountID
LEFT JOIN tblGeneralLookup ON gluBusinessID = @BusinessID AND gluCode = 'PaymentMethod' AND gluIndex = pmtMethodID
WHERE pmbBusinessID = @BusinessID AND pmtStatus = 1 AND CHARINDEX(',' + CAST(pmbID AS varchar(20)) + ',', ',' + REPLACE(@Batches, ' ', '') + ',') > 0
ORDER BY pmbID, pmtDate, pmtID
GO
CREATE PROCEDURE spRpt0004 @BusinessID int, @dttFrDate date = NULL, @dttToDate date = NULL, @decMinBalance decimal(19,4) = NULL AS
SELECT slhID, accAccountID, accAccountName, slhSaleDate, slhDescription,
 ISNULL((SELECT SUM(ISNULL(sllPriceBase,0) + ISNULL(sllPriceTax,0)) FROM tblSalesLines WHERE sllSalesHeaderID = slhID AND sllStatus = 1), 0) AS SalePrice,
 ISNULL((SELECT SUM(pmtAmount) FROM tblPaymentMaster WHERE pmtSalesHeaderID = slhID AND pmtStatus = 1), 0) AS AmountPaid,
 dbo.fnGetSalesBalance(slhID) AS Balance
FROM tblSalesHeader LEFT JOIN tblAccountMaster ON accBusinessID = slhBusinessID AND accAccountID = slhAccountID
WHERE slhBusinessID = @BusinessID AND slhStatus = 1 AND (@dttFrDate IS NULL OR slhSaleDate >= @dttFrDate) AND (@dttToDate IS NULL OR slhSaleDate <= @dttToDate)
 AND (@decMinBalance IS NULL OR dbo.fnGetSalesBalance(slhID) >= @decMinBalance)
ORDER BY slhSaleDate, slhID
GO
-- New accounts in the range by top-level source; SourceID 0 counts those that came by a referrer.
CREATE PROCEDURE AccountsBySourceType @BusinessID int, @DateFrom date, @DateTo date AS
SELECT srcID AS SourceID, srcDescription AS SourceDesc, COUNT(*) AS Accounts
FROM tblAccountMaster JOIN tblSource ON srcID = accSourceTypeID
WHERE accBusinessID = @BusinessID AND CAST(accCreateTS AS date) >= @DateFrom AND CAST(accCreateTS AS date) <= @DateTo
GROUP BY srcID, srcDescription
UNION ALL
SELECT 0, 'Referral', COUNT(*) FROM tblAccountMaster
WHERE accBusinessID = @BusinessID AND accReferralContactID > 0 AND CAST(accCreateTS AS date) >= @DateFrom AND CAST(accCreateTS AS date) <= @DateTo
HAVING COUNT(*) > 0
ORDER BY SourceDesc
GO
CREATE PROCEDURE AccountsBySourceDesc @BusinessID int, @TypeID int, @DateFrom date, @DateTo date AS
SELECT ISNULL(srcID,0) AS SourceID, ISNULL(srcDescription,'(not given)') AS SourceDesc, COUNT(*) AS Accounts
FROM tblAccountMaster LEFT JOIN tblSource ON srcID = accSourceGeneralID
WHERE accBusinessID = @BusinessID AND accSourceTypeID = @TypeID AND CAST(accCreateTS AS date) >= @DateFrom AND CAST(accCreateTS AS date) <= @DateTo
GROUP BY srcID, srcDescription ORDER BY SourceDesc
GO
CREATE PROCEDURE AccountsBySourceReferrer @BusinessID int, @DateFrom date, @DateTo date AS
SELECT accReferralContactID AS ReferrerContactID, LTRIM(RTRIM(ISNULL(conFirstName,'') + ' ' + ISNULL(conLastName,''))) AS ContactName, COUNT(*) AS ReferralCount
FROM tblAccountMaster LEFT JOIN tblContactMaster ON conID = accReferralContactID
WHERE accBusinessID = @BusinessID AND accReferralContactID > 0 AND CAST(accCreateTS AS date) >= @DateFrom AND CAST(accCreateTS AS date) <= @DateTo
GROUP BY accReferralContactID, conFirstName, conLastName ORDER BY ReferralCount DESC, ContactName
GO
-- IndexID n is BusinessDefs entry n (frmSystem reads the nth by index order and writes index n).
CREATE PROCEDURE GeneralLookupGetBusinessLabels AS
SELECT 1 AS IndexID, 'Business Name' AS BusinessDesc UNION ALL SELECT 2, 'Business Logo' UNION ALL SELECT 3, 'Address'
UNION ALL SELECT 4, 'Phone' UNION ALL SELECT 5, 'Website' UNION ALL SELECT 6, 'Email' UNION ALL SELECT 7, 'ABN'
GO
CREATE PROCEDURE AccountStatusListForMaint @BusinessID int AS
SELECT acsID, acsDescription, acsAccountClosed,
 CASE WHEN EXISTS (SELECT * FROM tblGeneralLookup WHERE gluBusinessID = @BusinessID AND gluCode = 'DefaultAccountStatus' AND gluStatus = 1
  AND gluValue = CAST(acsID AS varchar(20))) THEN 'X' ELSE '' END AS IsDefault
FROM tblAccountStatus WHERE acsBusinessID = @BusinessID AND acsStatus = 1 ORDER BY acsDescription
GO
CREATE PROCEDURE ContactsAndGrades @BusinessID int AS
SELECT grdName, grdID, conFirstName, conLastName, cgrID AS ContactGradeID, cgrDate
FROM tblContactGradings JOIN tblContactMaster ON conID = cgrContactID JOIN tblGradeMaster ON grdID = cgrGradeID
WHERE conBusinessID = @BusinessID AND conStatus = 1 AND cgrStatus = 1 ORDER BY cgrDate DESC, conLastName, conFirstName
GO
-- Triggers carry no business: those whose new status is another business's are left out.
CREATE PROCEDURE spTriggersGet @BusinessID int AS
SELECT trgID, trgName, gluValue AS EffectType, CASE WHEN trgEffectTypeID = 0 THEN acsDescription ELSE '' END AS NewValue
FROM tblTriggerMaster LEFT JOIN tblGeneralLookup ON gluBusinessID = @BusinessID AND gluCode = 'TriggerEffectType' AND gluIndex = trgEffectTypeID
LEFT JOIN tblAccountStatus ON acsID = trgEffectToID AND trgEffectTypeID = 0
WHERE trgStatus = 1 AND (acsBusinessID = @BusinessID OR acsID IS NULL) ORDER BY trgName
GO
-- Spark type 0 (Sales Item Purchased): trsSparkID is the item.
CREATE PROCEDURE spTriggerSparksGet @TriggerID int AS
SELECT trsID, gluValue AS SparkType, CASE WHEN trsEffectTypeID = 0 THEN itmName ELSE CAST(trsSparkID AS varchar(20)) END AS SparkValue
FROM tblTriggerSparks LEFT JOIN tblGeneralLookup ON gluBusinessID = 0 AND gluCode = 'TriggerSparkType' AND gluIndex = trsEffectTypeID
LEFT JOIN tblItemMaster ON itmID = trsSparkID
WHERE trsTriggerID = @TriggerID AND trsStatus = 1 ORDER BY trsID
GO
CREATE PROCEDURE AutoTaskList AS
SELECT autID, autDescription, 'Every ' + CAST(autFrequencyMins AS varchar(10)) + ' minutes' AS Frequency, autRunTimeNext, autStatus
FROM tblAutoProcessing ORDER BY autID
GO
-- Closes active sales that are paid up and have no line still current (time left, or classes left before any expiry).
CREATE PROCEDURE AutoSalesMaintenance AS
UPDATE tblSalesHeader SET slhActive = 0
WHERE slhActive = 1 AND slhStatus = 1 AND dbo.fnGetSalesBalance(slhID) <= 0
 AND EXISTS (SELECT * FROM tblSalesLines WHERE sllSalesHeaderID = slhID AND sllStatus = 1)
 AND NOT EXISTS (SELECT * FROM tblSalesLines JOIN tblItemMaster ON itmID = sllItemID
  WHERE sllSalesHeaderID = slhID AND sllStatus = 1 AND itmTypeID = 0
  AND (sllStartDate > GETDATE()
   OR (ISNULL(itmValidYears,0) + ISNULL(itmValidMonths,0) + ISNULL(itmValidDays,0) > 0
    AND DATEADD(day, ISNULL(itmValidDays,0), DATEADD(month, ISNULL(itmValidMonths,0), DATEADD(year, ISNULL(itmValidYears,0), sllStartDate))) > GETDATE())
   OR (ISNULL(itmValidClasses,0) > 0 AND (SELECT COUNT(*) FROM tblEnrollment WHERE enlSalesLineID = sllID AND enlStatus = 1) < itmValidClasses
    AND (ISNULL(itmExpires,0) = 0 OR CASE itmExpirePeriodID WHEN 1 THEN DATEADD(day, itmExpiresIn, sllStartDate) WHEN 2 THEN DATEADD(day, 7 * itmExpiresIn, sllStartDate)
     WHEN 3 THEN DATEADD(month, itmExpiresIn, sllStartDate) ELSE DATEADD(year, itmExpiresIn, sllStartDate) END > GETDATE()))))
GO
CREATE PROCEDURE AutoProcessingUpdateNext @TaskID int AS
UPDATE tblAutoProcessing SET autRunTimeNext = CASE WHEN DATEADD(minute, autFrequencyMins, autRunTimeNext) > GETDATE()
 THEN DATEADD(minute, autFrequencyMins, autRunTimeNext) ELSE DATEADD(minute, autFrequencyMins, GETDATE()) END
WHERE autID = @TaskID
GO
-- @ClassTypeList: ctpIDs joined by commas, or NULL for all class types.
CREATE PROCEDURE ContactsByEnrollment @BusinessID int, @From date, @To date, @ClassTypeList varchar(4000) = NULL AS
SELECT conAccountID AS AccountID, conFirstName AS FirstName, conLastName AS LastName, acsDescription AS AccountStatus,
 COUNT(*) AS Classes, MIN(clsStart) AS FirstClass, MAX(clsStart) AS LastClass
FROM tblEnrollment JOIN tblClassMaster ON clsID = enlClassID AND clsStatus = 1 AND ISNULL(clsCancelled,0) = 0
JOIN tblContactMaster ON conID = enlContactID
LEFT JOIN tblAccountMaster ON accBusinessID = conBusinessID AND accAccountID = conAccountID LEFT JOIN tblAccountStatus ON acsID = accAccountStatusID
WHERE conBusinessID = @BusinessID AND enlStatus = 1 AND ISNULL(enlAttendanceID,0) NOT IN (2,4)
 AND CAST(clsStart AS date) >= @From AND CAST(clsStart AS date) <= @To
 AND (@ClassTypeList IS NULL OR CHARINDEX(',' + CAST(clsTypeID AS varchar(20)) + ',', ',' + REPLACE(@ClassTypeList, ' ', '') + ',') > 0)
GROUP BY conID, conAccountID, conFirstName, conLastName, acsDescription ORDER BY conLastName, conFirstName
GO
-- Weeks start on Monday (1900-01-01 was one).
CREATE PROCEDURE ContactEnrollmentsByTime @ContactID int, @From date, @To date AS
SELECT CAST(DATEADD(day, DATEDIFF(day, '1900-01-01', clsStart) / 7 * 7, '1900-01-01') AS datetime) AS WeekStart, COUNT(*) AS Enrollments
FROM tblEnrollment JOIN tblClassMaster ON clsID = enlClassID AND clsStatus = 1 AND ISNULL(clsCancelled,0) = 0
WHERE enlContactID = @ContactID AND enlStatus = 1 AND ISNULL(enlAttendanceID,0) NOT IN (2,4)
 AND CAST(clsStart AS date) >= @From AND CAST(clsStart AS date) <= @To
GROUP BY DATEADD(day, DATEDIFF(day, '1900-01-01', clsStart) / 7 * 7, '1900-01-01') ORDER BY WeekStart
GO
CREATE PROCEDURE RptClassAttendanceByTypeDate @ClassTypeID int, @From datetime, @To datetime AS
SELECT clsID, clsStart AS ClassStart,
 (SELECT COUNT(*) FROM tblEnrollment WHERE enlClassID = clsID AND enlStatus = 1 AND ISNULL(enlAttendanceID,0) NOT IN (2,4)) AS AttendanceCount
FROM tblClassMaster WHERE clsTypeID = @ClassTypeID AND clsStatus = 1 AND ISNULL(clsCancelled,0) = 0 AND clsStart >= @From AND clsStart <= @To
ORDER BY clsStart
GO
-- Contacts booked into any of the class types (CSV of ctpIDs) in the last three months, with their latest grade.
CREATE PROCEDURE KidsSignInSheet @BusinessID int, @ClassTypes nvarchar(4000) AS
SELECT conID, LTRIM(RTRIM(ISNULL(conFirstName,'') + ' ' + ISNULL(conLastName,''))) AS ContactName, conFirstName AS FirstName, conLastName AS LastName,
 conAccountID AS AccountID, conMemberCode AS MemberCode,
 (SELECT TOP 1 grdName FROM tblContactGradings JOIN tblGradeMaster ON grdID = cgrGradeID WHERE cgrContactID = conID AND cgrStatus = 1 ORDER BY cgrDate DESC, cgrID DESC) AS Grade
FROM tblContactMaster JOIN tblAccountMaster ON accBusinessID = conBusinessID AND accAccountID = conAccountID
LEFT JOIN tblAccountStatus ON acsID = accAccountStatusID
WHERE conBusinessID = @BusinessID AND conStatus = 1 AND ISNULL(acsAccountClosed,0) = 0
 AND EXISTS (SELECT * FROM tblEnrollment JOIN tblClassMaster ON clsID = enlClassID WHERE enlContactID = conID AND enlStatus = 1 AND clsStatus = 1
  AND clsStart >= DATEADD(month, -3, GETDATE()) AND CHARINDEX(',' + CAST(clsTypeID AS varchar(20)) + ',', ',' + REPLACE(ISNULL(@ClassTypes,''), ' ', '') + ',') > 0)
ORDER BY conFirstName, conLastName
GO
CREATE PROCEDURE ContactSummaryHeading @BusinessID int, @ContactID int, @FromDate date AS
SELECT ISNULL(conMemberCode,'') AS MemberCode, conAccountID AS AccountID, ISNULL(conFirstName,'') AS FirstName, ISNULL(conLastName,'') AS LastName,
 (SELECT MIN(clsStart) FROM tblEnrollment JOIN tblClassMaster ON clsID = enlClassID WHERE enlContactID = conID AND enlStatus = 1
  AND ISNULL(enlAttendanceID,0) NOT IN (2,4) AND ISNULL(clsCancelled,0) = 0) AS FirstClass,
 (SELECT COUNT(*) FROM tblAccountMaster WHERE accBusinessID = @BusinessID AND accReferralContactID = conID) AS Referrals
FROM tblContactMaster WHERE conID = @ContactID AND conBusinessID = @BusinessID
GO
CREATE PROCEDURE ContactSummaryClasses @ContactID int, @FromDate date AS
SELECT ISNULL(ctpName,'') AS ClassType, COUNT(*) AS Classes
FROM tblEnrollment JOIN tblClassMaster ON clsID = enlClassID AND clsStatus = 1 AND ISNULL(clsCancelled,0) = 0 LEFT JOIN tblClassType ON ctpID = clsTypeID
WHERE enlContactID = @ContactID AND enlStatus = 1 AND ISNULL(enlAttendanceID,0) NOT IN (2,4) AND CAST(clsStart AS date) >= @FromDate AND clsStart <= GETDATE()
GROUP BY ctpName ORDER BY ClassType
GO
CREATE PROCEDURE NotesByContact @BusinessID int, @ContactID int, @FromDate date AS
SELECT cnnCreateTS, ISNULL(gluValue,'') AS ContactNoteType, ISNULL(cnnText,'') AS NoteText
FROM tblContactNote LEFT JOIN tblGeneralLookup ON gluBusinessID = @BusinessID AND gluCode = 'ContactNoteType' AND gluIndex = cnnTypeID
WHERE cnnContactID = @ContactID AND cnnStatus = 1 AND CAST(cnnCreateTS AS date) >= @FromDate ORDER BY cnnCreateTS DESC
GO
CREATE PROCEDURE SessionLogin @UserID int, @Workstation nvarchar(100), @WindowsUserName nvarchar(100), @BusinessID int, @Version nvarchar(30), @SessionID int OUTPUT AS
BEGIN
INSERT INTO tblSession (sesUserID, sesLoginTime, sesWorkstation, sesWindowsUserName, sesBusinessID, sesVersion)
VALUES (@UserID, SYSDATETIME(), @Workstation, @WindowsUserName, @BusinessID, @Version)
SELECT TOP 1 @SessionID = sesID FROM tblSession WHERE sesUserID = @UserID ORDER BY sesID DESC
END
GO
CREATE PROCEDURE ContactDetailsForAccountByContactID @BusinessID int, @ContactID int, @ContactDetailType int AS
SELECT cdtID FROM tblContactDetail JOIN tblContactMaster c ON c.conID = cdtContactID
WHERE cdtTypeID = @ContactDetailType AND cdtStatus = 1 AND c.conStatus = 1 AND c.conBusinessID = @BusinessID
 AND c.conAccountID = (SELECT conAccountID FROM tblContactMaster WHERE conID = @ContactID)
ORDER BY c.conRelationshipID, c.conID, cdtID
GO
