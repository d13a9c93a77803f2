-- PritazaElrotra (BririLio) tables
CREATE TABLE tblGeneralLookup (gluID int IDENTITY(1,1) PRIMARY KEY, gluBusinessID int, gluCode varchar(50), gluIndex int, gluValue varchar(4000), gluStatus bit, gluCreateID int, gluCreateTS datetime2 NULL, gluInactiveID int, gluInactiveTS datetime2 NULL)
GO
CREATE TABLE tblBusinessMaster (busID int IDENTITY(1,1) PRIMARY KEY, busFullName varchar(100), busShortName varchar(50), busCountryID int, busExpiry varchar(30), busSource varchar(100), busStatus bit)
GO
CREATE TABLE tblUserMaster (usrID int IDENTITY(1,1) PRIMARY KEY, usrUserName varchar(50), usrPassword varchar(255), usrFirstName varchar(50), usrLastName varchar(50), usrStatus bit, usrCreateID int, usrCreateTS datetime2 NULL, usrInactiveID int, usrInactiveTS datetime2 NULL)
GO
CREATE TABLE tblUserBusinessPermissions (ubpID int IDENTITY(1,1) PRIMARY KEY, ubpUserID int, ubpBusinessID int)
GO
CREATE TABLE tblSession (sesID int IDENTITY(1,1) PRIMARY KEY, sesUserID int, sesLoginTime datetime2 NULL, sesLogoutTime datetime2 NULL, sesWorkstation varchar(100), sesWindowsUserName varchar(100), sesBusinessID int, sesVersion varchar(30))
GO
CREATE TABLE tblAccountMaster (accID int IDENTITY(1,1) PRIMARY KEY, accBusinessID int, accAccountID int, accAccountName varchar(100), accAccountStatusID int, accReferralContactID int, accSourceTypeID int, accSourceGeneralID int, accSourceSpecificID int, accStatus bit DEFAULT 1, accCreateID int, accCreateTS datetime2 NULL)
GO
CREATE TABLE tblAccountStatus (acsID int IDENTITY(1,1) PRIMARY KEY, acsBusinessID int, acsDescription varchar(50), acsAccountClosed bit, acsStatus bit, acsCreateID int, acsCreateTS datetime2 NULL, acsInactiveID int, acsInactiveTS datetime2 NULL)
GO
CREATE TABLE tblAccountStatusClassPermissions (scpAccountStatusID int, scpClassTypeID int)
GO
CREATE TABLE tblContactMaster (conID int IDENTITY(1,1) PRIMARY KEY, conBusinessID int, conAccountID int, conRelationshipID int, conTitle varchar(50), conFirstName varchar(50), conLastName varchar(50), conPreferredName varchar(50), conDOB date NULL, conGender varchar(10), conStatus bit, conCreateID int, conCreateTS datetime2 NULL, conInactiveID int, conInactiveTS datetime2 NULL, conRatingID int, conOccupation varchar(100), conBusinessOwner bit, conMemberCode varchar(20))
GO
CREATE TABLE tblContactDetail (cdtID int IDENTITY(1,1) PRIMARY KEY, cdtContactID int, cdtTypeID int, cdtValue varchar(255), cdtStatus bit, cdtCreateID int, cdtCreateTS datetime2 NULL, cdtInactiveID int, cdtInactiveTS datetime2 NULL)
GO
CREATE TABLE tblContactNote (cnnID int IDENTITY(1,1) PRIMARY KEY, cnnContactID int, cnnTypeID int, cnnText varchar(max), cnnStatus bit, cnnCreateID int, cnnCreateTS datetime2 NULL, cnnInactiveID int, cnnInactiveTS datetime2 NULL, cnnFlag bit, cnnReminder datetime NULL)
GO
CREATE TABLE tblAddressMaster (adrID int IDENTITY(1,1) PRIMARY KEY, adrStreet1 varchar(100), adrStreet2 varchar(100), adrSuburb varchar(50), adrState varchar(20), adrPostcode varchar(10), adrCountry varchar(50), adrStatus bit, adrCreateID int, adrCreateTS datetime2 NULL, adrInactiveID int, adrInactiveTS datetime2 NULL)
GO
CREATE TABLE tblContactAddress (cadContactID int, cadAddressID int, cadTypeID int, cadStatus bit, cadCreateID int, cadCreateTS datetime2 NULL)
GO
CREATE TABLE tblPostcodes (pcdID int IDENTITY(1,1) PRIMARY KEY, pcdSuburb varchar(50), pcdPostcode varchar(10), pcdState varchar(20), pcdCountryID int)
GO
CREATE TABLE tblSource (srcID int IDENTITY(1,1) PRIMARY KEY, srcParentID int, srcBusinessID int, srcDescription varchar(100), srcStatus bit, srcActive bit, srcCreateID int, srcCreateTS datetime2 NULL, srcInactiveID int, srcInactiveTS datetime2 NULL)
GO
CREATE TABLE tblClassType (ctpID int IDENTITY(1,1) PRIMARY KEY, ctpBusinessID int, ctpName varchar(50), ctpInstructorID int, ctpStatus bit, ctpCreateID int, ctpCreateTS datetime2 NULL, ctpInactiveID int, ctpInactiveTS datetime2 NULL)
GO
CREATE TABLE tblClassTimes (ctiID int IDENTITY(1,1) PRIMARY KEY, ctiTypeID int, ctiDayOfWeek int, ctiStartTime datetime NULL, ctiEndTime datetime NULL, ctiInstructorID int, ctiStatus bit, ctiCreateID int, ctiCreateTS datetime2 NULL, ctiInactiveID int, ctiInactiveTS datetime2 NULL)
GO
CREATE TABLE tblClassMaster (clsID int IDENTITY(1,1) PRIMARY KEY, clsTypeID int, clsInstructorID int, clsStart datetime NULL, clsEnd datetime NULL, clsNotes varchar(max), clsNonMembers int, clsCancelled bit, clsStatus bit, clsCreateID int, clsCreateTS datetime2 NULL, clsInactiveID int, clsInactiveTS datetime2 NULL)
GO
CREATE TABLE tblEnrollment (enlID int IDENTITY(1,1) PRIMARY KEY, enlContactID int, enlClassID int, enlSalesHeaderID int, enlSalesLineID int, enlStatus bit, enlCreateID int, enlCreateTS datetime2 NULL, enlInactiveID int, enlInactiveTS datetime2 NULL, enlAttendanceID int)
GO
CREATE TABLE tblInstructors (insID int IDENTITY(1,1) PRIMARY KEY, insBusinessID int, insTitle varchar(20), insName varchar(50), insStatus bit, insCreateID int, insCreateTS datetime2 NULL, insInactiveID int, insInactiveTS datetime2 NULL)
GO
CREATE TABLE tblItemMaster (itmID int IDENTITY(1,1) PRIMARY KEY, itmBusinessID int, itmName varchar(100), itmTypeID int, itmValidYears int, itmValidMonths int, itmValidDays int, itmValidClasses int, itmPriceBase money, itmPriceTax money, itmAutoGenerates bit, itmAutoGenerateNum int, itmStatus bit, itmCreateID int, itmCreateTS datetime2 NULL, itmInactiveID int, itmInactiveTS datetime2 NULL, itmGeckoArngTypeID int, itmExpires bit, itmExpiresIn int, itmExpirePeriodID int, itmPermitClasses bit, itmPermitValue int, itmPermitPeriodID int)
GO
CREATE TABLE tblPackageMaster (pkgID int IDENTITY(1,1) PRIMARY KEY, pkgBusinessID int, pkgName varchar(100), pkgStatus bit, pkgCreateID int, pkgCreateTS datetime2 NULL, pkgInactiveID int, pkgInactiveTS datetime2 NULL)
GO
CREATE TABLE tblPackageItems (pkiID int IDENTITY(1,1) PRIMARY KEY, pkiPackageID int, pkiItemID int, pkiPriceBase money, pkiPriceTax money, pkiStatus bit, pkiCreateID int, pkiCreateTS datetime2 NULL, pkiInactiveID int, pkiInactiveTS datetime2 NULL, pkiGeckoArngTypeID int)
GO
CREATE TABLE tblSalesHeader (slhID int IDENTITY(1,1) PRIMARY KEY, slhBusinessID int, slhAccountID int, slhSaleDate date NULL, slhDescription varchar(255), slhNotes varchar(max), slhPromotionID int, slhStatus bit, slhCreateID int, slhCreateTS datetime2 NULL, slhInactiveID int, slhInactiveTS datetime2 NULL, slhActive bit, slhGeckoArrangementID int, slhInvoiceID int)
GO
CREATE TABLE tblSalesLines (sllID int IDENTITY(1,1) PRIMARY KEY, sllSalesHeaderID int, sllLineNumber int, sllItemID int, sllStartDate date NULL, sllPriceBase money, sllPriceTax money, sllStatus bit, sllCreateID int, sllCreateTS datetime2 NULL, sllInactiveID int, sllInactiveTS datetime2 NULL)
GO
CREATE TABLE tblSalesContact (slcID int IDENTITY(1,1) PRIMARY KEY, slcSalesHeaderID int, slcContactID int, slcStatus bit, slcCreateID int, slcCreateTS datetime2 NULL, slcInactiveID int, slcInactiveTS datetime2 NULL)
GO
CREATE TABLE tblSalesClassType (sctSalesHeaderID int, sctClassTypeID int, sctStatus bit, sctCreateID int, sctCreateTS datetime2 NULL)
GO
CREATE TABLE tblPaymentMaster (pmtID int IDENTITY(1,1) PRIMARY KEY, pmtSalesHeaderID int, pmtMethodID int, pmtDate datetime NULL, pmtAmount money, pmtIdentifier varchar(50), pmtBatchID int NULL, pmtStatus bit, pmtCreateID int, pmtCreateTS datetime2 NULL, pmtInactiveID int, pmtInactiveTS datetime2 NULL, pmtGeckoArrangementID int NULL, pmtGeckoPaymentID int NULL)
GO
CREATE TABLE tblPaymentBatch (pmbID int IDENTITY(1,1) PRIMARY KEY, pmbBusinessID int, pmbName varchar(50), pmbOpen bit, pmbDateOpen date NULL, pmbDateClose date NULL, pmbStatus bit, pmbCreateID int, pmbCreateTS datetime2 NULL, pmbInactiveID int, pmbInactiveTS datetime2 NULL)
GO
CREATE TABLE tblGradeMaster (grdID int IDENTITY(1,1) PRIMARY KEY, grdBusinessID int, grdStyleID int, grdName varchar(50), grdSort int, grdEnrollmentsReq int NULL, grdStatus bit, grdCreateID int, grdCreateTS datetime2 NULL, grdInactiveID int, grdInactiveTS datetime2 NULL)
GO
CREATE TABLE tblContactGradings (cgrID int IDENTITY(1,1) PRIMARY KEY, cgrContactID int, cgrGradeID int, cgrDate date NULL, cgrGradeByID int, cgrStatus bit, cgrCreateID int, cgrCreateTS datetime2 NULL, cgrInactiveID int, cgrInactiveTS datetime2 NULL)
GO
CREATE TABLE tblCompetitionMaster (cmpID int IDENTITY(1,1) PRIMARY KEY, cmpBusinessID int, cmpName varchar(100), cmpDescription varchar(max), cmpDateStart date NULL, cmpStatus bit, cmpCreateID int, cmpCreateTS datetime2 NULL, cmpInactiveID int, cmpInactiveTS datetime2 NULL)
GO
CREATE TABLE tblCompetitors (cptID int IDENTITY(1,1) PRIMARY KEY, cptCompetitionID int, cptContactID int, cptDivisionID int, cptResultID int, cptStatus bit, cptCreateID int, cptCreateTS datetime2 NULL, cptInactiveID int, cptInactiveTS datetime2 NULL)
GO
CREATE TABLE tblTriggerMaster (trgID int IDENTITY(1,1) PRIMARY KEY, trgEffectTypeID int, trgEffectToID int, trgName varchar(50), trgStatus bit, trgCreateID int, trgCreateTS datetime2 NULL, trgInactiveID int, trgInactiveTS datetime2 NULL)
GO
CREATE TABLE tblTriggerSparks (trsID int IDENTITY(1,1) PRIMARY KEY, trsTriggerID int, trsSparkID int, trsEffectTypeID int, trsStatus bit, trsCreateID int, trsCreateTS datetime2 NULL, trsInactiveID int, trsInactiveTS datetime2 NULL)
GO
CREATE TABLE tblAutoProcessing (autID int PRIMARY KEY, autDescription varchar(100), autFrequencyMins int, autRunTimeNext datetime NULL, autStatus bit)
GO
CREATE TABLE tblAutoLog (aulAutoID int, aulRunBy int, aulTimeStart datetime NULL, aulTimeEnd datetime NULL)
GO
CREATE TABLE tblQueryMaster (QryID int IDENTITY(1,1) PRIMARY KEY, qryCreateID int, qryCreateTS datetime NULL)
GO
CREATE TABLE tblQueryDetail (qrdQueryID int, qrdOtherID int)
GO
CREATE TABLE tblReportMaster (rptID int PRIMARY KEY, rptBusinessID int, rptDesc varchar(100), rptDescLong varchar(max), rptStatus bit)
GO
CREATE TABLE tblReportParameterGroup (rpgID int IDENTITY(1,1) PRIMARY KEY, rpgReportID int, rpgBusinessID int, rpgName varchar(100), rpgStatus bit, rpgCreateTS datetime2 NULL, rpgInactiveTS datetime2 NULL)
GO
CREATE TABLE tblReportParameters (rppGroupID int, rppField varchar(50), rppValue int, rppStatus bit, rppCreateTS datetime2 NULL)
GO
CREATE TABLE tblHelpMaster (hlpID int IDENTITY(1,1) PRIMARY KEY, hlpName varchar(100), hlpLink varchar(255), hlpTypeId int, hlpStatus bit)
GO
CREATE TABLE tblLoadMaster (ldmLoadID int IDENTITY(1,1) PRIMARY KEY, ldmLoadDate datetime NULL, ldmDescription varchar(100))
GO
CREATE TABLE tblLoadPayment (ldpID int IDENTITY(1,1) PRIMARY KEY, ldpLoadID int, ldpAccountID int, ldpAccountName varchar(100), ldpPaymentDate datetime NULL, ldpPaymentAmount money, ldpReference varchar(50), ldpDescription varchar(255), ldpSalesHeaderID int, ldpStatus int, ldpCreateID int, ldpCreateTS datetime2 NULL, ldpInactiveID int, ldpInactiveTS datetime2 NULL)
GO
CREATE TABLE tblCorrespondenceMaster (crsID int IDENTITY(1,1) PRIMARY KEY, crsTypeID int, crsSubject varchar(255), crsDetails varchar(max), crsDate datetime NULL, crsStatus bit, crsCreateID int, crsCreateTS datetime2 NULL, crsInactiveID int, crsInactiveTS datetime2 NULL)
GO
CREATE TABLE tblContactCorrespondence (ccrID int IDENTITY(1,1) PRIMARY KEY, ccrContactID int, ccrCorrespondenceID int, ccrActionedBy int, ccrActionedDate date NULL, ccrStatus bit, ccrCreateID int, ccrCreateTS datetime2 NULL, ccrInactiveID int, ccrInactiveTS datetime2 NULL)
GO
CREATE TABLE ztblV1Import (v1iHousholdID int, v1iMemberID int, v1iV2AccountID int, v1iCreateTS datetime NULL)
GO
