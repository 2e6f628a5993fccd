''' <summary>
''' Gathers figures for one SQL statement: FROM and WHERE text, the full statement, execution and
''' fetch durations, call and fetch counts, and a Long position value. The fields are Public as well
''' as wrapped by Overridable properties, so code that writes a field directly bypasses any override
''' of its property.
''' </summary>
Public Class SQLDefn
    Public mvarFromClause As String
    Public mvarWhereClause As String
    Public mvarDurationExec As Double
    Public mvarDurationFetch As Double
    Public mvarNbrOfCalls As Long
    Public mvarNbrOfFetch As Long
    Public mvarSelectStatement As String
    Public mvarFirstCharPos As Long
    Public Overridable Property fromClause() As String
        Get
            Return mvarFromClause
        End Get
        Set(ByVal value As String)
            mvarFromClause = value
        End Set
    End Property

    Public Overridable Property whereClause() As String
        Get
            Return mvarWhereClause
        End Get
        Set(ByVal value As String)
            mvarWhereClause = value
        End Set
    End Property

    ''' <summary>
    ''' Counters start at zero and change only through the setter or the public field, so callers
    ''' add to them by reading and writing back.
    ''' </summary>
    Public Overridable Property nbrOfCalls() As Long
        Get
            Return mvarNbrOfCalls
        End Get
        Set(ByVal value As Long)
            mvarNbrOfCalls = value
        End Set
    End Property

    ''' <summary>
    ''' Execution and fetch times are stored separately, so a caller who needs the total adds
    ''' durationExec and durationFetch.
    ''' </summary>
    Public Overridable Property durationExec() As Double
        Get
            Return mvarDurationExec
        End Get
        Set(ByVal value As Double)
            mvarDurationExec = value
        End Set
    End Property

    Public Overridable Property durationFetch() As Double
        Get
            Return mvarDurationFetch
        End Get
        Set(ByVal value As Double)
            mvarDurationFetch = value
        End Set
    End Property

    Public Overridable Property nbrOfFetch() As Long
        Get
            Return mvarNbrOfFetch
        End Get
        Set(ByVal value As Long)
            mvarNbrOfFetch = value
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
    Public Overridable Property SelectStatement() As String
        Get
            Return mvarSelectStatement
        End Get
        Set(ByVal value As String)
            mvarSelectStatement = value
        End Set
    End Property
End Class
