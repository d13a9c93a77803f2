-- PritazaElrotra scalar functions: what a sale or an account still owes
CREATE FUNCTION dbo.fnGetSalesBalance (@SalesHeaderID int) RETURNS money AS
BEGIN
RETURN ISNULL((SELECT SUM(ISNULL(sllPriceBase,0) + ISNULL(sllPriceTax,0)) FROM tblSalesLines WHERE sllSalesHeaderID = @SalesHeaderID AND sllStatus = 1), 0)
 - ISNULL((SELECT SUM(pmtAmount) FROM tblPaymentMaster WHERE pmtSalesHeaderID = @SalesHeaderID AND pmtStatus = 1), 0)
END
GO
CREATE FUNCTION dbo.fnGetAccountBalance (@BusinessID int, @AccountID int) RETURNS money AS
BEGIN
RETURN ISNULL((SELECT SUM(ISNULL(sllPriceBase,0) + ISNULL(sllPriceTax,0)) FROM tblSalesLines JOIN tblSalesHeader ON slhID = sllSalesHeaderID
  WHERE slhBusinessID = @BusinessID AND slhAccountID = @AccountID AND slhStatus = 1 AND sllStatus = 1), 0)
 - ISNULL((SELECT SUM(pmtAmount) FROM tblPaymentMaster JOIN tblSalesHeader ON slhID = pmtSalesHeaderID
  WHERE slhBusinessID = @BusinessID AND slhAccountID = @AccountID AND slhStatus = 1 AND pmtStatus = 1), 0)
END
GO
