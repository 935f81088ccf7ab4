''' <summary>
''' 言語選択メニュー項目
''' A menu item of the language menu that carries its language code row.
''' </summary>
Public Class LanguageMenuItem
    Inherits ToolStripMenuItem

#Region "メンバ"
    ''' <summary>言語コード情報</summary>
    Private _codeData As InfoInterface.CodeMst = Nothing
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' 言語コード情報（CodeData.Code が言語コード）
    ''' </summary>
    Public Property CodeData() As InfoInterface.CodeMst
        Get
            Return _codeData
        End Get
        Set(ByVal value As InfoInterface.CodeMst)
            _codeData = value
        End Set
    End Property
#End Region

End Class
