''' <summary>
''' Holds the data for one tree node: depth, row range, length, character range, duration, SQL text,
''' node number, display text, icon path and bold flag. Every member is a plain stored value with no
''' checks. Keeping pairs such as firstRow and lastRow consistent is left to the code that fills
''' them.
''' </summary>
Public Class TraceNodeDefn
    Private mvarLevel As Integer
    Private mvarFirstRow As Long
    Private mvarLastRow As Long
    Private mvarLength As Long
    Private mvarFirstCharPos As Long
    Private mvarLastCharPos As Long
    Private mvarDuration As Double
    Private mvarSQLStatement As String
    Private mvarNodeNumber As Long
    Private mvarNodetext As String
    Private mvarIcon As String
    Private mvarBold As Boolean

    Private Sub init()
        ' Repeats the Boolean default, so a new node reads treebold as False either way.
        mvarBold = False
    End Sub

    Public Sub New()
        init()
    End Sub

    Public Overridable Property nodeNumber() As Long
        Get
            Return mvarNodeNumber
        End Get
        Set(ByVal value As Long)
            mvarNodeNumber = value
        End Set
    End Property

    ''' <summary>
    ''' level is an Integer while the row and position fields are Long, so values beyond the Integer
    ''' range fit only the Long fields.
    ''' </summary>
    Public Overridable Property level() As Integer
        Get
            Return mvarLevel
        End Get
        Set(ByVal value As Integer)
            mvarLevel = value
        End Set
    End Property

    Public Overridable Property firstRow() As Long
        Get
            Return mvarFirstRow
        End Get
        Set(ByVal value As Long)
            mvarFirstRow = value
        End Set
    End Property

    Public Overridable Property lastRow() As Long
        Get
            Return mvarLastRow
        End Get
        Set(ByVal value As Long)
            mvarLastRow = value
        End Set
    End Property
    ''' <summary>
    ''' length is stored on its own and is not derived from firstCharPos and lastCharPos, so
    ''' changing one leaves the others as they were.
    ''' </summary>
    Public Overridable Property length() As Long
        Get
            Return mvarLength
        End Get
        Set(ByVal value As Long)
            mvarLength = value
        End Set
    End Property

    Public Overridable Property firstCharPos() As Long
        Get
            Return mvarFirstCharPos
        End Get
        Set(ByVal value As Long)
            mvarFirstCharPos = value
        End Set
    End Property

    Public Overridable Property lastCharPos() As Long
        Get
            Return mvarLastCharPos
        End Get
        Set(ByVal value As Long)
            mvarLastCharPos = value
        End Set
    End Property
    Public Overridable Property duration() As Double
        Get
            Return mvarDuration
        End Get
        Set(ByVal value As Double)
            mvarDuration = value
        End Set
    End Property


    ''' <summary>
    ''' Returns the same field the sQLStatement getter reads. Because it is separately Overridable,
    ''' a subclass could make the two disagree.
    ''' </summary>
    Public Overridable Function GetSQLStatement() As String
        Return mvarSQLStatement
    End Function
    Public Overridable Property sQLStatement() As String
        Get
            Return mvarSQLStatement
        End Get
        Set(ByVal value As String)
            mvarSQLStatement = value
        End Set
    End Property

    Public Overridable Property nodetext() As String
        Get
            Return mvarNodetext
        End Get
        Set(ByVal value As String)
            mvarNodetext = value
        End Set
    End Property

    ''' <summary>
    ''' Only the path string is held; nothing here loads or checks the icon.
    ''' </summary>
    Public Overridable Property iconPath() As String
        Get
            Return mvarIcon
        End Get
        Set(ByVal value As String)
            mvarIcon = value
        End Set
    End Property

    Public Overridable Property treebold() As Boolean
        Get
            Return mvarBold
        End Get
        Set(ByVal value As Boolean)
            mvarBold = value
        End Set
    End Property

End Class
