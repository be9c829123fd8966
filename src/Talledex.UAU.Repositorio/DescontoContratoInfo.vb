' Holds one contract-discount record as typed properties, each read and written straight through
' its own private backing field. The class is exposed to COM through a generated dual interface.
' An object is filled either property by property after the empty constructor, or all at once by
' the full constructor, which sends every argument through the property setters. Four fields
' (Taxa, Forn, DataCad and NumImp) are stored as Nullable, so their getters need a value to have
' been assigned first. ColumnNames hands out a column-name helper from the DAL, which is created
' once per instance and then reused.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual builds a COM interface from the public members in declaration order, and COM clients
''' can bind to that layout early. Adding, removing or reordering public members therefore changes
''' the interface those clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DescontoContratoInfo
    Inherits Info
#Region " Construtores "
    ''' <summary>
    ''' Leaves Byte, Int32, Double and Boolean fields at 0 or False and strings at Nothing. The four
    ''' Nullable fields stay without a value, so reading Taxa_DescCon, Forn_DescCon, DataCad_DescCon
    ''' or NumImp_DescCon before setting it throws InvalidOperationException.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every argument goes through the Overridable property setter rather than the field, so a
    ''' derived class that overrides a setter already runs its logic here. When this constructor
    ''' returns, all four Nullable fields hold a value, and every getter can be read without an
    ''' exception.
    ''' </summary>
    Public Sub New(ByVal Cod_DescCon As String _
                   , ByVal Descr_DescCon As String _
                   , ByVal AtInat_DescCon As Byte _
                   , ByVal Taxa_DescCon As Double _
                   , ByVal Venc_DescCon As String _
                   , ByVal ItemProc_DescCon As String _
                   , ByVal Forn_DescCon As Int32 _
                   , ByVal Cap_DescCon As String _
                   , ByVal DataCad_DescCon As Date _
                   , ByVal UsrCad_DescCon As String _
                   , ByVal Tipo_DescCon As Byte _
                   , ByVal CodigoCmf_DescCon As String _
                   , ByVal ChqNominal_DescCon As String _
                   , ByVal Valor_DescCon As Double _
                   , ByVal TipoPgto_DescCon As Byte _
                   , ByVal NumImp_DescCon As Int32 _
                   , ByVal FornProcPrincipal_DescCon As Boolean _
                   , ByVal HistLanc_DescCon As String _
                   , ByVal HistLancPago_descCon As String _
                   , ByVal GeraTributoSobreRetencao_DescCon As Boolean _
                  )
        Me.Cod_DescCon = Cod_DescCon
        Me.Descr_DescCon = Descr_DescCon
        Me.AtInat_DescCon = AtInat_DescCon
        Me.Taxa_DescCon = Taxa_DescCon
        Me.Venc_DescCon = Venc_DescCon
        Me.ItemProc_DescCon = ItemProc_DescCon
        Me.Forn_DescCon = Forn_DescCon
        Me.Cap_DescCon = Cap_DescCon
        Me.DataCad_DescCon = DataCad_DescCon
        Me.UsrCad_DescCon = UsrCad_DescCon
        Me.Tipo_DescCon = Tipo_DescCon
        Me.CodigoCmf_DescCon = CodigoCmf_DescCon
        Me.ChqNominal_DescCon = ChqNominal_DescCon
        Me.Valor_DescCon = Valor_DescCon
        Me.TipoPgto_DescCon = TipoPgto_DescCon
        Me.NumImp_DescCon = NumImp_DescCon
        Me.FornProcPrincipal_DescCon = FornProcPrincipal_DescCon
        Me.HistLanc_DescCon = HistLanc_DescCon
        Me.HistLancPago_descCon = HistLancPago_descCon
        Me.GeraTributoSobreRetencao_DescCon = GeraTributoSobreRetencao_DescCon

    End Sub

#End Region

#Region " Propriedades "

    ''' <summary>
    ''' The fields declared As Nullable can tell "never assigned" apart from a real zero or default
    ''' date. The plain value-type fields cannot: for them, an unset field and an explicit 0 or
    ''' False look the same.
    ''' </summary>
    Private _Cod_DescCon As String
    Private _Descr_DescCon As String
    Private _AtInat_DescCon As Byte
    Private _Taxa_DescCon As Nullable(Of Double)
    Private _Venc_DescCon As String
    Private _ItemProc_DescCon As String
    Private _Forn_DescCon As Nullable(Of Int32)
    Private _Cap_DescCon As String
    Private _DataCad_DescCon As Nullable(Of Date)
    Private _UsrCad_DescCon As String
    Private _Tipo_DescCon As Byte
    Private _CodigoCmf_DescCon As String
    Private _ChqNominal_DescCon As String
    Private _Valor_DescCon As Double
    Private _TipoPgto_DescCon As Byte
    Private _NumImp_DescCon As Nullable(Of Int32)
    Private _FornProcPrincipal_DescCon As Boolean
    Private _HistLanc_DescCon As String
    Private _HistLancPago_descCon As String
    Private _GeraTributoSobreRetencao_DescCon As Boolean

#Region " Cod_DescCon "

    Public Overridable Property Cod_DescCon() As String
        Get
            Return _Cod_DescCon
        End Get
        Set(ByVal value As String)
            _Cod_DescCon = value
        End Set
    End Property

#End Region

#Region " Descr_DescCon "

    Public Overridable Property Descr_DescCon() As String
        Get
            Return _Descr_DescCon
        End Get
        Set(ByVal value As String)
            _Descr_DescCon = value
        End Set
    End Property

#End Region

#Region " AtInat_DescCon "

    Public Overridable Property AtInat_DescCon() As Byte
        Get
            Return _AtInat_DescCon
        End Get
        Set(ByVal value As Byte)
            _AtInat_DescCon = value
        End Set
    End Property

#End Region

#Region " Taxa_DescCon "

    ''' <summary>
    ''' The getter unwraps with .Value. For example, after Taxa_DescCon = 1.5 it returns 1.5, but on
    ''' a fresh object it throws instead of returning 0. The setter wraps the Double into the
    ''' Nullable, so once a value is set it cannot be cleared back through this property.
    ''' </summary>
    Public Overridable Property Taxa_DescCon() As Double
        Get
            Return _Taxa_DescCon.Value
        End Get
        Set(ByVal value As Double)
            _Taxa_DescCon = value
        End Set
    End Property

#End Region

#Region " Venc_DescCon "

    Public Overridable Property Venc_DescCon() As String
        Get
            Return _Venc_DescCon
        End Get
        Set(ByVal value As String)
            _Venc_DescCon = value
        End Set
    End Property

#End Region

#Region " ItemProc_DescCon "

    Public Overridable Property ItemProc_DescCon() As String
        Get
            Return _ItemProc_DescCon
        End Get
        Set(ByVal value As String)
            _ItemProc_DescCon = value
        End Set
    End Property

#End Region

#Region " Forn_DescCon "

    ''' <summary>
    ''' Same contract as Taxa_DescCon: an Int32 stored as Nullable, and reading it before any
    ''' assignment throws InvalidOperationException rather than giving 0.
    ''' </summary>
    Public Overridable Property Forn_DescCon() As Int32
        Get
            Return _Forn_DescCon.Value
        End Get
        Set(ByVal value As Int32)
            _Forn_DescCon = value
        End Set
    End Property

#End Region

#Region " Cap_DescCon "

    Public Overridable Property Cap_DescCon() As String
        Get
            Return _Cap_DescCon
        End Get
        Set(ByVal value As String)
            _Cap_DescCon = value
        End Set
    End Property

#End Region

#Region " DataCad_DescCon "

    ''' <summary>
    ''' The date is kept in a Nullable, so an unset DataCad_DescCon throws on read instead of
    ''' yielding Date's default value of 1 January of year 1.
    ''' </summary>
    Public Overridable Property DataCad_DescCon() As Date
        Get
            Return _DataCad_DescCon.Value
        End Get
        Set(ByVal value As Date)
            _DataCad_DescCon = value
        End Set
    End Property

#End Region

#Region " UsrCad_DescCon "

    Public Overridable Property UsrCad_DescCon() As String
        Get
            Return _UsrCad_DescCon
        End Get
        Set(ByVal value As String)
            _UsrCad_DescCon = value
        End Set
    End Property

#End Region

#Region " Tipo_DescCon "

    Public Overridable Property Tipo_DescCon() As Byte
        Get
            Return _Tipo_DescCon
        End Get
        Set(ByVal value As Byte)
            _Tipo_DescCon = value
        End Set
    End Property

#End Region

#Region " CodigoCmf_DescCon "

    Public Overridable Property CodigoCmf_DescCon() As String
        Get
            Return _CodigoCmf_DescCon
        End Get
        Set(ByVal value As String)
            _CodigoCmf_DescCon = value
        End Set
    End Property

#End Region

#Region " ChqNominal_DescCon "

    Public Overridable Property ChqNominal_DescCon() As String
        Get
            Return _ChqNominal_DescCon
        End Get
        Set(ByVal value As String)
            _ChqNominal_DescCon = value
        End Set
    End Property

#End Region

#Region " Valor_DescCon "

    ''' <summary>
    ''' Unlike Taxa_DescCon, this Double is not Nullable, so a fresh object reads 0 here without
    ''' error.
    ''' </summary>
    Public Overridable Property Valor_DescCon() As Double
        Get
            Return _Valor_DescCon
        End Get
        Set(ByVal value As Double)
            _Valor_DescCon = value
        End Set
    End Property

#End Region

#Region " TipoPgto_DescCon "

    Public Overridable Property TipoPgto_DescCon() As Byte
        Get
            Return _TipoPgto_DescCon
        End Get
        Set(ByVal value As Byte)
            _TipoPgto_DescCon = value
        End Set
    End Property

#End Region

#Region " NumImp_DescCon "

    ''' <summary>
    ''' Stored as Nullable(Of Int32), so it must be assigned before it is read, for example by the
    ''' full constructor.
    ''' </summary>
    Public Overridable Property NumImp_DescCon() As Int32
        Get
            Return _NumImp_DescCon.Value
        End Get
        Set(ByVal value As Int32)
            _NumImp_DescCon = value
        End Set
    End Property

#End Region

#Region " FornProcPrincipal_DescCon "

    Public Overridable Property FornProcPrincipal_DescCon() As Boolean
        Get
            Return _FornProcPrincipal_DescCon
        End Get
        Set(ByVal value As Boolean)
            _FornProcPrincipal_DescCon = value
        End Set
    End Property

#End Region

#Region " HistLanc_DescCon "

    Public Overridable Property HistLanc_DescCon() As String
        Get
            Return _HistLanc_DescCon
        End Get
        Set(ByVal value As String)
            _HistLanc_DescCon = value
        End Set
    End Property

#End Region

#Region " HistLancPago_descCon "

    Public Overridable Property HistLancPago_descCon() As String
        Get
            Return _HistLancPago_descCon
        End Get
        Set(ByVal value As String)
            _HistLancPago_descCon = value
        End Set
    End Property

#End Region

#Region " GeraTributoSobreRetencao_DescCon "

    Public Overridable Property GeraTributoSobreRetencao_DescCon() As Boolean
        Get
            Return _GeraTributoSobreRetencao_DescCon
        End Get
        Set(ByVal value As Boolean)
            _GeraTributoSobreRetencao_DescCon = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called, so an object that never asks for column
    ''' names never creates the helper.
    ''' </summary>
    Private _columnNames As _DescontoContrato.DescontoContratoColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas dessa classe.
    ''' Utilizado para facilitar futuras manutenções e não
    ''' obrigar alterações nas chamadas existentes a essa classe,
    ''' caso algum nome de coluna seja alterado.
    ''' </summary>
    Public Function ColumnNames() As _DescontoContrato.DescontoContratoColumnNames
        ' The helper is created only on the first call. Every later call on the same object
        ' returns that same helper instead of building a new one.
        If _columnNames Is Nothing Then _columnNames = New _DescontoContrato.DescontoContratoColumnNames()
        Return _columnNames
    End Function
#End Region
End Class
