''' <summary>
''' Declares no members, so an instance carries no substance data.
''' </summary>
Public Class BstKhnInfo

End Class
