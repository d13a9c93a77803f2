Partial Public Class GeckoGeneral

#Region "Public Functions: GeneralLookup"

    ''' <summary>
    ''' Fills LookupItems with values only, in the order the server returns them, since no ORDER BY
    ''' is applied. The array grows one element per row, and with no matching rows it is left as
    ''' passed.
    ''' </summary>
    Public Function GeneralLookupItemGet(ByRef LookupItems() As String, ByVal LookupCode As String, Optional ByVal ActiveStatusOnly As Boolean = True) As Boolean

      Dim retbln As Boolean = True
      Dim dt As DataTable
      Dim strSQL As String = "SELECT gluIndex, gluValue FROM tblGeneralLookup (NoLock) "
      strSQL = strSQL & " Where gluCode = '" & DelimiterCheck(LookupCode) & "' "
      If ActiveStatusOnly Then strSQL = strSQL & "And gluStatus = 1 "

      'Get the lookup items list
      If GetDataTable(strSQL, dt) = False Then
        retbln = False
      Else
        Dim lngIndex As Integer = 0
        For Each dr As DataRow In dt.Rows
          ReDim Preserve LookupItems(lngIndex)
          LookupItems(lngIndex) = dr("gluValue")
          lngIndex = lngIndex + 1
        Next
      End If

      Return retbln

    End Function

    ''' <summary>
    ''' Performs update only of the specific value in the General Lookup table
    ''' </summary>
    ''' <param name="LookupCode">The Lookup Code being updated</param>
    ''' <param name="Index">The Index Number of the Lookup Value to update</param>
    ''' <param name="NewValue">The new value to use</param>
    ''' <returns>True if No Error</returns>
    Public Function GeneralLookupItemSet(ByVal LookupCode As String, ByVal Index As Integer, ByVal NewValue As String) As Boolean

      'Update one lookup value
      Dim intRows As Integer
      ' Only rows with gluStatus = 1 are updated. gluCreateID and gluCreateTS are overwritten with
      ' the current user and time.
      Dim strSQL As String = "UPDATE tblGeneralLookup SET gluValue = '" & _
                              DelimiterCheck(NewValue) & _
                              "', gluCreateID = " & pusrCurrent.UserID & _
                              ", gluCreateTS = '" & _
                              ConvertDateToSQLServerFormat(Now(), True, True) & _
                              "' WHERE gluCode = '" & _
                              DelimiterCheck(LookupCode.ToString) & _
                              "' AND gluIndex = " & _
                              Index.ToString & " AND gluStatus = 1 "

      Dim blnStatus As Boolean = ExecCommand(strSQL, intRows)
      ' An update that matches no active row for this code and index returns False without
      ' recording an error.
      If blnStatus AndAlso intRows <= 0 Then
        blnStatus = False
      End If

      Return blnStatus

    End Function


#End Region

    ''' <summary>
    ''' Counts the rows with rngStatus = 1 for this business and account pair. COUNT(*) always
    ''' returns one row, so Rows(0) exists whenever the query succeeds. On failure ArngCount is left
    ''' unchanged.
    ''' </summary>
    Public Function AccountArrangementCount(ByVal BusinessID As Integer, ByVal AccountID As Integer, ByRef ArngCount As Integer) As Boolean

      'This function returns a count of the total number of active arrangements associated with a business
      Dim retbln As Boolean = True

      Dim dt As DataTable
      Dim strSQL As String = "SELECT COUNT(*) FROM tblArrangementMaster " & _
                             "WHERE rngBusinessID = " & BusinessID.ToString & " " & _
                             "AND rngAccountID = " & AccountID.ToString & " AND rngStatus = 1 "
      If GetDataTable(strSQL, dt) = False Then
        retbln = False
      Else
        Dim dr As DataRow
        dr = dt.Rows(0)
        ArngCount = dr.Item(0)
      End If

      Return retbln

    End Function

End Class
