Imports BririLio
Imports BririLio.modElrotra

''' <summary>
''' BririLio's jobs are tested behind frmMain's licence check: a business is registered through
''' frmsw020DefineBusiness, then the globals are set as frmMain sets them after the check.
''' </summary>
Public Class Start
    Public Shared UserName As String = "tester"
    Public Const Password As String = "secret1"

    Public Shared Function Control(ByVal f As Form, ByVal Name As String) As Control
        Return f.Controls.Find(Name, True)(0)
    End Function

    Public Shared Sub Click(ByVal f As Form, ByVal Name As String)
        CType(Control(f, Name), Button).PerformClick()
    End Sub

    ''' <summary>Registers a business and its first user as a first start does; pusrCurrent is set on success.</summary>
    Public Shared Sub Register(ByVal User As String, ByVal Pass As String, ByVal BusinessName As String)
        Dialogs.Start()
        pstrApplicationFolder = AppDomain.CurrentDomain.BaseDirectory
        IO.File.WriteAllText(pstrApplicationFolder & "Elrotra.xml", "<BririLio><config><Registered>0</Registered></config></BririLio>")
        pusrCurrent = Nothing
        Using f As New frmsw020DefineBusiness
            f.Show()
            Control(f, "txtUsername").Text = User
            Control(f, "txtPassword1").Text = Pass
            Control(f, "txtPassword2").Text = Pass
            Control(f, "txtBusinessName").Text = BusinessName
            Click(f, "btnSave")
        End Using
    End Sub

    ''' <summary>Once per run: a registered business, its user logged in and a session, as frmMain leaves them.</summary>
    Private Shared blnBegun As Boolean

    Public Shared Sub Begin()
        Dialogs.Start()
        If blnBegun Then Exit Sub
        blnBegun = True
        Register(UserName, Password, "Test Dojo")
        Dim dt As DataTable = Nothing
        Assert.True(New ElrotraStoredProcedures().UserBusinessGetAccess(dt, pusrCurrent.UserID))
        pintElrotraBusinessID = dt.Rows(0).Item("busID")
        pintCountryID = New ElrotraGeneral().GetDataRow("SELECT * From tblBusinessMaster Where busID = " & pintElrotraBusinessID).Item("busCountryID")
        penmDisplayMode = DisplayMode.Admin
        Assert.True(New SoldadexSession().Login(pusrCurrent.UserID, pintSessionID))
        Assert.True(SetGeckoBusinessID(""))
    End Sub
End Class
