' Holds one record of the VendaCarteira column set as plain in-memory state, built on the shared
' Info base class. Values come in one at a time through the Overridable properties, or all at once
' through the full constructor, which routes every argument through those same property setters.
' Several backing fields are Nullable while their properties expose the plain type, so an unset
' value cannot be seen from outside the class, and reading it fails until something assigns it.
' ColumnNames hands out one column-names object per instance, created on first use.
Option Strict On
Option Explicit On 

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes every public member to COM clients through a generated dual interface, so
''' adding, removing or reordering public members changes the interface that early-bound COM callers
''' were built against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaCarteiraInfo
    Inherits Info

#Region "Atributos Internos"
    ''' <summary>
    ''' Fields are Protected so subclasses that override the properties can use the state directly.
    ''' With the parameterless constructor the non-nullable ones start at their type defaults: 0,
    ''' False, Date.MinValue, and Nothing for strings.
    ''' </summary>
    Protected _Id_vc As Int32
    ''' <summary>
    ''' Nullable fields start without a value, and their getters read .Value. Reading Anexos_vc,
    ''' DataAprov_vc, DataDesaprov_vc, IdHistorico_vc, Produto_vc or IdCrgc_vc before it has been
    ''' assigned therefore throws InvalidOperationException.
    ''' </summary>
    Protected _Anexos_vc As Nullable(Of Byte)
    Protected _StatusContrato_vc As Byte
    Protected _NumeroContrato_vc As String
    Protected _Descricao_vc As String
    Protected _Empresa_vc As Int16
    Protected _DataContrato_vc As Date
    Protected _CompradorCarteira_vc As Int32
    Protected _RiscoContrato_vc As Boolean
    Protected _NumMven_vc As Int32
    Protected _DataVenda_vc As Date
    Protected _ObraVenda_vc As String
    Protected _UsrCad_vc As String
    Protected _DataCad_vc As Date
    Protected _UsrAprov_vc As String
    Protected _DataAprov_vc As Nullable(Of Date)
    Protected _UsrDesaprov_vc As String
    Protected _DataDesaprov_vc As Nullable(Of Date)
    Protected _IdHistorico_vc As Nullable(Of Int32)
    Protected _DtInicioVencimento_vc As Date
    Protected _DtFinalVencimento_vc As Date
    Protected _SomarDespesaVenda_vc As Boolean
    Protected _ConsiderarReceitaFinanceira_vc As Boolean
    Protected _GerarVendaAntecipacao_vc As Boolean
    Protected _Valor_vc As Double
    Protected _Produto_vc As Nullable(Of Int32)
    Protected _PermitirReneg_vc As Boolean
    Protected _IdCrgc_vc As Nullable(Of Int32)
#End Region

#Region "Construtores"
    ''' <summary>
    ''' Leaves every field at its default and every Nullable field without a value, so each
    ''' nullable-backed property must be assigned before any code reads it.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes plain, non-nullable arguments for all 28 fields, so after this constructor every
    ''' Nullable field holds a value and none of the getters can throw. A caller with no value for
    ''' one of them must still pass something.
    ''' </summary>
    Public Sub New(ByVal Id_vc As Int32, _
                   ByVal Anexos_vc As Byte, _
                   ByVal StatusContrato_vc As Byte, _
                   ByVal NumeroContrato_vc As String, _
                   ByVal Descricao_vc As String, _
                   ByVal Empresa_vc As Int16, _
                   ByVal DataContrato_vc As Date, _
                   ByVal CompradorCarteira_vc As Int32, _
                   ByVal RiscoContrato_vc As Boolean, _
                   ByVal NumMven_vc As Int32, _
                   ByVal DataVenda_vc As Date, _
                   ByVal ObraVenda_vc As String, _
                   ByVal UsrCad_vc As String, _
                   ByVal DataCad_vc As Date, _
                   ByVal UsrAprov_vc As String, _
                   ByVal DataAprov_vc As Date, _
                   ByVal UsrDesaprov_vc As String, _
                   ByVal DataDesaprov_vc As Date, _
                   ByVal IdHistorico_vc As Int32, _
                   ByVal DtInicioVencimento_vc As Date, _
                   ByVal DtFinalVencimento_vc As Date, _
                   ByVal SomarDespesaVenda_vc As Boolean, _
                   ByVal ConsiderarReceitaFinanceira_vc As Boolean, _
                   ByVal GerarVendaAntecipacao_vc As Boolean, _
                   ByVal Valor_vc As Double, _
                   ByVal Produto_vc As Int32, _
                   ByVal PermitirReneg_vc As Boolean, _
                   ByVal IdCrgc_vc As Int32)

        ' Info's constructor finishes before any field below is assigned.
        MyBase.New()

        ' Assigns through the Overridable properties rather than the fields. A subclass override
        ' of a setter therefore runs here, during construction, before the subclass's own
        ' constructor body has executed.
        Me.Id_vc = Id_vc
        ' The Byte argument widens implicitly to Nullable(Of Byte), so _Anexos_vc gets a value.
        ' The same holds for each Nullable-backed property assigned below.
        Me.Anexos_vc = Anexos_vc
        Me.StatusContrato_vc = StatusContrato_vc
        Me.NumeroContrato_vc = NumeroContrato_vc
        Me.Descricao_vc = Descricao_vc
        Me.Empresa_vc = Empresa_vc
        Me.DataContrato_vc = DataContrato_vc
        Me.CompradorCarteira_vc = CompradorCarteira_vc
        Me.RiscoContrato_vc = RiscoContrato_vc
        Me.NumMven_vc = NumMven_vc
        Me.DataVenda_vc = DataVenda_vc
        Me.ObraVenda_vc = ObraVenda_vc
        Me.UsrCad_vc = UsrCad_vc
        Me.DataCad_vc = DataCad_vc
        Me.UsrAprov_vc = UsrAprov_vc
        Me.DataAprov_vc = DataAprov_vc
        Me.UsrDesaprov_vc = UsrDesaprov_vc
        Me.DataDesaprov_vc = DataDesaprov_vc
        Me.IdHistorico_vc = IdHistorico_vc
        Me.DtInicioVencimento_vc = DtInicioVencimento_vc
        Me.DtFinalVencimento_vc = DtFinalVencimento_vc
        Me.SomarDespesaVenda_vc = SomarDespesaVenda_vc
        Me.ConsiderarReceitaFinanceira_vc = ConsiderarReceitaFinanceira_vc
        Me.GerarVendaAntecipacao_vc = GerarVendaAntecipacao_vc
        Me.Valor_vc = Valor_vc
        Me.Produto_vc = Produto_vc
        Me.PermitirReneg_vc = PermitirReneg_vc
        Me.IdCrgc_vc = IdCrgc_vc

    End Sub

#End Region

#Region "Interface C# (Properties)"

    ''' <summary>
    ''' Each property passes straight through to its backing field with no validation or conversion.
    ''' Each is Overridable, so subclasses can intercept reads and writes.
    ''' </summary>
    Public Overridable Property Id_vc() As Int32
        Get
            Return _Id_vc
        End Get
        Set(ByVal value As Int32)
            _Id_vc = value
        End Set
    End Property

    ''' <summary>
    ''' The getter unwraps the Nullable field. On a fresh New() instance it throws
    ''' InvalidOperationException; after Anexos_vc = 3 it returns 3. The setter cannot put the field
    ''' back to having no value.
    ''' </summary>
    Public Overridable Property Anexos_vc() As Byte
        Get
            Return _Anexos_vc.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_vc = value
        End Set
    End Property

    Public Overridable Property StatusContrato_vc() As Byte
        Get
            Return _StatusContrato_vc
        End Get
        Set(ByVal value As Byte)
            _StatusContrato_vc = value
        End Set
    End Property

    Public Overridable Property NumeroContrato_vc() As String
        Get
            Return _NumeroContrato_vc
        End Get
        Set(ByVal value As String)
            _NumeroContrato_vc = value
        End Set
    End Property

    Public Overridable Property Descricao_vc() As String
        Get
            Return _Descricao_vc
        End Get
        Set(ByVal value As String)
            _Descricao_vc = value
        End Set
    End Property

    Public Overridable Property Empresa_vc() As Int16
        Get
            Return _Empresa_vc
        End Get
        Set(ByVal value As Int16)
            _Empresa_vc = value
        End Set
    End Property

    Public Overridable Property DataContrato_vc() As Date
        Get
            Return _DataContrato_vc
        End Get
        Set(ByVal value As Date)
            _DataContrato_vc = value
        End Set
    End Property

    Public Overridable Property CompradorCarteira_vc() As Int32
        Get
            Return _CompradorCarteira_vc
        End Get
        Set(ByVal value As Int32)
            _CompradorCarteira_vc = value
        End Set
    End Property

    Public Overridable Property RiscoContrato_vc() As Boolean
        Get
            Return _RiscoContrato_vc
        End Get
        Set(ByVal value As Boolean)
            _RiscoContrato_vc = value
        End Set
    End Property

    Public Overridable Property NumMven_vc() As Int32
        Get
            Return _NumMven_vc
        End Get
        Set(ByVal value As Int32)
            _NumMven_vc = value
        End Set
    End Property

    Public Overridable Property DataVenda_vc() As Date
        Get
            Return _DataVenda_vc
        End Get
        Set(ByVal value As Date)
            _DataVenda_vc = value
        End Set
    End Property

    Public Overridable Property ObraVenda_vc() As String
        Get
            Return _ObraVenda_vc
        End Get
        Set(ByVal value As String)
            _ObraVenda_vc = value
        End Set
    End Property

    Public Overridable Property UsrCad_vc() As String
        Get
            Return _UsrCad_vc
        End Get
        Set(ByVal value As String)
            _UsrCad_vc = value
        End Set
    End Property

    Public Overridable Property DataCad_vc() As Date
        Get
            Return _DataCad_vc
        End Get
        Set(ByVal value As Date)
            _DataCad_vc = value
        End Set
    End Property

    Public Overridable Property UsrAprov_vc() As String
        Get
            Return _UsrAprov_vc
        End Get
        Set(ByVal value As String)
            _UsrAprov_vc = value
        End Set
    End Property

    ''' <summary>
    ''' Unwraps like Anexos_vc, so it is readable only after a date has been assigned here or passed
    ''' to the full constructor.
    ''' </summary>
    Public Overridable Property DataAprov_vc() As Date
        Get
            Return _DataAprov_vc.Value
        End Get
        Set(ByVal value As Date)
            _DataAprov_vc = value
        End Set
    End Property

    Public Overridable Property UsrDesaprov_vc() As String
        Get
            Return _UsrDesaprov_vc
        End Get
        Set(ByVal value As String)
            _UsrDesaprov_vc = value
        End Set
    End Property

    ''' <summary>
    ''' Throws InvalidOperationException on an instance where no date was ever assigned.
    ''' </summary>
    Public Overridable Property DataDesaprov_vc() As Date
        Get
            Return _DataDesaprov_vc.Value
        End Get
        Set(ByVal value As Date)
            _DataDesaprov_vc = value
        End Set
    End Property

    ''' <summary>
    ''' Unwraps the Nullable field, so it is readable only after an assignment.
    ''' </summary>
    Public Overridable Property IdHistorico_vc() As Int32
        Get
            Return _IdHistorico_vc.Value
        End Get
        Set(ByVal value As Int32)
            _IdHistorico_vc = value
        End Set
    End Property

    Public Overridable Property DtInicioVencimento_vc() As Date
        Get
            Return _DtInicioVencimento_vc
        End Get
        Set(ByVal value As Date)
            _DtInicioVencimento_vc = value
        End Set
    End Property

    Public Overridable Property DtFinalVencimento_vc() As Date
        Get
            Return _DtFinalVencimento_vc
        End Get
        Set(ByVal value As Date)
            _DtFinalVencimento_vc = value
        End Set
    End Property

    Public Overridable Property SomarDespesaVenda_vc() As Boolean
        Get
            Return _SomarDespesaVenda_vc
        End Get
        Set(ByVal value As Boolean)
            _SomarDespesaVenda_vc = value
        End Set
    End Property

    Public Overridable Property ConsiderarReceitaFinanceira_vc() As Boolean
        Get
            Return _ConsiderarReceitaFinanceira_vc
        End Get
        Set(ByVal value As Boolean)
            _ConsiderarReceitaFinanceira_vc = value
        End Set
    End Property

    Public Overridable Property GerarVendaAntecipacao_vc() As Boolean
        Get
            Return _GerarVendaAntecipacao_vc
        End Get
        Set(ByVal value As Boolean)
            _GerarVendaAntecipacao_vc = value
        End Set
    End Property

    Public Overridable Property Valor_vc() As Double
        Get
            Return _Valor_vc
        End Get
        Set(ByVal value As Double)
            _Valor_vc = value
        End Set
    End Property

    ''' <summary>
    ''' Unwraps the Nullable field, so it throws until a value has been assigned.
    ''' </summary>
    Public Overridable Property Produto_vc() As Int32
        Get
            Return _Produto_vc.Value
        End Get
        Set(ByVal value As Int32)
            _Produto_vc = value
        End Set
    End Property

    Public Overridable Property PermitirReneg_vc() As Boolean
        Get
            Return _PermitirReneg_vc
        End Get
        Set(ByVal value As Boolean)
            _PermitirReneg_vc = value
        End Set
    End Property

    ''' <summary>
    ''' Unwraps the Nullable field, so it throws until a value has been assigned.
    ''' </summary>
    Public Overridable Property IdCrgc_vc() As Int32
        Get
            Return _IdCrgc_vc.Value
        End Get
        Set(ByVal value As Int32)
            _IdCrgc_vc = value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Cached per instance and created only on the first ColumnNames call. It is Private, so
    ''' subclasses reach it only through ColumnNames.
    ''' </summary>
    Private csn As _VendaCarteira.VendaCarteiraColumnNames
    'Summary:Retorna os nomes das colunas 
    Public Function ColumnNames() As _VendaCarteira.VendaCarteiraColumnNames
        ' The first call builds the column-names object and stores it. Every later call on the
        ' same instance returns that same object, so all callers of one record share it.
        If csn Is Nothing Then csn = New _VendaCarteira.VendaCarteiraColumnNames
        Return csn
    End Function

#End Region

End Class
