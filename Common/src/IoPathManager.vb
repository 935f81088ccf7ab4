''' <summary>
''' ファイルパス管理クラス (Paths of the run-time files, relative to the program's folder)
''' </summary>
''' <remarks>
''' Settings and GHS XMLs: &lt;exe folder&gt;/config/, user guides: &lt;exe folder&gt;/guide/.
''' </remarks>
Public Class IoPathManager

#Region "定数"
    ''' <summary>設定ファイルのフォルダ</summary>
    Private Const CONFIG_FOLDER As String = "config"
    ''' <summary>利用者ガイドのフォルダ</summary>
    Private Const GUIDE_FOLDER As String = "guide"
    ''' <summary>Chemical.exe の場所の設定キー (CoreEnvironmentProduct.xml)</summary>
    Private Const CHEMICAL_EXE_PATH_KEY As String = "CHEMICAL_EXE_PATH"
    ''' <summary>Chemical.exe の既定の場所 (from Product's output folder)</summary>
    Private Const CHEMICAL_EXE_DEFAULT As String = "../../../../../001_Chemical/src/bin/Debug/net48/Chemical.exe"
#End Region

#Region "プロパティ"
    ''' <summary>プログラムのフォルダ</summary>
    Public Shared ReadOnly Property BasePath As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory
        End Get
    End Property

    ''' <summary>プログラム名 (e.g. "Chemical", "Product")</summary>
    Public Shared ReadOnly Property ExeName As String
        Get
            Dim entry As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly()
            If IsNothing(entry) Then
                Return System.IO.Path.GetFileNameWithoutExtension(AppDomain.CurrentDomain.FriendlyName)
            End If
            Return entry.GetName().Name
        End Get
    End Property

    ''' <summary>設定ファイルのフォルダ</summary>
    Public Shared ReadOnly Property ConfigPath As String
        Get
            Return System.IO.Path.Combine(BasePath, CONFIG_FOLDER)
        End Get
    End Property

    ''' <summary>GHS分類のブロック設定XML</summary>
    Public Shared ReadOnly Property BlockConfigXmlPath As String
        Get
            Return System.IO.Path.Combine(ConfigPath, "BlockConfig.xml")
        End Get
    End Property

    ''' <summary>GHS分類の臓器集計XML</summary>
    Public Shared ReadOnly Property ZoukiSummaryXmlPath As String
        Get
            Return System.IO.Path.Combine(ConfigPath, "ZoukiSummary.xml")
        End Get
    End Property

    ''' <summary>利用者ガイド (日本語): guide/&lt;exe name&gt;_ja.html</summary>
    Public Shared ReadOnly Property GidPathJp As String
        Get
            Return System.IO.Path.Combine(BasePath, GUIDE_FOLDER, ExeName & "_ja.html")
        End Get
    End Property

    ''' <summary>利用者ガイド (英語): guide/&lt;exe name&gt;_en.html</summary>
    Public Shared ReadOnly Property GidPathEng As String
        Get
            Return System.IO.Path.Combine(BasePath, GUIDE_FOLDER, ExeName & "_en.html")
        End Get
    End Property

    ''' <summary>
    ''' Productが起動する Chemical.exe
    ''' </summary>
    ''' <remarks>
    ''' The setting CHEMICAL_EXE_PATH when present, else the default; a relative path is taken
    ''' from the program's folder.
    ''' </remarks>
    Public Shared ReadOnly Property ChemicalExePath As String
        Get
            Dim path As String = CommonVar.GetSystemConfigValue(CHEMICAL_EXE_PATH_KEY)
            If String.IsNullOrEmpty(path) Then
                path = CHEMICAL_EXE_DEFAULT
            End If
            Return System.IO.Path.GetFullPath(System.IO.Path.Combine(BasePath, path))
        End Get
    End Property
#End Region

End Class
