' Pairs a name with a duration through two Overridable properties. The constructor calls an empty
' init, so a new instance holds Nothing and 0.
Option Explicit On

Public Class clsPerformance
    Private vbName As String
    Private vbDuration As Double

    Private Sub init()

    End Sub

    Public Sub New()
        init()
    End Sub

    Public Overridable Property Name() As String
        Get
            Return vbName
        End Get
        Set(ByVal value As String)
            vbName = value
        End Set
    End Property

    Public Overridable Property Duration() As Double
        Get
            Return vbDuration
        End Get
        Set(ByVal value As Double)
            vbDuration = value
        End Set
    End Property
End Class
