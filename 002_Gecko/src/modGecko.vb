Option Strict On
Option Explicit On
Option Infer Off

Imports System.Text.RegularExpressions

''' <summary>
''' Shared module holding the current user contact, date and currency format strings, the load stage
''' enum and a pattern check on email text.
''' </summary>
Friend Module modGecko

#Region "Enums, Constants, Variables"
    '----------------------------------------------------------------------------------------------------
    '-GLOBAL - Enums
    '----------------------------------------------------------------------------------------------------
#Region "Enums"
    ''' <summary>
    ''' Open and Created share the value 1, so a stored stage of 1 cannot tell them apart.
    ''' </summary>
    Public Enum LoadStage
        Open = 1
        Created = 1
        SentToWBC = 2
        Cancelled = 3
        Completed = 4
        FileFailed = 5
    End Enum
#End Region
    '----------------------------------------------------------------------------------------------------
    '-PUBLIC - Variables
    '----------------------------------------------------------------------------------------------------
    Public pusrCurrent As GGtblUserContact

    '-Public Constants
    Public Const gcDateTimeFormat As String = "dd-MMM-yyyy HH:mm:ss"
    Public Const gcDateFormat As String = "dd-MMM-yyyy"
    ''' <summary>
    ''' Example: 1234.5 shows as "$1,234.50".
    ''' </summary>
    Public Const gcCurrencyFormat As String = "$#,##0.00"

#End Region

#Region "Global Procedures"

    Sub FinaliseApplication()
    End Sub

    Sub CloseSession()
    End Sub

    Public Function EmailAddressCheck(emailAddress As String) As Boolean

        ' The local part must start with a letter, end with a letter or digit, and be at least two
        ' characters. The domain needs two or more characters before a dot and a final segment of
        ' at least two letters.
        Dim pattern As String = "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        ' A null address makes Regex.Match throw rather than return False.
        Dim emailAddressMatch As Match = Regex.Match(emailAddress, pattern)
        If emailAddressMatch.Success Then
            EmailAddressCheck = True
        Else
            EmailAddressCheck = False
        End If
    End Function

#End Region


End Module
