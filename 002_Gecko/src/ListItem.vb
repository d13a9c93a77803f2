''' <summary>
''' Pairs shown text with a hidden data value for list controls: the constructor's first argument
''' becomes the display text, the second becomes the data, and ToString returns the display text
''' that controls render.
''' </summary>
Public Class ListItem

    Private m_ItemData As String
    Private m_ItemDisplay As String

    Sub New(ByVal Value As String, ByVal Data As String)
        m_ItemData = Data
        m_ItemDisplay = Value
    End Sub

    Public Overrides Function ToString() As String
        Return Me.ItemDisplay
    End Function

    Public Property ItemData()
        Get
            Return m_ItemData
        End Get
        Set(ByVal value)
            m_ItemData = value
        End Set
    End Property
    Public Property ItemDisplay()
        Get
            Return m_ItemDisplay
        End Get
        Set(ByVal value)
            m_ItemDisplay = value
        End Set
    End Property

End Class
