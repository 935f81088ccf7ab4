Imports System.Xml

''' <summary>
''' 設定XMLアクセスクラス (Reads the settings XMLs in &lt;exe folder&gt;/config/)
''' </summary>
''' <remarks>
''' Form of a settings file:
''' &lt;SystemConfig&gt;&lt;Item Name="KEY" Value="value" /&gt;…&lt;/SystemConfig&gt;
''' The constructor reads the file and throws when it can't.
''' </remarks>
Public Class XmlAccess

#Region "列挙体"
    ''' <summary>
    ''' 対象XML
    ''' </summary>
    Public Enum TargetXml
        ''' <summary>システム設定 (config/SystemConfig.xml)</summary>
        SystemConfigXml
        ''' <summary>製品用環境設定 (config/CoreEnvironmentProduct.xml)</summary>
        CoreEnvironmentProduct
        ''' <summary>ログイン情報 (config/LoginInfo.xml)</summary>
        LoginInfo
    End Enum
#End Region

#Region "内部クラス"
    ''' <summary>
    ''' システム設定データ (one Item of a settings file)
    ''' </summary>
    Public Class SystemConfigXmlData
        ''' <summary>設定キー名</summary>
        Public Property Name As String
        ''' <summary>設定値</summary>
        Public Property Value As String
    End Class
#End Region

#Region "メンバ"
    Private _doc As XmlDocument
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ (reads the file; throws when it is missing or not XML)
    ''' </summary>
    ''' <param name="target">対象XML</param>
    Public Sub New(ByVal target As TargetXml)
        LogOutPut.ProcStartWrtLog()
        _doc = New XmlDocument()
        _doc.Load(GetFilePath(target))
        LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "メソッド"
    ''' <summary>
    ''' XMLファイルのパスを取得する
    ''' </summary>
    ''' <param name="target">対象XML</param>
    Public Shared Function GetFilePath(ByVal target As TargetXml) As String
        Select Case target
            Case TargetXml.CoreEnvironmentProduct
                Return System.IO.Path.Combine(IoPathManager.ConfigPath, "CoreEnvironmentProduct.xml")
            Case TargetXml.LoginInfo
                Return System.IO.Path.Combine(IoPathManager.ConfigPath, "LoginInfo.xml")
            Case Else
                Return System.IO.Path.Combine(IoPathManager.ConfigPath, "SystemConfig.xml")
        End Select
    End Function

    ''' <summary>
    ''' システム設定データを取得する
    ''' </summary>
    ''' <returns>設定データのリスト (also kept in CommonVar.SystemConfigList)</returns>
    Public Function GetSystemConfigList() As List(Of SystemConfigXmlData)
        LogOutPut.ProcStartWrtLog()
        Dim result As New List(Of SystemConfigXmlData)
        For Each node As XmlElement In _doc.DocumentElement.SelectNodes("Item")
            Dim data As New SystemConfigXmlData
            data.Name = node.GetAttribute("Name")
            data.Value = node.GetAttribute("Value")
            result.Add(data)
        Next
        CommonVar.SystemConfigList = result
        LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' XMLを解放する
    ''' </summary>
    Public Sub XmlLiberating()
        _doc = Nothing
    End Sub
#End Region

End Class
