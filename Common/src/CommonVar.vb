''' <summary>
''' 共通変数クラス (The system settings read from the settings XML)
''' </summary>
Public Class CommonVar

#Region "定数"
    ''' <summary>
    ''' 設定キー名 (Keys of the settings XML that the code names through constants)
    ''' </summary>
    Public Class ConfigValueName
        ''' <summary>組成に登録できる物質の最大件数</summary>
        Public Const SIHN_SSI_MAX As String = "SIHN_SSI_MAX"
        ''' <summary>組成の物質選択画面の検索最大件数</summary>
        Public Const SIHN_SSI_GMN_BST_SERCH_MAX As String = "SIHN_SSI_GMN_BST_SERCH_MAX"
    End Class
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' システム設定データ (set by XmlAccess.GetSystemConfigList)
    ''' </summary>
    Public Shared Property SystemConfigList As List(Of XmlAccess.SystemConfigXmlData)
#End Region

#Region "メソッド"
    ''' <summary>
    ''' システム設定値を取得する
    ''' </summary>
    ''' <param name="name">設定キー名</param>
    ''' <returns>設定値 (キーが無ければ String.Empty)</returns>
    ''' <remarks>
    ''' When no settings list has been read yet (the program's Main did not run), the settings
    ''' files SystemConfig.xml and CoreEnvironmentProduct.xml are read once.
    ''' </remarks>
    Public Shared Function GetSystemConfigValue(ByVal name As String) As String
        If IsNothing(SystemConfigList) Then
            Dim list As New List(Of XmlAccess.SystemConfigXmlData)
            For Each target As XmlAccess.TargetXml In New XmlAccess.TargetXml() {XmlAccess.TargetXml.SystemConfigXml, XmlAccess.TargetXml.CoreEnvironmentProduct}
                Dim xa As New XmlAccess(target)
                list.AddRange(xa.GetSystemConfigList())
                xa.XmlLiberating()
            Next
            SystemConfigList = list
        End If

        Dim found As XmlAccess.SystemConfigXmlData = ListManager.GetFirstListData(From item In SystemConfigList Where item.Name = name)
        If IsNothing(found) Then
            Return String.Empty
        End If
        Return found.Value
    End Function
#End Region

End Class
