''' <summary>
''' Holds one parsed record as plain auto-implemented properties, with no logic or validation.
''' colSQL stores instances of it, and MyNode can tie a record to a WinForms TreeNode.
''' </summary>
Public Class Element
    Public Property ElementID As Long

    Public Property Type As String

    Public Property SubType As String

    Public Property SQLID As String

    Public Property SQL_From As String

    Public Property SQL_WHERE As String

    Public Property FunctionName As String

    Public Property PeopleCode As String

    Public Property External As Boolean

    Public Property Other As Boolean

    Public Property LineNumber As Long

    Public Property Duration As Double

    Public Property Fetches As Long

    Public Property ParentEventID As Long

    Public Property PID As Long

    Public Property PID_Counter As Long

    Public Property Time As DateTime

    Public Property CUR As Integer

    Public Property MyNode As TreeNode

End Class
