''' <summary>
''' Builds a fixed-layout text export of one load's payments, in one of two layouts chosen by
''' calling CreateExportFileDerps or CreateExportFilePayway. Each entry point stores the load ID and
''' expected count in fields. It then lets InitialiseValues reset the running totals and build the
''' output path, which it hands back through FilePathAndName. After that it runs the header, detail
''' and footer writers in that order, stopping at the first that returns False. The header writer
''' creates or overwrites the file and the later writers append to it, so the header must run first.
''' The detail writers fill the count and sums that the footers read, and failures surface as
''' message boxes plus a False result.
''' </summary>
Public Class clsWestpac

    ''' <summary>
    ''' Nothing until AddToErrors first runs; it then grows by one slot per message and is read back
    ''' by ErrorsAll.
    ''' </summary>
    Private mstrErrors() As String
    Private intLoadID As Integer
    ''' <summary>
    ''' Reset by InitialiseValues and raised once per detail line written. It is printed in the
    ''' footer and compared with intCheckCount.
    ''' </summary>
    Private intPaymentCount As Integer
    ''' <summary>
    ''' A negative value, the default of -1 from both entry points, switches the record-count check
    ''' off.
    ''' </summary>
    Private intCheckCount As Integer
    ''' <summary>
    ''' The detail loops only ever add 0 here, so after InitialiseValues this stays zero for a whole
    ''' run.
    ''' </summary>
    Private dblPaymentCreditSum As Double
    ''' <summary>
    ''' Sum of trnPaymentAmount over the rows written, in the table's own units. The Derps footer
    ''' multiplies it by 100 before writing it.
    ''' </summary>
    Private dblPaymentDebitSum As Double

    ''' <summary>
    ''' Joins every stored message, each followed by a newline, so messages "a" and "b" give "a",
    ''' newline, "b", newline. With no messages it returns an empty string.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strResults As String = ""
            If Not IsNothing(mstrErrors) Then
                For Each strX As String In mstrErrors
                    strResults = strResults & strX & Environment.NewLine
                Next
            End If
            Return strResults
        End Get
    End Property

    ''' <summary>
    ''' CheckCount defaults to -1, which skips the count check. FilePathAndName receives the built
    ''' path even when a later step fails, and whatever was written before the failure stays in that
    ''' file.
    ''' </summary>
    Public Function CreateExportFileDerps(ByVal LoadID As Integer, ByRef FilePathAndName As String, Optional ByVal CheckCount As Integer = -1) As Boolean
        Dim blnOK As Boolean = True

        intLoadID = LoadID
        intCheckCount = CheckCount

        blnOK = InitialiseValues(FilePathAndName)

        If blnOK Then
            blnOK = DerpsCreateHeaderRecord(FilePathAndName)
        End If
        If blnOK Then
            blnOK = DerpsCreateDetailRecords(FilePathAndName)
        End If
        If blnOK Then
            blnOK = DerpsCreateFooterRecord(FilePathAndName)
        End If
        Return blnOK

    End Function

    ''' <summary>
    ''' Same sequence as CreateExportFileDerps, but with the Payway header, detail and footer
    ''' writers.
    ''' </summary>
    Public Function CreateExportFilePayway(ByVal LoadID As Integer, ByRef FilePathAndName As String, Optional ByVal CheckCount As Integer = -1) As Boolean
        Dim blnOK As Boolean = True

        intLoadID = LoadID
        intCheckCount = CheckCount

        blnOK = InitialiseValues(FilePathAndName)

        If blnOK Then
            blnOK = PaywayCreateHeaderRecord(FilePathAndName)
        End If
        If blnOK Then
            blnOK = PaywayCreateDetailRecords(FilePathAndName)
        End If
        If blnOK Then
            blnOK = PaywayCreateFooterRecord(FilePathAndName)
        End If
        Return blnOK

    End Function

    ''' <summary>
    ''' The counters must be reset here because the instance keeps them between calls, and both
    ''' entry points reuse them. Otherwise a second export would carry over the first one's count
    ''' and sums.
    ''' </summary>
    Private Function InitialiseValues(ByRef FileName As String) As Boolean
        Dim blnOK As Boolean = True
        Dim objGeneral As New GeckoGeneral()

        intPaymentCount = 0
        dblPaymentCreditSum = 0
        dblPaymentDebitSum = 0

        Dim strGeneralLookupItems() As String

        ' A failed lookup and a lookup that succeeds but returns Nothing are both reported as a
        ' missing output folder.
        If Not objGeneral.GeneralLookupItemGet(strGeneralLookupItems, "ExportFileLocation", True) Then
            MessageBox.Show("No folder specified for output file", "Error(s) ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        ElseIf IsNothing(strGeneralLookupItems) Then
            MessageBox.Show("No folder specified for output file", "Error(s) ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        Else
            ' Adding the separator makes folder values "C:\Out" and "C:\Out\" produce the same
            ' path.
            If Not strGeneralLookupItems(0).EndsWith("\") Then
                strGeneralLookupItems(0) = strGeneralLookupItems(0) & "\"
            End If
            ' The file name is GECKO, then LoadID passed to PadNumber with width 5, then .txt, all
            ' inside the configured folder.
            FileName = strGeneralLookupItems(0) & "GECKO" & objGeneral.PadNumber(intLoadID, 5) & ".txt"
        End If

        objGeneral.Dispose()
        objGeneral = Nothing

        Return blnOK
    End Function

    ''' <summary>
    ''' Each of the three lookups runs even if an earlier one failed, so every missing value gets
    ''' its own message box. Nothing is written unless all three are found. The widths written sum
    ''' to 1+17+2+3+7+26+6+12+6+40 = 120 characters.
    ''' </summary>
    Private Function DerpsCreateHeaderRecord(ByVal FileName As String) As Boolean
        Dim blnOK As Boolean = True
        Dim strGeneralLookupItems() As String
        Dim objGeneral As New GeckoGeneral()
        Dim strMerchantId As String = ""
        Dim strApca As String = ""
        Dim strHeaderDescription As String = ""

        If Not objGeneral.GeneralLookupItemGet(strGeneralLookupItems, "ExportFileField_UPS", True) Then
            MessageBox.Show(objGeneral.ErrorsAll, "Cannot find value for Header Record - UPS", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        Else
            strMerchantId = strGeneralLookupItems(0)
        End If

        If Not objGeneral.GeneralLookupItemGet(strGeneralLookupItems, "ExportFileField_APCA", True) Then
            MessageBox.Show(objGeneral.ErrorsAll, "Cannot find value for Header Record - APCA", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        Else
            strApca = strGeneralLookupItems(0)
        End If

        If Not objGeneral.GeneralLookupItemGet(strGeneralLookupItems, "ExportFileField_HeaderDesc", True) Then
            MessageBox.Show(objGeneral.ErrorsAll, "Cannot find value for Header Record - HeaderDesc", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        Else
            strHeaderDescription = strGeneralLookupItems(0)
        End If

        If blnOK Then
            Dim Writer As System.IO.StreamWriter
            Try
                ' False means a new or truncated file, so this header starts the file and the
                ' detail and footer writers append after it.
                Writer = New System.IO.StreamWriter(FileName, False)
                'Record type
                Writer.Write("0")
                'Blank
                Writer.Write(objGeneral.PadString("", CChar(" "), 17))
                'ReelSequence
                Writer.Write("01")
                'Financial Instituion
                Writer.Write("WBC")
                'Blank
                Writer.Write(objGeneral.PadString("", CChar(" "), 7))
                'Name of User Supplying File
                Writer.Write(objGeneral.PadString(strMerchantId, CChar(" "), 26))
                'User Preferred Specification
                Writer.Write(objGeneral.PadNumber(CLng(strApca), 6))
                'File Description
                Writer.Write(objGeneral.PadString(strHeaderDescription, CChar(" "), 12))
                'Date to be Processed
                Writer.Write(Format(Now(), "ddMMyy"))
                'Blank
                Writer.Write(objGeneral.PadString("", CChar(" "), 40))
                'End of Record
                Writer.WriteLine()

                'write out the file
                Writer.Flush()
                Writer.Close()
            Catch ex As Exception
                ' CLng on a non-numeric APCA value throws inside this Try, so it is reported here
                ' and the method returns False.
                MessageBox.Show(ex.Message, "Error(s) during CreateHeaderRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
                blnOK = False
            End Try
        End If

        objGeneral.Dispose()
        objGeneral = Nothing

        Return blnOK
    End Function
    ''' <summary>
    ''' Writes one line per payment row. It uses a trace field and a remitter name looked up once
    ''' before the loop. The widths in each line sum to 1+7+9+1+2+10+32+18+16+16+8 = 120 characters.
    ''' </summary>
    Private Function DerpsCreateDetailRecords(ByVal FileName As String) As Boolean

        Dim blnOK As Boolean = True
        Dim tblPayments As DataTable
        Dim objGGtblBankAccount As New GGtblBankAccount()
        Dim objGeneral As New GeckoGeneral()
        Dim objStoredProcedures As New clsGeckoStoredProcedures
        Dim strGeneralLookupItems() As String
        Dim strBSB As String = ""
        Dim strTrace As String = ""
        Dim strRemitterName As String = ""
        Dim strTemp As String

        If Not objGeneral.GeneralLookupItemGet(strGeneralLookupItems, "ExportFileField_TraceRecord", True) Then
            MessageBox.Show(objGeneral.ErrorsAll, "Cannot find value for Detail Record - TraceRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        Else
            ' The first lookup item is decrypted and its first six characters split 3-3, so
            ' "123456" becomes "123-456". Fewer than six characters makes Substring throw, and
            ' this is outside any Try, so the exception leaves the method.
            strBSB = objGGtblBankAccount.BankAccountNumber_Decrypt(strGeneralLookupItems(0))
            strBSB = strBSB.Substring(0, 3) & "-" & strBSB.Substring(3, 3)
            strTemp = objGGtblBankAccount.BankAccountNumber_Decrypt(strGeneralLookupItems(1))
            ' The second item must decrypt to text that converts to Integer. It is padded to 9,
            ' giving a 16-character trace when added to the 7-character BSB.
            strTrace = strBSB & objGeneral.PadNumber(CType(strTemp, Integer), 9)
        End If

        If Not objGeneral.GeneralLookupItemGet(strGeneralLookupItems, "ExportFileField_RemitterName", True) Then
            MessageBox.Show(objGeneral.ErrorsAll, "Cannot find value for Detail Record - RemitterName", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        Else
            strRemitterName = strGeneralLookupItems(0)
        End If

        ' tblPayments is filled by reference. If the call fails, no detail lines are written and
        ' the stored-procedure errors are shown.
        If Not objStoredProcedures.LoadPaymentsAndBankDetails(intLoadID, tblPayments) Then
            blnOK = False
            MessageBox.Show(objStoredProcedures.ErrorsAll, "Error Getting Payments & Bank Accounts", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Try
                ' True appends these lines after the header written by DerpsCreateHeaderRecord.
                Using Writer As New System.IO.StreamWriter(FileName, True)
                For Each _row As DataRow In tblPayments.Rows
                    strTemp = ""
                    'Record type
                    Writer.Write("1")
                    'BSB Number
                    strTemp = objGGtblBankAccount.BankAccountNumber_Decrypt(_row("bacNumber1"))
                    ' Keeps the first three and last three characters around a dash, so "1234567"
                    ' becomes "123-567".
                    strTemp = Left(strTemp, 3) & "-" & Right(strTemp, 3)
                    Writer.Write(strTemp)
                    'Account Number
                    strTemp = objGGtblBankAccount.BankAccountNumber_Decrypt(_row("bacNumber2"))
                    Writer.Write(objGeneral.PadString(strTemp, CChar(" "), 9, GeckoGeneral.Alignment.RightToLeft))
                    'Indicator
                    Writer.Write(" ")
                    'Transaction code
                    Writer.Write("13")
                    'Amount
                    Dim dblAmount As Double = _row("trnPaymentAmount")
                    ' Converts the amount to cents: 12.34 becomes 1234. CInt rounds to the nearest
                    ' whole number, so a product such as 1233.9999 from floating-point
                    ' multiplication still yields 1234.
                    dblAmount = dblAmount * 100
                    Writer.Write(objGeneral.PadNumber(CInt(dblAmount), 10))
                    'Title of Account
                    Writer.Write(objGeneral.PadString(_row("bacAccountName"), CChar(" "), 32))

                    'Lodgement Reference
                    strTemp = objGeneral.PadString(_row("busShortname"), CChar(" "), 11)
                    strTemp = strTemp & "LP"
                    ' The reference is the short name at width 11, then "LP", then trnID at width
                    ' 5, which is 18 characters. It is then passed through PadString at width 18.
                    strTemp = strTemp & objGeneral.PadNumber(CInt(_row("trnID")), 5)
                    Writer.Write(objGeneral.PadString(strTemp, CChar(" "), 18))

                    'Trace Bsb/Account number
                    Writer.Write(strTrace)

                    'Name of Remitter
                    Writer.Write(objGeneral.PadString(strRemitterName, CChar(" "), 16))

                    'Amount of Withholding Tax
                    Writer.Write(objGeneral.PadNumber(0, 8))
                    'End of Record
                    Writer.WriteLine()
                    Writer.Flush()

                    ' Counters change only after the row's line has been written, so the count
                    ' matches the lines actually in the file.
                    intPaymentCount += 1
                    dblPaymentCreditSum += 0
                    dblPaymentDebitSum += _row("trnPaymentAmount")
                Next

                Writer.Close()
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error(s) during CreateDetailRecords", MessageBoxButtons.OK, MessageBoxIcon.Error)
                blnOK = False
            End Try
        End If

        objGGtblBankAccount = Nothing
        objStoredProcedures = Nothing

        If Not blnOK Then
            ' An earlier failure is kept and has already been reported.
        ElseIf intCheckCount < 0 Or intCheckCount = intPaymentCount Then
            blnOK = True
        Else
            MessageBox.Show("The number of Records found in the file creation Function - " & intPaymentCount.ToString & Environment.NewLine & _
                "Does not equal the number of Expected Payments - " & intCheckCount.ToString, "Error(s) during CreateDetailRecords", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        End If

        Return blnOK

    End Function
    ''' <summary>
    ''' Appends the closing line using the count and sums left by DerpsCreateDetailRecords, so it
    ''' must run after it. The widths written sum to 1+7+12+10+10+10+24+6+40 = 120 characters.
    ''' </summary>
    Private Function DerpsCreateFooterRecord(ByVal FileName As String) As Boolean

        Dim blnOK As Boolean = True
        Dim objGeneral As New GeckoGeneral()
        Try
            Dim Writer As New System.IO.StreamWriter(FileName, True)
            'Record type
            Writer.Write("7")
            'Blank
            Writer.Write("999-999")
            'Blank
            Writer.Write(objGeneral.PadString("", CChar(" "), 12))
            Dim decTemp As Decimal
            ' Because the credit sum stays zero, this equals the debit sum times 100. For debits
            ' of 12.34 and 5.00, the first and third amount fields both get 1734 and the credit
            ' field gets 0.
            decTemp = (dblPaymentCreditSum + dblPaymentDebitSum * 100)
            ' Convert.ToInt64 rounds to the nearest whole number, so a value like 1733.9999 is
            ' written as 1734.
            Writer.Write(objGeneral.PadNumber(System.Convert.ToInt64(decTemp), 10))
            Writer.Write(objGeneral.PadNumber(CLng(dblPaymentCreditSum * 100), 10))
            Writer.Write(objGeneral.PadNumber(CLng(dblPaymentDebitSum * 100), 10))
            Writer.Write(objGeneral.PadString("", CChar(" "), 24))
            Writer.Write(objGeneral.PadNumber(intPaymentCount, 6))
            Writer.Write(objGeneral.PadString("", CChar(" "), 40))
            Writer.WriteLine()

            'write out the file
            Writer.Flush()
            Writer.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error(s) during CreateFooterRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        End Try

        objGeneral.Dispose()
        objGeneral = Nothing

        Return blnOK

    End Function

    ''' <summary>
    ''' Both lookups run even if the first fails, and nothing is written unless both values are
    ''' found. The merchant ID is written unpadded, so the line is 61 characters plus the ID's
    ''' length.
    ''' </summary>
    Private Function PaywayCreateHeaderRecord(ByVal FileName As String) As Boolean
        Dim blnOK As Boolean = True
        Dim strGeneralLookupItems() As String
        Dim objGeneral As New GeckoGeneral()
        Dim strMerchantId As String = ""
        Dim strMerchantName As String = ""


        If Not objGeneral.GeneralLookupItemGet(strGeneralLookupItems, "PaywayMerchantID", True) Then
            MessageBox.Show(objGeneral.ErrorsAll, "Cannot find value for Header Record - PaywayMerchantID", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        Else
            strMerchantId = strGeneralLookupItems(0)
        End If

        If Not objGeneral.GeneralLookupItemGet(strGeneralLookupItems, "PaywayMerchantName", True) Then
            MessageBox.Show(objGeneral.ErrorsAll, "Cannot find value for Header Record - PaywayMerchantName", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        Else
            strMerchantName = strGeneralLookupItems(0)
        End If

        If blnOK Then
            Dim Writer As System.IO.StreamWriter
            Try
                ' False creates or truncates the file, so this header must come before the
                ' appended detail and footer lines.
                Writer = New System.IO.StreamWriter(FileName, False)
                'Record type
                Writer.Write("H")
                'Filler
                Writer.Write(objGeneral.PadString("", CChar(" "), 1))
                'Creation Date
                Writer.Write(Format(Now(), "yyyyMMdd"))
                'Merchant ID
                Writer.Write(strMerchantId)
                'Filler
                Writer.Write(objGeneral.PadString("", CChar(" "), 1))
                'Merchant Name
                Writer.Write(objGeneral.PadString(strMerchantName, CChar(" "), 22))
                'Delimited
                Writer.Write("Y")
                'Filler
                Writer.Write(objGeneral.PadString("", CChar(" "), 27))
                'End of Record
                Writer.WriteLine()

                'write out the file
                Writer.Flush()
                Writer.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error(s) during CreateHeaderRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
                blnOK = False
            End Try
        End If

        objGeneral.Dispose()
        objGeneral = Nothing

        Return blnOK
    End Function

    ''' <summary>
    ''' Writes one line per payment row with no lookups of its own. The widths in each line sum to
    ''' 16+1+4+1+9+1+1+1+6+9+20+5 = 74 characters.
    ''' </summary>
    Private Function PaywayCreateDetailRecords(ByVal FileName As String) As Boolean

        Dim blnOK As Boolean = True
        Dim tblPayments As DataTable
        Dim objGGtblBankAccount As New GGtblBankAccount()
        Dim objGeneral As New GeckoGeneral()
        Dim objStoredProcedures As New clsGeckoStoredProcedures
        Dim strTemp As String, strTemp2 As String

        If Not objStoredProcedures.LoadPaymentsAndBankDetails(intLoadID, tblPayments) Then
            blnOK = False
            MessageBox.Show(objStoredProcedures.ErrorsAll, "Error Getting Payments & Bank Accounts", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Try
                Using Writer As New System.IO.StreamWriter(FileName, True)
                For Each _row As DataRow In tblPayments.Rows
                    strTemp = ""
                    'Bnk Account Number
                    strTemp = objGGtblBankAccount.BankAccountNumber_Decrypt(_row("bacNumber1"))
                    Writer.Write(objGeneral.PadString(strTemp, CChar(" "), 16))
                    'Filler
                    Writer.Write(" ")
                    'BSB Number
                    strTemp = objGGtblBankAccount.BankAccountNumber_Decrypt(_row("bacNumber2"))
                    Writer.Write(objGeneral.PadString(strTemp, CChar(" "), 4))
                    'Filler
                    Writer.Write(" ")
                    'Amount
                    Dim dblAmount As Double = _row("trnPaymentAmount")
                    dblAmount = dblAmount * 100
                    ' Amount in cents at width 9, so 12.34 becomes 1234. CInt rounds to the
                    ' nearest whole number.
                    Writer.Write(objGeneral.PadNumber(CInt(dblAmount), 9))
                    'Filler
                    Writer.Write(" ")
                    'Transaction code
                    Writer.Write("R")
                    'Filler
                    Writer.Write(" ")
                    'Pad With 6 spaces
                    Writer.Write(objGeneral.PadString("", CChar(" "), 6))
                    'Lodgement Account Number
                    Writer.Write(objGeneral.PadString("", CChar(" "), 9))
                    'Lodgement Reference
                    strTemp2 = objGeneral.PadString(_row("busShortname"), CChar(" "), 12)
                    strTemp2 = strTemp2 & "LP"
                    ' The reference is the short name at width 12, then "LP", then trnID at width
                    ' 6, which is 20 characters. It is then passed through PadString at width 20.
                    strTemp2 = strTemp2 & objGeneral.PadNumber(CInt(_row("trnID")), 6)
                    Writer.Write(objGeneral.PadString(strTemp2, CChar(" "), 20))
                    'Filler
                    Writer.Write(objGeneral.PadString("", CChar(" "), 5))
                    'End of Record
                    Writer.WriteLine()
                    Writer.Flush()

                    ' Counters change only after the line is written. Only intPaymentCount is read
                    ' later, by PaywayCreateFooterRecord and the count check below.
                    intPaymentCount += 1
                    dblPaymentCreditSum += 0
                    dblPaymentDebitSum += _row("trnPaymentAmount")
                Next
                Writer.Close()
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error(s) during CreateDetailRecords", MessageBoxButtons.OK, MessageBoxIcon.Error)
                blnOK = False
            End Try
        End If

        objGGtblBankAccount = Nothing
        objStoredProcedures = Nothing

        If Not blnOK Then
            ' An earlier failure is kept and has already been reported.
        ElseIf intCheckCount < 0 Or intCheckCount = intPaymentCount Then
            blnOK = True
        Else
            MessageBox.Show("The number of Records found in the file creation Function - " & intPaymentCount.ToString & Environment.NewLine & _
                "Does not equal the number of Expected Payments - " & intCheckCount.ToString, "Error(s) during CreateDetailRecords", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        End If

        Return blnOK

    End Function

    ''' <summary>
    ''' Appends the trailer line carrying only the payment count from PaywayCreateDetailRecords. The
    ''' widths sum to 1+1+6+47 = 55 characters.
    ''' </summary>
    Private Function PaywayCreateFooterRecord(ByVal FileName As String) As Boolean

        Dim blnOK As Boolean = True
        Dim objGeneral As New GeckoGeneral()
        Try
            Dim Writer As New System.IO.StreamWriter(FileName, True)
            'Record type
            Writer.Write("T")
            'Filler
            Writer.Write(" ")
            'Total Number Of Payments
            Writer.Write(objGeneral.PadNumber(intPaymentCount, 6))
            'Filler
            Writer.Write(objGeneral.PadString("", CChar(" "), 47))
            'End of Record
            Writer.WriteLine()

            'write out the file
            Writer.Flush()
            Writer.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error(s) during CreateFooterRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnOK = False
        End Try

        objGeneral.Dispose()
        objGeneral = Nothing

        Return blnOK

    End Function
   
    ''' <summary>
    ''' UBound on a Nothing array throws, and the Catch turns that into -1. So the first message
    ''' lands at index 0, and each later call grows the array by one, with Preserve keeping earlier
    ''' messages.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intUBound As Integer = 0

        Try
            intUBound = UBound(mstrErrors)
        Catch ex As Exception
            intUBound = -1
        End Try
        ReDim Preserve mstrErrors(intUBound + 1)
        mstrErrors(intUBound + 1) = ErrorMessage
    End Sub

End Class
