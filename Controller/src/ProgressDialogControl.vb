Public Class ProgressDialogControl

End Class
