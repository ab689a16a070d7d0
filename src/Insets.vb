''' <summary>
''' Holds four integer edge offsets (left, top, right and bottom) that cannot change after
''' construction. The setters are private and are called only from the four-argument constructor,
''' and the parameterless constructor delegates to it with all zeros. Callers read the values
''' through the Get functions. No validation is done, so negative offsets are kept as given.
''' </summary>
Public NotInheritable Class Insets
    Sub New()
        Me.New(0, 0, 0, 0)
    End Sub

    Sub New(ByVal left As Integer,
            ByVal top As Integer,
            ByVal right As Integer,
            ByVal bottom As Integer)
        SetLeft(left)
        SetTop(top)
        SetRight(right)
        SetBottom(bottom)
        Return
    End Sub

    Private leftValue As Integer
    Private topValue As Integer
    Private rightValue As Integer
    Private bottomValue As Integer

    Public Function GetLeft() As Integer
        Return leftValue
    End Function


    Private Sub SetLeft(ByVal value As Integer)
        leftValue = value
    End Sub

    Public Function GetTop() As Integer
        Return topValue
    End Function


    Private Sub SetTop(ByVal value As Integer)
        topValue = value
    End Sub
    Public Function GetRight() As Integer
        Return rightValue
    End Function


    Private Sub SetRight(ByVal value As Integer)
        rightValue = value
    End Sub
    Public Function GetBottom() As Integer
        Return bottomValue
    End Function


    Private Sub SetBottom(ByVal value As Integer)
        bottomValue = value
    End Sub
End Class
