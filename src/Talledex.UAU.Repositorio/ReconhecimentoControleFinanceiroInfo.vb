' Holds one record's values as typed properties over private backing fields, with no logic beyond
' storing and returning them and handing out a cached column-names object. An object is filled
' either by the full constructor, which pushes every argument through the property setters, or by
' New() followed by assignments one property at a time. The two paths leave different state: the
' full constructor sets every nullable field, while New() leaves them Nothing, so their getters
' throw until each one is assigned. ColumnNames does not depend on any stored value and can be
' called in either state.
Imports System
''' <summary>
''' AutoDual generates the COM interface from the public members in declaration order, so changing
''' them affects early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ReconhecimentoControleFinanceiroInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' The first six fields are plain value types or String, so they always have a readable value.
    ''' After New() they give 0, 0, Nothing, 0, 0 and False, and none of their getters can throw.
    ''' </summary>
    Private _EmpresaEs_rcf As Short
    Private _BancoEs_rcf As Short
    Private _ContaEs_rcf As String
    Private _NumEs_rcf As Integer
    ''' <summary>
    ''' Byte limits this to 0..255. Converting an Integer such as 256 to Byte, with CByte or
    ''' implicitly, throws OverflowException at the caller before any setter runs.
    ''' </summary>
    Private _EntSaiEs_rcf As Byte
    ''' <summary>
    ''' This Boolean is not nullable, unlike _VendaParcelaGerada_rcf below, so an unset value reads
    ''' as False rather than throwing.
    ''' </summary>
    Private _ControleFinanceiroReconhecido_rcf As Boolean
    ''' <summary>
    ''' From here down, the value-type fields are nullable but their properties are not. Each getter
    ''' throws InvalidOperationException while its field is Nothing.
    ''' </summary>
    Private _NumRJO_rcf As Long?
    Private _VendaParcelaGerada_rcf As Boolean?
    Private _EmpVendaOrigem_rcf As Short?
    ''' <summary>
    ''' String fields can hold Nothing on their own, so reading these after New() returns Nothing
    ''' without throwing.
    ''' </summary>
    Private _ObraVendaOrigem_rcf As String
    Private _NumVendaOrigem_rcf As Integer?
    Private _EmpVendaGerada_rcf As Short?
    Private _ObraVendaGerada_rcf As String
    Private _NumVendaGerada_rcf As Integer?
    Private _TipoParcVendaGerada_rcf As String
    Private _NumParcVendaGerada_rcf As Integer?
    ''' <summary>
    ''' This is the only field here without the _rcf suffix; its property and constructor parameter
    ''' use the same unsuffixed name.
    ''' </summary>
    Private _NumParcGerVendaGerada As Integer?
    Private _UsrCad_rcf As String
    ''' <summary>
    ''' Not nullable, so this reads as DateTime.MinValue after New().
    ''' </summary>
    Private _DataCad_rcf As DateTime

    #Region "Constructors"
    ''' <summary>
    ''' Eight properties are backed by nullable fields: NumRJO_rcf, VendaParcelaGerada_rcf,
    ''' EmpVendaOrigem_rcf, NumVendaOrigem_rcf, EmpVendaGerada_rcf, NumVendaGerada_rcf,
    ''' NumParcVendaGerada_rcf and NumParcGerVendaGerada. After this constructor, a caller must
    ''' assign each of them before reading it.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Takes plain value types, so a row built here has every nullable field set; only New() leaves
    ''' them Nothing. Every assignment goes through an Overridable setter, so subclass overrides run
    ''' during construction.
    ''' </summary>
    Public Sub New(ByVal EmpresaEs_rcf As Short, ByVal BancoEs_rcf As Short, ByVal ContaEs_rcf As String, ByVal NumEs_rcf As Integer, ByVal EntSaiEs_rcf As Byte, ByVal ControleFinanceiroReconhecido_rcf As Boolean, ByVal NumRJO_rcf As Long, ByVal VendaParcelaGerada_rcf As Boolean, ByVal EmpVendaOrigem_rcf As Short, ByVal ObraVendaOrigem_rcf As String, ByVal NumVendaOrigem_rcf As Integer, ByVal EmpVendaGerada_rcf As Short, ByVal ObraVendaGerada_rcf As String, ByVal NumVendaGerada_rcf As Integer, ByVal TipoParcVendaGerada_rcf As String, ByVal NumParcVendaGerada_rcf As Integer, ByVal NumParcGerVendaGerada As Integer, ByVal UsrCad_rcf As String, ByVal DataCad_rcf As DateTime)
        ' Assignments go through the properties (Me.X), not the fields, in parameter order. An
        ' overriding setter that reads a property assigned later in this list sees it unset. For
        ' example, reading NumRJO_rcf from inside the EmpresaEs_rcf setter would throw.
        Me.EmpresaEs_rcf = EmpresaEs_rcf
        Me.BancoEs_rcf = BancoEs_rcf
        Me.ContaEs_rcf = ContaEs_rcf
        Me.NumEs_rcf = NumEs_rcf
        Me.EntSaiEs_rcf = EntSaiEs_rcf
        Me.ControleFinanceiroReconhecido_rcf = ControleFinanceiroReconhecido_rcf
        ' The Long argument widens into the Long? field inside the setter, so from here on
        ' NumRJO_rcf can be read without throwing.
        Me.NumRJO_rcf = NumRJO_rcf
        Me.VendaParcelaGerada_rcf = VendaParcelaGerada_rcf
        Me.EmpVendaOrigem_rcf = EmpVendaOrigem_rcf
        Me.ObraVendaOrigem_rcf = ObraVendaOrigem_rcf
        Me.NumVendaOrigem_rcf = NumVendaOrigem_rcf
        Me.EmpVendaGerada_rcf = EmpVendaGerada_rcf
        Me.ObraVendaGerada_rcf = ObraVendaGerada_rcf
        Me.NumVendaGerada_rcf = NumVendaGerada_rcf
        Me.TipoParcVendaGerada_rcf = TipoParcVendaGerada_rcf
        Me.NumParcVendaGerada_rcf = NumParcVendaGerada_rcf
        Me.NumParcGerVendaGerada = NumParcGerVendaGerada
        Me.UsrCad_rcf = UsrCad_rcf
        ' The date is stored as passed. Passing Nothing for a DateTime argument yields
        ' DateTime.MinValue, the same value an object from New() shows.
        Me.DataCad_rcf = DataCad_rcf
    End Sub
    #End Region

    ''' <summary>
    ''' Like every property in this class, this only stores and returns its field. The range is
    ''' limited by the declared type alone, with no validation.
    ''' </summary>
    Public Overridable Property EmpresaEs_rcf() As Short
        Get
            Return _EmpresaEs_rcf
        End Get
        Set(ByVal value As Short)
            _EmpresaEs_rcf = value
        End Set
    End Property

    Public Overridable Property BancoEs_rcf() As Short
        Get
            Return _BancoEs_rcf
        End Get
        Set(ByVal value As Short)
            _BancoEs_rcf = value
        End Set
    End Property

    Public Overridable Property ContaEs_rcf() As String
        Get
            Return _ContaEs_rcf
        End Get
        Set(ByVal value As String)
            _ContaEs_rcf = value
        End Set
    End Property

    Public Overridable Property NumEs_rcf() As Integer
        Get
            Return _NumEs_rcf
        End Get
        Set(ByVal value As Integer)
            _NumEs_rcf = value
        End Set
    End Property

    Public Overridable Property EntSaiEs_rcf() As Byte
        Get
            Return _EntSaiEs_rcf
        End Get
        Set(ByVal value As Byte)
            _EntSaiEs_rcf = value
        End Set
    End Property

    Public Overridable Property ControleFinanceiroReconhecido_rcf() As Boolean
        Get
            Return _ControleFinanceiroReconhecido_rcf
        End Get
        Set(ByVal value As Boolean)
            _ControleFinanceiroReconhecido_rcf = value
        End Set
    End Property

    ''' <summary>
    ''' The setter takes a plain Long, so once NumRJO_rcf is assigned, nothing in this class can
    ''' return the field to Nothing.
    ''' </summary>
    Public Overridable Property NumRJO_rcf() As Long
        Get
            ' For example, reading NumRJO_rcf on an object from New() with no assignment throws
            ' InvalidOperationException.
            Return _NumRJO_rcf.Value
        End Get
        Set(ByVal value As Long)
            _NumRJO_rcf = value
        End Set
    End Property

    Public Overridable Property VendaParcelaGerada_rcf() As Boolean
        Get
            ' A Boolean? that is Nothing does not read as False here; it throws.
            Return _VendaParcelaGerada_rcf.Value
        End Get
        Set(ByVal value As Boolean)
            _VendaParcelaGerada_rcf = value
        End Set
    End Property

    ''' <summary>
    ''' Each nullable-backed property follows this pattern. The getter reads .Value and throws while
    ''' the field is unset, and the setter widens the plain argument into the nullable field.
    ''' </summary>
    Public Overridable Property EmpVendaOrigem_rcf() As Short
        Get
            Return _EmpVendaOrigem_rcf.Value
        End Get
        Set(ByVal value As Short)
            _EmpVendaOrigem_rcf = value
        End Set
    End Property

    Public Overridable Property ObraVendaOrigem_rcf() As String
        Get
            Return _ObraVendaOrigem_rcf
        End Get
        Set(ByVal value As String)
            _ObraVendaOrigem_rcf = value
        End Set
    End Property

    Public Overridable Property NumVendaOrigem_rcf() As Integer
        Get
            Return _NumVendaOrigem_rcf.Value
        End Get
        Set(ByVal value As Integer)
            _NumVendaOrigem_rcf = value
        End Set
    End Property

    Public Overridable Property EmpVendaGerada_rcf() As Short
        Get
            Return _EmpVendaGerada_rcf.Value
        End Get
        Set(ByVal value As Short)
            _EmpVendaGerada_rcf = value
        End Set
    End Property

    Public Overridable Property ObraVendaGerada_rcf() As String
        Get
            Return _ObraVendaGerada_rcf
        End Get
        Set(ByVal value As String)
            _ObraVendaGerada_rcf = value
        End Set
    End Property

    Public Overridable Property NumVendaGerada_rcf() As Integer
        Get
            Return _NumVendaGerada_rcf.Value
        End Get
        Set(ByVal value As Integer)
            _NumVendaGerada_rcf = value
        End Set
    End Property

    Public Overridable Property TipoParcVendaGerada_rcf() As String
        Get
            Return _TipoParcVendaGerada_rcf
        End Get
        Set(ByVal value As String)
            _TipoParcVendaGerada_rcf = value
        End Set
    End Property

    Public Overridable Property NumParcVendaGerada_rcf() As Integer
        Get
            Return _NumParcVendaGerada_rcf.Value
        End Get
        Set(ByVal value As Integer)
            _NumParcVendaGerada_rcf = value
        End Set
    End Property

    Public Overridable Property NumParcGerVendaGerada() As Integer
        Get
            Return _NumParcGerVendaGerada.Value
        End Get
        Set(ByVal value As Integer)
            _NumParcGerVendaGerada = value
        End Set
    End Property

    Public Overridable Property UsrCad_rcf() As String
        Get
            Return _UsrCad_rcf
        End Get
        Set(ByVal value As String)
            _UsrCad_rcf = value
        End Set
    End Property

    ''' <summary>
    ''' The getter has no check, so callers cannot tell an unset date from one explicitly set to
    ''' DateTime.MinValue.
    ''' </summary>
    Public Overridable Property DataCad_rcf() As DateTime
        Get
            Return _DataCad_rcf
        End Get
        Set(ByVal value As DateTime)
            _DataCad_rcf = value
        End Set
    End Property

    ''' <summary>
    ''' This takes no arguments and reads none of the record's properties, so the result is the same
    ''' whichever constructor built the object.
    ''' </summary>
    Public Function ColumnNames() As _ReconhecimentoControleFinanceiro.ReconhecimentoControleFinanceiroColumnNames
        ' Each object builds this once, on the first call, and returns the same instance
        ' afterwards.
        Static colNames As _ReconhecimentoControleFinanceiro.ReconhecimentoControleFinanceiroColumnNames
        ' Nothing ever sets colNames back to Nothing, so once the first call has returned, later
        ' calls skip this branch.
        If colNames Is Nothing Then
            colNames = New _ReconhecimentoControleFinanceiro.ReconhecimentoControleFinanceiroColumnNames()
        End If
        Return colNames
    End Function

End Class
