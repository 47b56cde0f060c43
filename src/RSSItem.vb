''' <summary>
''' Holds one RSS item's title, link and description as string properties that read and write their
''' backing fields directly.
''' </summary>
Public Class RSSItem
    Private m_Title, m_Link, m_Description As String

    Public Property Title() As String
        Get
            Return m_Title
        End Get
        Set(ByVal Value As String)
            m_Title = Value
        End Set
    End Property

    Public Property Link() As String
        Get
            Return m_Link
        End Get
        Set(ByVal Value As String)
            m_Link = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal Value As String)
            m_Description = Value
        End Set
    End Property

    ''' <summary>
    ''' Starting each value as an empty string means a fresh item returns "" rather than Nothing
    ''' until a caller assigns one.
    ''' </summary>
    Public Sub New()
        Me.Title = ""
        Me.Link = ""
        Me.Description = ""
    End Sub

End Class
