''' <summary>
''' 画面間で共有する情報を定義するクラス
''' </summary>
''' <remarks></remarks>
Module ScreenParameter
    'DB出力用にコンストラクターに渡す必要がある
    Private _dbAcc As Common.DbAccess

    '画面表示用の値
    Private _langCode As String = String.Empty                          '言語コード
    ''' <summary>
    ''' This holds the whole product being displayed. In TestAPIGHS it is loaded by the first step
    ''' and then changed and saved by the later steps.
    ''' </summary>
    Private _gmnInfo As InfoInterface.ProductGmnInfo                    '表示用の製品情報
    ''' <summary>
    ''' This holds the screen mode. updateMode makes the save step delete the product before
    ''' inserting it again.
    ''' </summary>
    Private _gmnMode As ScreenParameter.GMN_MODE              '送られてきたモード

    ''' <summary>
    ''' This list stays Nothing until a caller assigns it, because nothing in this module creates
    ''' it.
    ''' </summary>
    Private _systemConfigList As List(Of Common.XmlAccess.SystemConfigXmlData) '初期設定ファイルのデータリスト


#Region "共有するプロパティ"

    ''' <summary>
    ''' This is shared by every caller, since module members are shared. Callers create a DbAccess,
    ''' store it here, and set it back to Nothing once the connection is closed.
    ''' </summary>
    Public Property DbAcc() As Common.DbAccess
        Get
            Return _dbAcc
        End Get
        Set(ByVal value As Common.DbAccess)
            _dbAcc = value
        End Set
    End Property

    ''' <summary>
    ''' This is shared across screens and passed to most ProductModule lookups and writes.
    ''' </summary>
    Public Property LangCode() As String
        Get
            Return _langCode
        End Get
        Set(ByVal value As String)
            _langCode = value
        End Set
    End Property

    Public Property GmnInfo() As InfoInterface.ProductGmnInfo
        Get
            Return _gmnInfo
        End Get
        Set(ByVal value As InfoInterface.ProductGmnInfo)
            _gmnInfo = value
        End Set
    End Property

    Public Property GmnMode() As GMN_MODE
        Get
            Return _gmnMode
        End Get
        Set(ByVal value As GMN_MODE)
            _gmnMode = value
        End Set
    End Property

    Public Property SystemConfigList() As List(Of Common.XmlAccess.SystemConfigXmlData)
        Get
            Return _systemConfigList
        End Get
        Set(ByVal value As List(Of Common.XmlAccess.SystemConfigXmlData))
            _systemConfigList = value
        End Set
    End Property

#End Region

    '画面モード
    Public Enum GMN_MODE As Integer
        ''' <summary>
        ''' The values are fixed integers, so any code that stores or compares a mode as a number
        ''' must keep these numbers.
        ''' </summary>
        insertMode = 0
        updateMode = 1
        copyMode = 2
        previewMode = 3
        multiplePreviewMode = 4
    End Enum

End Module
