''' <summary>
''' Extends Stack with bulk array push and pop that keep element order the same across a round trip.
''' </summary>
Public Class ObjectStack
    Inherits Stack
    Public Sub New()
        MyBase.new()
    End Sub
    Public Sub PushArray(ByRef pobjElements As Object())
        Dim lobjElement As Object
        For Each lobjElement In pobjElements
            Push(lobjElement)
        Next
    End Sub
    Public Function PopArray(ByVal pintSize As Integer) As Object()
        Dim i As Integer
        ' When fewer than pintSize items remain, the array comes back full of Nothing and the
        ' stack is left untouched.
        Dim larrResult(pintSize - 1) As Object
        If Count >= pintSize Then
            ' Filling from the last index puts the most recently pushed item at the end, so after
            ' pushing b1, b2, b3, PopArray(2) returns {b2, b3}.
            For i = pintSize - 1 To 0 Step -1
                larrResult(i) = Pop()
            Next
        End If
        Return larrResult
    End Function
    Public Function IsEmpty() As Boolean
        IsEmpty = (Count = 0)
    End Function

    Public Shared Sub Main()
        Dim larrElement(2) As Object
        Dim objStack As New ObjectStack
        objStack.Push("aaa1")
        objStack.Push("aaa2")
        objStack.Push("aaa3")

        larrElement(0) = "b1"
        larrElement(1) = "b2"
        larrElement(2) = "b3"

        objStack.PushArray(larrElement)

        larrElement = objStack.PopArray(2)
        larrElement = objStack.PopArray(2)

        larrElement = objStack.PopArray(2)
        larrElement = objStack.PopArray(2)
    End Sub
End Class
