''' <summary>
''' Gathers figures about one function: two names, an external flag, a call count, a total duration,
''' and a Hashtable of line references keyed by Long. The counters have plain setters, so callers
''' read a value, add to it and write it back. The constructor creates the table before any other
''' member can be used.
''' </summary>
Public Class FunctionDefn
    Private mvarFunctionName As String
    Private mvarPeoplecodeName As String
    Private mvarExternalCall As Boolean
    Private mvarNbrOfCalls As Long
    Private mvarTotalDuration As Double
    Private mvararrLineRef As Hashtable

    Private Sub init()
        mvararrLineRef = New Hashtable
    End Sub

    Public Sub New()
        init()
    End Sub

    ''' <summary>
    ''' Hashtable.Add throws ArgumentException for a key that is already present, so each key can be
    ''' stored only once. The Long key is boxed, so lookups must also pass a Long, because a boxed
    ''' Integer never equals it.
    ''' </summary>
    Public Overridable Sub setarrLineRef(h1 As Object, lKey As Long)
        mvararrLineRef.Add(lKey, h1)
    End Sub

    ''' <summary>
    ''' Returns the live table itself, so entries the caller adds or removes change this instance.
    ''' </summary>
    Public Overridable Function getarrLineRef() As Hashtable
        Return mvararrLineRef
    End Function
    Public Overridable Property functionName() As String
        Get
            Return mvarFunctionName
        End Get
        Set(ByVal value As String)
            mvarFunctionName = value
        End Set
    End Property

    Public Overridable Property peoplecodeName() As String
        Get
            Return mvarPeoplecodeName
        End Get
        Set(ByVal value As String)
            mvarPeoplecodeName = value
        End Set
    End Property

    Public Overridable Property externalCall() As Boolean
        Get
            Return mvarExternalCall
        End Get
        Set(ByVal value As Boolean)
            mvarExternalCall = value
        End Set
    End Property
    Public Overridable Property nbrOfCalls() As Long
        Get
            Return mvarNbrOfCalls
        End Get
        Set(ByVal value As Long)
            mvarNbrOfCalls = value
        End Set
    End Property
    Public Overridable Property totalDuration() As Double
        Get
            Return mvarTotalDuration
        End Get
        Set(ByVal value As Double)
            mvarTotalDuration = value
        End Set
    End Property

End Class
