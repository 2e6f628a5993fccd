''' <summary>
''' A typed list of Element objects built on CollectionBase. Item casts each entry back to Element
''' and throws for an index out of range.
''' </summary>
Public Class colSQL
    Inherits CollectionBase

    Public Overloads Sub Add(aData As Element)
        List.Add(aData)
    End Sub

    Public Default ReadOnly Property Item(index As Integer) As Element
        Get
            Return CType(List.Item(index), Element)
        End Get
    End Property

End Class
