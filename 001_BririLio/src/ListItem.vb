' Pairs a display string with a separate data value for list controls, which show each item by its
' ToString text.
Imports System.Windows.Forms.ComboBox
Public Class ListItem

    Private m_ItemData As String
    Private m_ItemDisplay As String

    ''' <summary>
    ''' The first argument is the displayed text and the second is the data, the reverse of the
    ''' field order.
    ''' </summary>
    Public Sub New(ByVal Value As String, ByVal Data As String)
        m_ItemData = Data
        m_ItemDisplay = Value
    End Sub

    Public Overrides Function ToString() As String
        ToString = ItemDisplay
    End Function

    Public Property ItemData() As Object
        Get
            Return (m_ItemData)
        End Get
        Set(ByVal Value As Object)
            m_ItemData = Value
        End Set
    End Property

    Public Property ItemDisplay() As Object
        Get
            Return (m_ItemDisplay)
        End Get

        Set(ByVal Value As Object)
            m_ItemDisplay = Value
        End Set

    End Property

End Class
