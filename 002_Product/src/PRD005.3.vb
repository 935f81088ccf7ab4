Partial Public Class PRD005
    Inherits Controller.Task

End Class
