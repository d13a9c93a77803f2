CREATE FUNCTION dbo.fnGetAccountBalance (@BusinessID int, @AccountID int) RETURNS money AS
BEGIN
  RETURN ISNULL((SELECT SUM(trnPaymentAmount) FROM tblTransactionMaster WHERE trnBusinessID = @BusinessID AND trnAccountID = @AccountID AND trnStatus = 1 AND trnTypeID = 3), 0)
    + ISNULL((SELECT SUM(rngPaymentAmount) FROM tblArrangementMaster WHERE rngBusinessID = @BusinessID AND rngAccountID = @AccountID AND rngStatus = 1 AND rngPaymentDateRebill IS NOT NULL), 0)
END
GO
CREATE PROCEDURE ArrangementCancel @ArrangementID int, @UserID int = 0 AS
UPDATE tblArrangementMaster SET rngStatus = 0, rngInactiveID = @UserID, rngInactiveTS = GETDATE(), rngPaymentDateRebill = NULL WHERE rngID = @ArrangementID
GO
CREATE PROCEDURE ArrangementsByDueDate AS
SELECT rngID, busID, batExportFileTypeID, busShortName, rngAccountID, bacAccountName, batDescription, rngPaymentDateNext, rngPaymentDateRebill, rngPaymentAmount
FROM tblArrangementMaster JOIN tblBusinessMaster ON busID = rngBusinessID JOIN tblBankAccountMaster ON bacID = rngBankAccountID JOIN tblBankAccountType ON batID = bacTypeID
WHERE rngStatus = 1 AND ISNULL(rngPaymentDateRebill, rngPaymentDateNext) <= GETDATE() AND (rngPaymentDateLast IS NULL OR rngPaymentDateNext <= rngPaymentDateLast OR rngPaymentDateRebill IS NOT NULL)
ORDER BY ISNULL(rngPaymentDateRebill, rngPaymentDateNext), rngID
GO
-- @AllArrangements 0: active only
CREATE PROCEDURE ArrangementListByAccount @BusinessID int, @AccountID int, @AllArrangements bit = 1 AS
SELECT rngID, rngBusinessID, rngAccountID, rngPaymentAmount, gluValue, rngPaymentDateFirst, rngPaymentDateNext, rngPaymentDateLast, rngCreateTS, gluValue AS ArngFreq, rngStatus
FROM tblArrangementMaster LEFT JOIN tblGeneralLookup ON gluCode = 'ArngFrequency' AND gluIndex = rngFrequencyID
WHERE rngBusinessID = @BusinessID AND rngAccountID = @AccountID AND (@AllArrangements = 1 OR rngStatus = 1)
ORDER BY rngStatus DESC, rngID DESC
GO
-- called by BririLio with its own business ID, mapped through its GeckoBusinessID lookup
CREATE PROCEDURE ArrangementsByAccount @BusinessID int, @AccountID int AS
DECLARE @GeckoBusinessID int
SET @GeckoBusinessID = @BusinessID
SELECT @GeckoBusinessID = CAST(gluValue AS int) FROM PritazaElrotra.dbo.tblGeneralLookup WHERE gluCode = 'GeckoBusinessID' AND gluBusinessID = @BusinessID AND gluStatus = 1
SELECT rngID, rngPaymentDateFirst, CASE WHEN rngStatus = 1 THEN rngPaymentDateNext END AS PaymentDateNext2, rngPaymentDateRebill, rngPaymentDateLast, rngPaymentAmount, gluValue AS ArngFreq, CASE WHEN rngStatus = 1 THEN 'Yes' ELSE 'No' END AS StillActive
FROM tblArrangementMaster LEFT JOIN tblGeneralLookup ON gluCode = 'ArngFrequency' AND gluIndex = rngFrequencyID
WHERE rngBusinessID = @GeckoBusinessID AND rngAccountID = @AccountID
ORDER BY rngStatus DESC, rngID DESC
GO
-- closes active arrangements past their last date or maximum payments, returning them first
CREATE PROCEDURE ArrangementMaintenance AS
SELECT busEmailNotifications AS BusinessEmail, busFullName AS BusinessFullName, rngAccountID AS AccountID, rngID, rngEmailAddress
FROM tblArrangementMaster JOIN tblBusinessMaster ON busID = rngBusinessID
WHERE rngStatus = 1 AND rngPaymentDateRebill IS NULL AND ((rngPaymentDateLast IS NOT NULL AND rngPaymentDateNext > rngPaymentDateLast)
  OR (rngMaxNoOfPayments > 0 AND rngMaxNoOfPayments <= (SELECT COUNT(*) FROM tblTransactionMaster WHERE trnArrangementID = rngID AND trnTypeID = 1 AND trnStatus = 1 AND ISNULL(trnReversedReasonID, 0) = 0)))
UPDATE tblArrangementMaster SET rngStatus = 0, rngInactiveID = 0, rngInactiveTS = GETDATE()
WHERE rngStatus = 1 AND rngPaymentDateRebill IS NULL AND ((rngPaymentDateLast IS NOT NULL AND rngPaymentDateNext > rngPaymentDateLast)
  OR (rngMaxNoOfPayments > 0 AND rngMaxNoOfPayments <= (SELECT COUNT(*) FROM tblTransactionMaster WHERE trnArrangementID = rngID AND trnTypeID = 1 AND trnStatus = 1 AND ISNULL(trnReversedReasonID, 0) = 0)))
GO
CREATE PROCEDURE ArrangementSummary AS
SELECT rngID, rngBusinessID, busShortName, rngAccountID, bacAccountName, rngPaymentDateFirst, rngPaymentDateNext, rngPaymentDateRebill, rngPaymentDateLast, rngPaymentAmount, rngStatus
FROM tblArrangementMaster LEFT JOIN tblBusinessMaster ON busID = rngBusinessID LEFT JOIN tblBankAccountMaster ON bacID = rngBankAccountID
ORDER BY rngStatus DESC, busShortName, rngAccountID, rngID
GO
-- intervals: payments taken and not reversed, plus a pending rebill
CREATE PROCEDURE ArrangementSummaryByID @ArrangementID int AS
DECLARE @Amount money, @Intervals int, @Costs money, @Paid money
SET @Amount = 0
SET @Intervals = 0
SELECT @Amount = ISNULL(rngPaymentAmount, 0), @Intervals = CASE WHEN rngPaymentDateRebill IS NULL THEN 0 ELSE 1 END FROM tblArrangementMaster WHERE rngID = @ArrangementID
SELECT @Intervals = @Intervals + ISNULL(SUM(CASE WHEN trnTypeID = 1 AND ISNULL(trnReversedReasonID, 0) = 0 THEN 1 ELSE 0 END), 0),
  @Costs = ISNULL(SUM(CASE WHEN trnTypeID = 3 THEN trnPaymentAmount ELSE 0 END), 0),
  @Paid = ISNULL(SUM(CASE WHEN trnTypeID IN (1, 2) THEN trnPaymentAmount ELSE 0 END), 0)
FROM tblTransactionMaster WHERE trnArrangementID = @ArrangementID AND trnStatus = 1
SELECT @Intervals AS Intervals, @Amount AS RegularPaymentAmt, @Intervals * @Amount AS ExpectedTotal, @Costs AS Costs, @Paid AS ActualTotalPaid, @Intervals * @Amount + @Costs - @Paid AS Balance
GO
-- a paid rebill clears the rebill date; otherwise the next date moves on by the frequency
CREATE PROCEDURE ArrangementUpdateNextPaymentDate @ArrangementID int AS
UPDATE tblArrangementMaster SET rngPaymentDateNext = CASE WHEN rngPaymentDateRebill IS NOT NULL THEN rngPaymentDateNext
  WHEN rngFrequencyID = 1 THEN DATEADD(day, 1, ISNULL(rngPaymentDateNext, rngPaymentDateFirst))
  WHEN rngFrequencyID = 2 THEN DATEADD(day, 7, ISNULL(rngPaymentDateNext, rngPaymentDateFirst))
  WHEN rngFrequencyID = 3 THEN DATEADD(day, 14, ISNULL(rngPaymentDateNext, rngPaymentDateFirst))
  ELSE DATEADD(month, 1, ISNULL(rngPaymentDateNext, rngPaymentDateFirst)) END, rngPaymentDateRebill = NULL
WHERE rngID = @ArrangementID
GO
CREATE PROCEDURE [pritaza_admin].AccountStatusChangeFromArrangement @ArrangementID int, @ToAccountStatus int AS
UPDATE tblAccountMaster SET accAccountStatusID = @ToAccountStatus
WHERE EXISTS (SELECT rngID FROM tblArrangementMaster WHERE rngID = @ArrangementID AND rngAccountID = accAccountID AND rngBusinessID = accBusinessID)
GO
CREATE PROCEDURE BankAccountTypeListByBusinessID @BusinessID int AS
SELECT batID, batDescription, batExportFileTypeID FROM tblBankAccountType WHERE batStatus = 1 ORDER BY batID
GO
CREATE PROCEDURE BusinessCreate @BusinessNameFull nvarchar(100), @BusinessNameShort nvarchar(50), @BusinessEmail nvarchar(255), @BusinessID int OUTPUT AS
INSERT INTO tblBusinessMaster (busFullName, busShortName, busStatus, busEmailNotifications) VALUES (@BusinessNameFull, @BusinessNameShort, 1, @BusinessEmail)
SELECT TOP 1 @BusinessID = busID FROM tblBusinessMaster WHERE busShortName = @BusinessNameShort ORDER BY busID DESC
GO
CREATE PROCEDURE CorrespondenceCheckByArrangement @EmailTemplateID int, @DaysIntoFuture int AS
SELECT rngID, rngEmailTo, rngEmailAddress, rngPaymentDateNext, rngPaymentAmount AS PaymentAmount,
  (SELECT MAX(colTimeStamp) FROM tblCorrespondenceLog WHERE colArrangementID = rngID AND colTemplateID = @EmailTemplateID) AS LastSent, busID, busFullName
FROM tblArrangementMaster JOIN tblBusinessMaster ON busID = rngBusinessID
WHERE rngStatus = 1 AND rngNotifications = 1 AND rngPaymentDateNext > DATEADD(day, -1, GETDATE()) AND rngPaymentDateNext <= DATEADD(day, @DaysIntoFuture, GETDATE())
GO
CREATE PROCEDURE CorrespondenceLogInsert @TemplateID int, @ArrangementID int, @CorrespondenceText varchar(max), @EmailAddressSentTo varchar(255), @UserID int AS
INSERT INTO tblCorrespondenceLog (colTemplateID, colArrangementID, colText, colEmailAddress, colTimeStamp, colCreateID) VALUES (@TemplateID, @ArrangementID, @CorrespondenceText, @EmailAddressSentTo, GETDATE(), @UserID)
GO
CREATE PROCEDURE CorrespondenceLogGet AS
SELECT colID, corID, colTimeStamp, corDescription AS CorType, busShortName, rngAccountID, rngEmailTo, colEmailAddress, colText
FROM tblCorrespondenceLog JOIN tblCorrespondenceMaster ON corID = colTemplateID LEFT JOIN tblArrangementMaster ON rngID = colArrangementID LEFT JOIN tblBusinessMaster ON busID = rngBusinessID
ORDER BY colTimeStamp DESC, colID DESC
GO
CREATE PROCEDURE ArrangementsByCreditCard AS
SELECT bacNumber2, busShortName, busFullName, busID, rngEmailTo, rngEmailAddress, rngAccountID
FROM tblArrangementMaster JOIN tblBusinessMaster ON busID = rngBusinessID JOIN tblBankAccountMaster ON bacID = rngBankAccountID JOIN tblBankAccountType ON batID = bacTypeID
WHERE rngStatus = 1 AND bacStatus = 1 AND batExportFileTypeID = 2
GO
-- @BusinessID 0: every business
CREATE PROCEDURE [pritaza_admin].DistributionMaster @BusinessID int AS
SELECT dstID AS DistID, dstBusinessID AS BusID, busShortName AS BusShortName, dstDateDue AS DistDateDue, dstAmountGross AS AmountGross, dstAmountComm AS AmountComm, dstAmountDist AS AmountDist,
  CASE WHEN dstCompleted = 1 THEN 'Yes' ELSE 'No' END AS DistStatus, dstDateCompleted AS DistDateActual, dstTransFrom AS DistTransFrom, dstTransTo AS DistTransTo
FROM tblDistributionMaster LEFT JOIN tblBusinessMaster ON busID = dstBusinessID
WHERE dstStatus = 1 AND (@BusinessID = 0 OR dstBusinessID = @BusinessID)
ORDER BY dstDateDue DESC, dstID DESC
GO
-- one load of the due payments of an export type (1 bank file, 2 cards); @BusinessID 0: every business
CREATE PROCEDURE [pritaza_admin].LoadCreate @BusinessID int, @DueDate datetime, @LoadDescription varchar(100), @CreatedByUserID int, @ExportFileTypeID int, @LoadID int OUTPUT AS
INSERT INTO tblLoadMaster (ldmBusinessID, ldmLoadDate, ldmDescription, ldmDueDate, ldmExportFileTypeID, ldmStageID, ldmStatus, ldmCreateID) VALUES (@BusinessID, GETDATE(), @LoadDescription, @DueDate, @ExportFileTypeID, 1, 1, @CreatedByUserID)
SELECT TOP 1 @LoadID = ldmLoadID FROM tblLoadMaster ORDER BY ldmLoadID DESC
INSERT INTO tblTransactionMaster (trnLoadID, trnBusinessID, trnTypeID, trnAccountID, trnAccountName, trnPaymentDate, trnPaymentAmount, trnReference, trnDescription, trnArrangementID, trnStatus, trnCreateID, trnCreateTS, trnReversedReasonID)
SELECT @LoadID, rngBusinessID, 1, rngAccountID, bacAccountName, ISNULL(rngPaymentDateRebill, rngPaymentDateNext), rngPaymentAmount, @LoadDescription, batDescription, rngID, 1, @CreatedByUserID, GETDATE(), 0
FROM tblArrangementMaster JOIN tblBankAccountMaster ON bacID = rngBankAccountID JOIN tblBankAccountType ON batID = bacTypeID
WHERE rngStatus = 1 AND rngTypeID <> 0 AND batExportFileTypeID = @ExportFileTypeID AND (@BusinessID = 0 OR rngBusinessID = @BusinessID)
  AND ISNULL(rngPaymentDateRebill, rngPaymentDateNext) <= @DueDate AND (rngPaymentDateLast IS NULL OR rngPaymentDateNext <= rngPaymentDateLast OR rngPaymentDateRebill IS NOT NULL)
UPDATE tblArrangementMaster SET rngPaymentDateNext = CASE WHEN rngPaymentDateRebill IS NOT NULL THEN rngPaymentDateNext
  WHEN rngFrequencyID = 1 THEN DATEADD(day, 1, rngPaymentDateNext) WHEN rngFrequencyID = 2 THEN DATEADD(day, 7, rngPaymentDateNext)
  WHEN rngFrequencyID = 3 THEN DATEADD(day, 14, rngPaymentDateNext) ELSE DATEADD(month, 1, rngPaymentDateNext) END, rngPaymentDateRebill = NULL
WHERE rngID IN (SELECT trnArrangementID FROM tblTransactionMaster WHERE trnLoadID = @LoadID)
GO
CREATE PROCEDURE [pritaza_admin].LoadMasterSummary AS
SELECT ldmLoadID, ldmBusinessID, ldmLoadDate, ldmDescription, ISNULL(busShortName, 'All') AS BusShortName,
  CASE WHEN ldmExportFileTypeID = 2 THEN 'PAYWAY' ELSE 'DERPS' END AS FileType, COUNT(trnID) AS PaymentCount, ISNULL(SUM(trnPaymentAmount), 0) AS PaymentSum,
  CASE ldmStageID WHEN 1 THEN 'Created' WHEN 2 THEN 'Sent To WBC' WHEN 3 THEN 'Cancelled' WHEN 4 THEN 'Completed' WHEN 5 THEN 'File Failed' END AS LoadStage, ldmStageID
FROM tblLoadMaster LEFT JOIN tblBusinessMaster ON busID = ldmBusinessID LEFT JOIN tblTransactionMaster ON trnLoadID = ldmLoadID AND trnStatus = 1 AND trnTypeID = 1 AND ISNULL(trnReversedReasonID, 0) = 0
WHERE ldmStatus = 1
GROUP BY ldmLoadID, ldmBusinessID, ldmLoadDate, ldmDescription, busShortName, ldmExportFileTypeID, ldmStageID
ORDER BY ldmLoadID DESC
GO
CREATE PROCEDURE [pritaza_admin].LoadPaymentsAndBankDetails @LoadID int AS
SELECT trnID, trnPaymentAmount, bacAccountName, bacNumber1, bacNumber2, busShortName
FROM tblTransactionMaster JOIN tblArrangementMaster ON rngID = trnArrangementID JOIN tblBankAccountMaster ON bacID = rngBankAccountID JOIN tblBusinessMaster ON busID = trnBusinessID
WHERE trnLoadID = @LoadID AND trnStatus = 1 AND trnTypeID = 1 AND ISNULL(trnReversedReasonID, 0) = 0
ORDER BY trnID
GO
CREATE PROCEDURE [pritaza_admin].LoadPaymentsSummary @LoadID int AS
SELECT trnID, trnPaymentDate, busShortName, trnAccountID, trnArrangementID, bacAccountName, trnReference, trnDescription, trnPaymentAmount
FROM tblTransactionMaster LEFT JOIN tblBusinessMaster ON busID = trnBusinessID LEFT JOIN tblArrangementMaster ON rngID = trnArrangementID LEFT JOIN tblBankAccountMaster ON bacID = rngBankAccountID
WHERE trnLoadID = @LoadID
ORDER BY trnID
GO
CREATE PROCEDURE [pritaza_admin].TransactionsByArrangement @ArrangementID int AS
SELECT trnID, trnTypeID, trnReversedReasonID, trnPaymentDate,
  CASE trnTypeID WHEN 1 THEN 'Payment' WHEN 2 THEN 'Reversed Payment' WHEN 3 THEN 'Dishonour Charge' END AS TransactionType,
  ISNULL(trnReference, '') + ' ' + ISNULL(trnDescription, '') AS ReferenceDescription, trnPaymentAmount
FROM tblTransactionMaster WHERE trnArrangementID = @ArrangementID AND trnStatus = 1
ORDER BY trnPaymentDate, trnID
GO
-- commission shared out in proportion to the amounts
CREATE PROCEDURE [pritaza_admin].TransactionsByDistribution @BusinessID int, @DistributionID int AS
SELECT trnID, trnPaymentDate, trnAccountName AS AccountName, trnReference, trnDescription,
  CASE trnTypeID WHEN 1 THEN 'Payment' WHEN 2 THEN 'Reversed Payment' WHEN 3 THEN 'Dishonour Charge' END AS TransactionType, trnPaymentAmount AS GrossAmount,
  CASE WHEN dstAmountGross <> 0 THEN trnPaymentAmount * dstAmountComm / dstAmountGross ELSE 0 END AS CommissionAmount,
  trnPaymentAmount - CASE WHEN dstAmountGross <> 0 THEN trnPaymentAmount * dstAmountComm / dstAmountGross ELSE 0 END AS ClientAmount
FROM tblTransactionMaster JOIN tblDistributionMaster ON dstID = @DistributionID
WHERE trnBusinessID = @BusinessID AND trnStatus = 1 AND trnPaymentDate >= dstTransFrom AND trnPaymentDate <= dstTransTo
ORDER BY trnPaymentDate, trnID
GO
CREATE PROCEDURE [pritaza_admin].TransactionDetailsForReversal @TransactionID int AS
SELECT rngID, rngEmailTo, rngEmailAddress, busFullName, busEmailNotifications, trnPaymentAmount, trnPaymentDate, rngPaymentDateRebill
FROM tblTransactionMaster JOIN tblArrangementMaster ON rngID = trnArrangementID JOIN tblBusinessMaster ON busID = trnBusinessID
WHERE trnID = @TransactionID
GO
-- reversal (type 2, negative) of a payment, an optional dishonour charge (type 3), and a rebill a week on
CREATE PROCEDURE [pritaza_admin].TransactionReverse @TransactionID int, @UserID int, @ReversedDate datetime, @ReasonCodeID int, @ReasonText varchar(255), @AddCost bit, @NewID int OUTPUT AS
INSERT INTO tblTransactionMaster (trnLoadID, trnBusinessID, trnTypeID, trnAccountID, trnAccountName, trnPaymentDate, trnPaymentAmount, trnReference, trnDescription, trnArrangementID, trnStatus, trnCreateID, trnCreateTS, trnReversedReasonID)
SELECT 0, trnBusinessID, 2, trnAccountID, trnAccountName, @ReversedDate, -trnPaymentAmount, trnReference, CASE WHEN ISNULL(@ReasonText, '') = '' THEN 'Payment Reversed' ELSE @ReasonText END, trnArrangementID, 1, @UserID, GETDATE(), 0
FROM tblTransactionMaster WHERE trnID = @TransactionID
SELECT TOP 1 @NewID = trnID FROM tblTransactionMaster WHERE trnTypeID = 2 ORDER BY trnID DESC
IF @AddCost = 1
  INSERT INTO tblTransactionMaster (trnLoadID, trnBusinessID, trnTypeID, trnAccountID, trnAccountName, trnPaymentDate, trnPaymentAmount, trnReference, trnDescription, trnArrangementID, trnStatus, trnCreateID, trnCreateTS, trnReversedReasonID)
  SELECT 0, trnBusinessID, 3, trnAccountID, trnAccountName, @ReversedDate, 11, trnReference, 'Dishonour Fee', trnArrangementID, 1, @UserID, GETDATE(), 0
  FROM tblTransactionMaster WHERE trnID = @TransactionID
UPDATE tblTransactionMaster SET trnReversedReasonID = @ReasonCodeID WHERE trnID = @TransactionID
UPDATE tblArrangementMaster SET rngPaymentDateRebill = DATEADD(day, 7, @ReversedDate)
WHERE rngStatus = 1 AND rngID = (SELECT trnArrangementID FROM tblTransactionMaster WHERE trnID = @TransactionID)
GO
