''' <summary>
''' Holds one link's ID, date, text, link colour and button colour as read-write properties, each a
''' direct pass-through to a private field with no checks.
''' </summary>
Public Class clsMonthLinkData
    'properties for a link-drawing structure
    Private iLinkID As Integer
    ''' <summary>
    ''' Stays at Date.MinValue until LinkDate is set.
    ''' </summary>
    Private dtLinkDate As Date
    ''' <summary>
    ''' Nothing until LinkText is set, so readers must allow for a null string.
    ''' </summary>
    Private sLinkText As String
    Private colLinkColor As Drawing.Color
    ''' <summary>
    ''' Color is a structure, so New gives Color.Empty, the same starting value as colLinkColor.
    ''' </summary>
    Private colButtonColor As New Drawing.Color
    Property LinkID() As Integer
        Get
            ' Assigning to the property name sets the value Get returns; every getter here works
            ' this way.
            LinkID = iLinkID
        End Get
        Set(ByVal value As Integer)
            iLinkID = value
        End Set
    End Property
    Property LinkDate() As Date
        Get
            LinkDate = dtLinkDate
        End Get
        Set(ByVal value As Date)
            dtLinkDate = value
        End Set
    End Property
    Property LinkText() As String
        Get
            LinkText = sLinkText
        End Get
        Set(ByVal value As String)
            sLinkText = value
        End Set
    End Property
    Property LinkColor() As Drawing.Color
        Get
            LinkColor = colLinkColor
        End Get
        Set(ByVal value As Drawing.Color)
            colLinkColor = value
        End Set
    End Property
    Property ButtonColor() As Drawing.Color
        Get
            ButtonColor = colButtonColor
        End Get
        Set(ByVal value As Drawing.Color)
            colButtonColor = value
        End Set
    End Property
End Class
