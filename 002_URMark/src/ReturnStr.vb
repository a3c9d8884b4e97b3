''' <summary>
''' Pairs a Boolean result with a message; the empty constructor leaves both unset.
''' </summary>
Public Class ReturnStr
    Friend Result As Boolean
    Friend Msg As String
    Public Sub New(ByVal Re As Boolean, ByVal Ms As String)
        Result = Re
        Msg = Ms
    End Sub
    Public Sub New()

    End Sub
End Class
