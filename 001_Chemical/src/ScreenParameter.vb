''' <summary>
''' Holds screen state as Module properties, so every form that reads DbAcc, GmnInfo or GmnMode sees
''' the values last assigned by any other form.
''' </summary>
Module ScreenParameter

    Public Enum GMN_MODE
        insertMode
        updateMode
        previewMode
        addSyutenMode
        multiplePreviewMode
        multipleInsertMode
    End Enum

#Region "入力した物質のデータ"

    Public Property DbAcc As Common.DbAccess

    Public Property LangCode As String

    Public Property gmnSyutenCd As String

    Public Property GmnInfo As InfoInterface.ChemicalGmnInfo

    ''' <summary>
    ''' Until a caller assigns a mode, this is insertMode, the enum's zero value.
    ''' </summary>
    Public Property GmnMode As GMN_MODE

#End Region

    ''' <summary>
    ''' GHS区分チェックボックスをチェックした時の、クラスコード
    ''' </summary>
    ''' <remarks></remarks>
    Public Property GhsClassCd As String = ""

    Public Property SystemConfigList As List(Of Common.XmlAccess.SystemConfigXmlData)

    Public Property SystemFlag As Boolean = False

    Public Property SyutenGhsExistsFlag As Boolean = False

End Module
