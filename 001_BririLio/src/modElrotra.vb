Option Explicit On

Imports System.IO

Public Module modElrotra

    Public Enum DisplayMode
        Admin
        Member
    End Enum

    ' The values are the rptID values of tblReportMaster.
    Public Enum enumReportList
        Rpt001_Chk234 = 1
        ChartM01 = 2
        ChartM02 = 3
        Rpt007_SignIn = 7
        Rpt0003_PaymentBatch = 103
        Rpt0004_SalesAndPayments = 104
        Rpt0012_OutstandingBalances = 112
        Rpt0013_AccountSource = 113
    End Enum

    Public pintElrotraBusinessID As Integer
    Public pintGeckoBusinessID As Integer
    Public pintSessionID As Integer
    Public pintCountryID As Integer
    Public pusrCurrent As SoldadexUserContact
    Public penmDisplayMode As DisplayMode
    ' The folder of the program, ending in a separator; Elrotra.xml, the log and Temp\ live here.
    Public pstrApplicationFolder As String = Application.StartupPath & Path.DirectorySeparatorChar

    ''' <summary>
    ''' Appends a line to Elrotra.log. Lines that are not Important (SQL traces) are written in Debug builds only.
    ''' </summary>
    Public Sub WriteLog(ByVal LogText As String, ByVal Important As Boolean)
#If Not DEBUG Then
        If Not Important Then Exit Sub
#End If
        Try
            File.AppendAllText(pstrApplicationFolder & "Elrotra.log", Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & LogText & Environment.NewLine)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Closes the user's session, then ends the program.
    ''' </summary>
    Public Sub FinaliseApplication()
        If pintSessionID > 0 Then
            Try
                Dim objSession As New SoldadexSession(pintSessionID)
                objSession.Logout()
            Catch ex As Exception
            End Try
        End If
        WriteLog("Elrotra Closed", True)
        End
    End Sub

    ''' <summary>
    ''' Reads the business's GeckoBusinessID lookup (0 when it has none) and gives Gecko its current user.
    ''' Returns False, with the reason in ErrorMessage, when the lookup cannot be read.
    ''' </summary>
    Public Function SetGeckoBusinessID(ByRef ErrorMessage As String) As Boolean
        Dim objGeneral As New ElrotraGeneral
        Dim strValues() As String = Nothing
        Try
            strValues = objGeneral.GeneralLookupItemGet(pintElrotraBusinessID, "GeckoBusinessID")
        Catch ex As Exception
            ErrorMessage = ex.Message
            Return False
        End Try
        If Not IsNothing(objGeneral.Errors) Then
            ErrorMessage = objGeneral.ErrorsAll
            Return False
        End If
        pintGeckoBusinessID = If(IsNothing(strValues), 0, CInt(Val(strValues(0))))
        Gecko.GGtblUserContact.SetCurrentUser(pusrCurrent.UserID, pusrCurrent.UserName)
        Return True
    End Function

    ''' <summary>
    ''' True when the text holds only the letters A-Z and the numerals 0-9.
    ''' </summary>
    Public Function CheckForSpecialCharacters(ByVal Text As String) As Boolean
        Return Not (Text Like "*[!A-Za-z0-9]*")
    End Function

End Module
