' Wraps one SsiInfo record and exposes its fields as read/write string properties that go straight
' to that record. Of these, GANYU_RITU and kANZAN_RITU pass the stored value through a shared
' DataCheck on read.
Imports Common
Imports InfoInterface

Public Class SihnSsiBindData
    Private _ssiInfo As GmnSihnSsiInfo.SsiInfo

    ''' <summary>
    ''' One DataCheck shared by every instance and used only by the two rate getters.
    ''' </summary>
    Private Shared [check] As New DataCheck
    Public Sub New(ByVal value As GmnSihnSsiInfo.SsiInfo)
        Me._ssiInfo = value
    End Sub

    ''' <summary>
    ''' Replacing the record through this setter points every other property at the new record.
    ''' </summary>
    Public Property Instance() As GmnSihnSsiInfo.SsiInfo
        Get
            Return Me._ssiInfo
        End Get
        Set(ByVal value As GmnSihnSsiInfo.SsiInfo)
            Me._ssiInfo = value
        End Set
    End Property

    Public Property BST_NO() As String
        Get
            Return _ssiInfo.BstNo
        End Get
        Set(ByVal value As String)
            _ssiInfo.BstNo = value
        End Set
    End Property

    Public Property CAS_NO() As String
        Get
            Return _ssiInfo.CasNo
        End Get
        Set(ByVal value As String)
            _ssiInfo.CasNo = value
        End Set
    End Property

    Public Property GANYU_RITU() As String
        Get
            ' The getter returns the value after TrimSmallNumberZero, but the setter stores text
            ' as given, so a read after a write may differ.
            Return [check].TrimSmallNumberZero(_ssiInfo.GanyuRitu)
        End Get
        Set(ByVal value As String)
            _ssiInfo.GanyuRitu = value
        End Set
    End Property

    Public Property kANZAN_RITU() As String
        Get
            ' Same asymmetry as GANYU_RITU; the property name is kept as written.
            Return [check].TrimSmallNumberZero(_ssiInfo.KanzanRitu)
        End Get
        Set(ByVal value As String)
            _ssiInfo.KanzanRitu = value
        End Set
    End Property

    Public Property BST_NAME() As String
        Get
            Return _ssiInfo.BstName
        End Get
        Set(ByVal value As String)
            _ssiInfo.BstName = value
        End Set
    End Property

    Public Property SYUTEN_CD() As String
        Get
            Return _ssiInfo.Syuten
        End Get
        Set(ByVal value As String)
            _ssiInfo.Syuten = value
        End Set
    End Property

    Public Property SYUTEN_NAME() As String
        Get
            Return _ssiInfo.SyutenName
        End Get
        Set(ByVal value As String)
            _ssiInfo.SyutenName = value
        End Set
    End Property
End Class
