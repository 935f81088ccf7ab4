Public Class Task
    Inherits Form

    Protected Overridable Function IsTrans() As Boolean
    End Function

    Protected Overridable Function IsTrans(ByVal sender As Object, ByVal e As EventArgs) As Boolean
    End Function
End Class
