''' <summary>
''' Applies a configured trigger effect to an account when a spark occurs. DoTrigger looks up the
''' active trigger row whose trgID equals the TriggerType value and which is linked to the given
''' spark, then acts on that row's effect type. An account status change saves the account with the
''' row's trgEffectToID as its status and exposes that value through EffectToID. An automatic
''' payment records a payment for the sales header's full balance. The method returns True only when
''' that save succeeds.
''' </summary>
Public Class clsTriggers

    Private intEffectToID As Integer

    ''' <summary>
    ''' Matched against trgEffectTypeID from the database, not against TriggerType; the action taken
    ''' depends on this column alone.
    ''' </summary>
    Public Enum TriggerEffectType As Integer
        AccountStatusChange = 0
        AddAutoMaticPayment = 1
    End Enum

    Public Enum SparkType As Integer
        SalesItemPurchased = 0
    End Enum

    ''' <summary>
    ''' Values passed as TriggerTypeID are used directly as trgID in the lookup; for example,
    ''' AddAutoMaticPayment selects trgID = 2.
    ''' </summary>
    Public Enum TriggerType As Integer
        AccountStatusChange = 1
        AddAutoMaticPayment = 2
    End Enum

    Public ReadOnly Property EffectToID As Integer
        Get
            Return intEffectToID
        End Get
    End Property

    Public Function DoTrigger(ByVal AccountID As Integer, ByVal TriggerTypeID As TriggerType, ByVal SparkID As Integer, Optional ContactID As Integer = 0, Optional SalesHeaderID As Integer = 0) As Boolean
        'Sole purpose is to change effects on accounts
        'Need to expand to apply to contacts
        'AccountID = Account to effect, TriggerTypeID = The PK on tblTriggerMaster, SparkID = Also a PK on tblSparkMaster
        Dim dg As BririLio.ElrotraGeneral
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim cn As SqlClient.SqlConnection
        Dim strg As String
        Dim f_Account As SoldadexAccountMaster
        Dim f_Payment As SoldadexPaymentMaster
        Dim f_SLH As SoldadexSalesHeader
        Dim arrstr As String()
        Dim blnRet As Boolean = False

        dg = New ElrotraGeneral
        cn = dg.ConnectToDatabase
        Try

        'Finds the effect of the Type on the Spark
        strg = "Select trgEffectTypeID, trgEffectToID From tblTriggerMaster " & _
                "Join tblTriggerSparks On trsTriggerID = trgID And trsStatus = 1 " & _
                "Where trgID = " & TriggerTypeID & _
                " And trsSparkID = " & SparkID.ToString & _
                " And trgStatus = 1 "

        cm = New SqlClient.SqlCommand(strg, cn)
        dr = cm.ExecuteReader

        ' Only the first matching row is used. No row, an unmatched effect type, or a payment
        ' trigger with no SalesHeaderID leaves the result False.
        If dr.Read Then
            Select Case dr.Item("trgEffectTypeID")
                Case TriggerEffectType.AccountStatusChange
                    f_Account = New SoldadexAccountMaster(pintElrotraBusinessID, AccountID)

                    f_Account.AccountStatusID = CInt(dr.Item("trgEffectToID"))
                    ' Set only on this path, so after a payment trigger EffectToID keeps whatever
                    ' an earlier call stored.
                    intEffectToID = CInt(dr.Item("trgEffectToID"))
                    blnRet = f_Account.Save
                Case TriggerEffectType.AddAutoMaticPayment
                    'Add a payment for the full balance of the sales header
                    If SalesHeaderID > 0 Then
                        f_Payment = New SoldadexPaymentMaster
                        f_SLH = New SoldadexSalesHeader(pintElrotraBusinessID, SalesHeaderID)
                        With f_Payment
                            .Amount = f_SLH.SaleBalance

                            arrstr = dg.GeneralLookupItemGet(pintElrotraBusinessID, "DefaultPaymentBatch", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
                            ' Both default lookups fall back to Nothing when the value is missing
                            ' or not numeric, because failures from indexing or CInt are caught.
                            Try
                                .BatchID = CInt(arrstr(0))
                            Catch ex As Exception
                                .BatchID = Nothing
                            End Try

                            .CreateID = pusrCurrent.UserID
                            .CreateTS = Now

                            Try
                                arrstr = dg.GeneralLookupItemGet(pintElrotraBusinessID, "DefaultPaymentMethodID", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
                                .MethodID = CInt(arrstr(0))
                            Catch ex As Exception
                                .MethodID = Nothing
                            End Try

                            .PaymentDate = Now

                            .SalesHeaderID = SalesHeaderID
                            .Status = True
                        End With
                        blnRet = f_Payment.Save
                    End If
            End Select
        End If

        Finally
            ' There is no Catch here, so query errors reach the caller after the reader and
            ' connection are closed.
            If dr IsNot Nothing Then dr.Close()
            cn.Close()
        End Try

        Return blnRet
    End Function

End Class
