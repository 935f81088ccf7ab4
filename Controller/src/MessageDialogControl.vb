Public Class MessageDialogControl

End Class
