Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BririLio.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function GetBitmap(ByVal Name As String) As System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(Name), System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property ARW07DN() As System.Drawing.Bitmap
            Get
                Return GetBitmap("ARW07DN")
            End Get
        End Property

        Friend ReadOnly Property ARW07UP() As System.Drawing.Bitmap
            Get
                Return GetBitmap("ARW07UP")
            End Get
        End Property

        Friend ReadOnly Property ARW10NE() As System.Drawing.Bitmap
            Get
                Return GetBitmap("ARW10NE")
            End Get
        End Property

        Friend ReadOnly Property ARW10SW() As System.Drawing.Bitmap
            Get
                Return GetBitmap("ARW10SW")
            End Get
        End Property

        Friend ReadOnly Property Be_Bolt() As System.Drawing.Bitmap
            Get
                Return GetBitmap("Be_Bolt")
            End Get
        End Property

        Friend ReadOnly Property Be_Icon_World() As System.Drawing.Bitmap
            Get
                Return GetBitmap("Be_Icon_World")
            End Get
        End Property

        Friend ReadOnly Property Book_openHS() As System.Drawing.Bitmap
            Get
                Return GetBitmap("Book_openHS")
            End Get
        End Property

        Friend ReadOnly Property Clipboard() As System.Drawing.Bitmap
            Get
                Return GetBitmap("Clipboard")
            End Get
        End Property

        Friend ReadOnly Property DeleteHS() As System.Drawing.Bitmap
            Get
                Return GetBitmap("DeleteHS")
            End Get
        End Property

        Friend ReadOnly Property DeleteHS1() As System.Drawing.Bitmap
            Get
                Return GetBitmap("DeleteHS1")
            End Get
        End Property

        Friend ReadOnly Property Information() As System.Drawing.Bitmap
            Get
                Return GetBitmap("Information")
            End Get
        End Property

        Friend ReadOnly Property Logon() As System.Drawing.Bitmap
            Get
                Return GetBitmap("Logon")
            End Get
        End Property

        Friend ReadOnly Property NewCardHS() As System.Drawing.Bitmap
            Get
                Return GetBitmap("NewCardHS")
            End Get
        End Property

        Friend ReadOnly Property TRASH01() As System.Drawing.Bitmap
            Get
                Return GetBitmap("TRASH01")
            End Get
        End Property

        Friend ReadOnly Property Till0b() As System.Drawing.Bitmap
            Get
                Return GetBitmap("Till0b")
            End Get
        End Property

        Friend ReadOnly Property belt_icon_red() As System.Drawing.Bitmap
            Get
                Return GetBitmap("belt_icon_red")
            End Get
        End Property

        Friend ReadOnly Property bookshelf() As System.Drawing.Bitmap
            Get
                Return GetBitmap("bookshelf")
            End Get
        End Property

        Friend ReadOnly Property boxing01() As System.Drawing.Bitmap
            Get
                Return GetBitmap("boxing01")
            End Get
        End Property

        Friend ReadOnly Property bundle() As System.Drawing.Bitmap
            Get
                Return GetBitmap("bundle")
            End Get
        End Property

        Friend ReadOnly Property calendar() As System.Drawing.Bitmap
            Get
                Return GetBitmap("calendar")
            End Get
        End Property

        Friend ReadOnly Property chart_line() As System.Drawing.Bitmap
            Get
                Return GetBitmap("chart_line")
            End Get
        End Property

        Friend ReadOnly Property clock01() As System.Drawing.Bitmap
            Get
                Return GetBitmap("clock01")
            End Get
        End Property

        Friend ReadOnly Property code_green() As System.Drawing.Bitmap
            Get
                Return GetBitmap("code_green")
            End Get
        End Property

        Friend ReadOnly Property devtool() As System.Drawing.Bitmap
            Get
                Return GetBitmap("devtool")
            End Get
        End Property

        Friend ReadOnly Property diagnose() As System.Drawing.Bitmap
            Get
                Return GetBitmap("diagnose")
            End Get
        End Property

        Friend ReadOnly Property full_box() As System.Drawing.Bitmap
            Get
                Return GetBitmap("full_box")
            End Get
        End Property

        Friend ReadOnly Property mail() As System.Drawing.Bitmap
            Get
                Return GetBitmap("mail")
            End Get
        End Property

        Friend ReadOnly Property mynetworkplaces() As System.Drawing.Bitmap
            Get
                Return GetBitmap("mynetworkplaces")
            End Get
        End Property

        Friend ReadOnly Property olympic_karate() As System.Drawing.Bitmap
            Get
                Return GetBitmap("olympic_karate")
            End Get
        End Property

        Friend ReadOnly Property pamphlet() As System.Drawing.Bitmap
            Get
                Return GetBitmap("pamphlet")
            End Get
        End Property

        Friend ReadOnly Property printer() As System.Drawing.Bitmap
            Get
                Return GetBitmap("printer")
            End Get
        End Property

        Friend ReadOnly Property process_file() As System.Drawing.Bitmap
            Get
                Return GetBitmap("process_file")
            End Get
        End Property

        Friend ReadOnly Property red_flag1() As System.Drawing.Bitmap
            Get
                Return GetBitmap("red_flag1")
            End Get
        End Property

        Friend ReadOnly Property saveHS1() As System.Drawing.Bitmap
            Get
                Return GetBitmap("saveHS1")
            End Get
        End Property

        Friend ReadOnly Property search4people() As System.Drawing.Bitmap
            Get
                Return GetBitmap("search4people")
            End Get
        End Property

        Friend ReadOnly Property tape() As System.Drawing.Bitmap
            Get
                Return GetBitmap("tape")
            End Get
        End Property

        Friend ReadOnly Property the_lizard() As System.Drawing.Bitmap
            Get
                Return GetBitmap("the_lizard")
            End Get
        End Property

        Friend ReadOnly Property user() As System.Drawing.Bitmap
            Get
                Return GetBitmap("user")
            End Get
        End Property

        Friend ReadOnly Property users() As System.Drawing.Bitmap
            Get
                Return GetBitmap("users")
            End Get
        End Property
    End Module
End Namespace
