Public Class XmlAccess
    Public Class SystemConfigXmlData
    End Class
End Class
