Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CampanhaDescontoParcelasInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Num_cdp As Int32
    Private _NumCd_cdp As Int32
    Private _TipoPar_cdp As String
    ''' <summary>
    ''' Plain DateTime, so it reads DateTime.MinValue when never set, unlike the Nullable creation
    ''' date in CampanhaDescontoObraInfo.
    ''' </summary>
    Private _DataCad_cdp As DateTime
    Private _UsrCad_cdp As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Setter overrides in a derived class run during this call, before the derived constructor
    ''' body.
    ''' </summary>
    Public Sub New(ByVal Num_cdp As Int32, ByVal NumCd_cdp As Int32, ByVal TipoPar_cdp As String, ByVal DataCad_cdp As DateTime, ByVal UsrCad_cdp As String)
        MyBase.New()
        Me.Num_cdp = Num_cdp
        Me.NumCd_cdp = NumCd_cdp
        Me.TipoPar_cdp = TipoPar_cdp
        Me.DataCad_cdp = DataCad_cdp
        Me.UsrCad_cdp = UsrCad_cdp
    End Sub

    Public Overridable Property Num_cdp() As Int32
        Get
            Return _Num_cdp
        End Get
        Set(ByVal Value As Int32)
            _Num_cdp = Value
        End Set
    End Property

    Public Overridable Property NumCd_cdp() As Int32
        Get
            Return _NumCd_cdp
        End Get
        Set(ByVal Value As Int32)
            _NumCd_cdp = Value
        End Set
    End Property

    Public Overridable Property TipoPar_cdp() As String
        Get
            Return _TipoPar_cdp
        End Get
        Set(ByVal Value As String)
            _TipoPar_cdp = Value
        End Set
    End Property

    Public Overridable Property DataCad_cdp() As DateTime
        Get
            Return _DataCad_cdp
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_cdp = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cdp() As String
        Get
            Return _UsrCad_cdp
        End Get
        Set(ByVal Value As String)
            _UsrCad_cdp = Value
        End Set
    End Property

    Private _columnNames As _CampanhaDescontoParcelas.CampanhaDescontoParcelasColumnNames
    Public Function ColumnNames() As _CampanhaDescontoParcelas.CampanhaDescontoParcelasColumnNames
        ' Lazy: the first call creates the object and later calls return the cached one.
        If _columnNames Is Nothing Then _columnNames = New _CampanhaDescontoParcelas.CampanhaDescontoParcelasColumnNames
        Return _columnNames
    End Function

End Class
