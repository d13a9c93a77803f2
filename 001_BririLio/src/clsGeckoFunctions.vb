''' <summary>
''' Copies unsynced transactions from the arrangement system into Elrotra payments and sales lines.
''' Each copied row gets the new Elrotra ID written into trnForeignID, and only rows whose
''' trnForeignID is null or 0 are picked up, so later runs skip rows already copied.
''' </summary>
Public Class clsGeckoFunctions

    Private mstrErrors() As String

    ''' <summary>
    ''' Fixed method ID passed with every payment that SyncGeckoPayments inserts.
    ''' </summary>
    Const cPaymentMethodID As Integer = 12
    ''' <summary>
    ''' Fixed item ID given to every cost sales line that SyncGeckoCosts creates.
    ''' </summary>
    Const cCostSalesItemType As Integer = 98

    ''' <summary>
    ''' Each stored message is followed by a newline; the result is an empty string when no messages
    ''' are held.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            'Join all the error messages
            Dim r_strErrors As String = ""

            If Not IsNothing(mstrErrors) Then
                For Each strError As String In mstrErrors
                    r_strErrors = r_strErrors & strError & Environment.NewLine
                Next
            End If

            Return r_strErrors
        End Get
    End Property

    ''' <summary>
    ''' Returns the slhID of the active, status-1 sales header tied to the arrangement, or -1 when
    ''' none is found, and shows the first ElrotraGeneral error if one was recorded; callers treat
    ''' -1 as a failure only when there are rows to copy.
    ''' </summary>
    Private Function GetSLHID(ByVal ElrotraBusinessID As Integer, ByVal AccountID As Integer, ByVal GeckoArngID As Integer) As Integer
        'Look up the Sales Header for the arrangement
        Dim r_intSLHID As Integer
        Dim dtr As DataRow
        Dim f_General As New ElrotraGeneral

        dtr = f_General.GetDataRow("Select * From tblSalesHeader Where slhBusinessID = " & ElrotraBusinessID.ToString & "  And slhAccountID = " & AccountID.ToString & " And slhGeckoArrangementID = " & GeckoArngID.ToString & "  And slhActive = 1 And slhStatus = 1 ")

        If Not IsNothing(dtr) Then
            r_intSLHID = CType(dtr("slhID"), Integer)
        Else
            'Failed
            r_intSLHID = -1
            If Not IsNothing(f_General.Errors) Then
                MsgBox(f_General.Errors(0))
            End If
        End If

        f_General = Nothing

        Return r_intSLHID
    End Function

    ''' <summary>
    ''' Runs the per-arrangement sync, costs included, for each status-1 arrangement of the account
    ''' and stops at the first one that fails; with no arrangements it returns True.
    ''' </summary>
    Public Function SyncGeckoPayments(ByVal ElrotraBusinessID As Integer, ByVal GeckoBusinessID As Integer, ByVal AccountID As Integer) As Boolean
        Dim dt As DataTable
        Dim dg As New Gecko.GeckoGeneral
        Dim strg As String
        Dim blnRet As Boolean = True

        strg = "Select rngID From tblArrangementMaster Where rngBusinessID = " & GeckoBusinessID.ToString & " And rngAccountID = " & AccountID.ToString & " And rngStatus = 1 "
        blnRet = dg.GetDataTable(strg, dt)

        If Not blnRet Then
            MsgBox(dg.ErrorsAll)
            dg = Nothing
            Return blnRet
        End If

        Dim rowOrg As DataRow
        For Each rowOrg In dt.Rows
            blnRet = SyncGeckoPayments(ElrotraBusinessID, GeckoBusinessID, AccountID, CInt(rowOrg("rngID")), True)
            If Not blnRet Then Exit For
        Next

        dg = Nothing
        Return blnRet
    End Function

    ''' <summary>
    ''' Copies type 1 and 2 transactions for the arrangement into payments, then runs SyncGeckoCosts
    ''' for the same arrangement, but only if every payment succeeded and SyncCostsToo is set.
    ''' </summary>
    Public Function SyncGeckoPayments(ByVal ElrotraBusinessID As Integer, ByVal GeckoBusinessID As Integer, ByVal AccountID As Integer, ByVal ArrangementID As Integer, Optional SyncCostsToo As Boolean = True) As Boolean
        Dim dt As DataTable
        Dim dg As New Gecko.GeckoGeneral
        Dim strg As String
        Dim intSLHID As Integer
        Dim dsp As ElrotraStoredProcedures
        Dim rowOrg As DataRow
        Dim intPMID As Integer
        Dim blnRet As Boolean = True

        strg = "Select * From tblTransactionMaster " & _
                        "Where trnArrangementID = " & ArrangementID.ToString & "   And trnStatus = 1 And trnTypeID In ( 1 , 2 )   And IsNull(trnForeignID,0) = 0   And trnBusinessID = " & GeckoBusinessID.ToString
        blnRet = dg.GetDataTable(strg, dt)

        If Not blnRet Then
            MsgBox(dg.ErrorsAll)
            dg = Nothing
            Return blnRet
        End If

        'Get the SLHID for this arrangement
        intSLHID = GetSLHID(ElrotraBusinessID, AccountID, ArrangementID)
        ' A missing header is a failure only when there is something to copy; with no rows the
        ' method carries on and still runs the cost sync.
        If intSLHID = -1 AndAlso dt.Rows.Count > 0 Then
            dg = Nothing
            Return False
        End If

        dsp = New ElrotraStoredProcedures
        For Each rowOrg In dt.Rows
            ' Reset for each row; the value PaymentInsert leaves here is the new payment ID that
            ' is stamped back into trnForeignID below.
            intPMID = 0

            If dsp.PaymentInsert(intPMID, ElrotraBusinessID, intSLHID, cPaymentMethodID, CDate(rowOrg("trnPaymentDate")), CDec(rowOrg("trnPaymentAmount")), CStr(rowOrg("trnID")), pusrCurrent.UserID, ArrangementID, CInt(rowOrg("trnID")), -1) Then
                ' Each row is stamped right after its insert, which marks it as copied. On the
                ' first failure the loop stops, earlier rows stay copied and marked, and a later
                ' run resumes from the failed row.
                If dg.ExecCommand("Update tblTransactionMaster Set trnForeignID = " & intPMID.ToString & " " & "Where trnID = " & rowOrg("trnID"), 0) Then
                Else
                    'Failed
                    blnRet = False
                    MsgBox(dg.ErrorsAll)
                    Exit For
                End If
            Else
                'Failed
                blnRet = False
                MsgBox(dsp.ErrorsAll)
                Exit For
            End If
        Next

        If blnRet And SyncCostsToo Then
            blnRet = SyncGeckoCosts(ElrotraBusinessID, GeckoBusinessID, AccountID, ArrangementID)
        End If

        Return blnRet
    End Function

    Public Function SyncGeckoCosts(ByVal ElrotraBusinessID As Integer, ByVal GeckoBusinessID As Integer, ByVal AccountID As Integer, ByVal ArrangementID As Integer) As Boolean
        Dim dt As DataTable
        Dim dg As New Gecko.GeckoGeneral
        Dim strg As String
        Dim intSLHID As Integer
        Dim rowOrg As DataRow
        Dim objSLH As SoldadexSalesHeader
        Dim objSLL As SoldadexSalesLines
        Dim blnRet As Boolean = True

        ' Unlike the payment query, this one filters by arrangement only and not by business ID.
        strg = "Select * From tblTransactionMaster " & _
                        "Where trnArrangementID = " & ArrangementID.ToString & "   And trnStatus = 1 And trnTypeID = ( 3 )   And IsNull(trnForeignID,0) = 0 "
        'Only doing costs here
        blnRet = dg.GetDataTable(strg, dt)

        If Not blnRet Then
            MsgBox(dg.ErrorsAll)
            dg = Nothing
            Return blnRet
        End If

        'Get the SLHID for this arrangement
        intSLHID = GetSLHID(ElrotraBusinessID, AccountID, ArrangementID)
        If intSLHID = -1 AndAlso dt.Rows.Count > 0 Then
            dg = Nothing
            Return False
        End If

        'Instantiate the Elrotra Business object
        objSLH = New SoldadexSalesHeader(ElrotraBusinessID, intSLHID)

        For Each rowOrg In dt.Rows
            objSLL = New SoldadexSalesLines
            objSLL.SalesHeaderID = intSLHID
            objSLL.LineNumber = objSLH.LineCount(True) + 1
            objSLL.StartDate = CDate(rowOrg("trnPaymentDate"))
            ' The amount is treated as tax-inclusive with one eleventh as tax: 110 gives a base of
            ' 100 and tax of 10. Math.Abs turns -55 into a base of 50 and tax of 5, so base plus
            ' tax always equals the absolute amount.
            objSLL.PriceBase = CDec(Math.Abs((rowOrg("trnPaymentAmount") / 11) * 10)) 'Subtracting out the Tax
            objSLL.PriceTax = CDec(Math.Abs((rowOrg("trnPaymentAmount") / 11))) 'Adding Just the Tax
            objSLL.ItemID = cCostSalesItemType    'Need to map this somehow, Probably with the Gecko.ItemBase.ForeignID but there is not mapping for items yet, I have tagged this to this so that it could be done.
            objSLL.CreateTS = Now()
            If objSLL.Save Then
                ' The saved line's SllID becomes the transaction's trnForeignID, so the row is
                ' skipped on later runs.
                If dg.ExecCommand("Update tblTransactionMaster Set trnForeignID = " & objSLL.SllID & " " & "Where trnID = " & rowOrg("trnID"), 0) Then
                Else
                    'Failed
                    blnRet = False
                    MsgBox(dg.ErrorsAll)
                    Exit For
                End If
            Else
                'Failed
                blnRet = False
                MsgBox(objSLL.ErrorsAll)
                Exit For
            End If
        Next

        Return blnRet
    End Function

End Class
