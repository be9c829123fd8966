' Holds one record of the VendaCarteiraProcPag column set on top of Info, storing 17 values.
' Values come in through the Overridable pass-through properties or through the full constructor,
' which routes each argument through those properties. Four fields are Nullable while their
' properties expose plain types, so those four getters throw until a value has been assigned. The
' full constructor always supplies a value for them. ColumnNames returns a column-names object
' created lazily and cached per instance.
Option Strict On
Option Explicit On 

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes every public member to COM clients through a generated dual interface, so
''' adding, removing or reordering members changes what early-bound COM callers were built against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaCarteiraProcPagInfo
    Inherits Info

#Region "Atributos Internos"
    ''' <summary>
    ''' Protected so subclasses that override the properties can use the state directly.
    ''' Produto_vcproc and Contrato_vcproc are plain Int32 and default to 0, unlike the Nullable
    ''' fields.
    ''' </summary>
    Protected _Id_vcproc As Int32
    Protected _Idvc_vcproc As Int32
    Protected _Empresa_vcproc As Int16
    Protected _Obra_vcproc As String
    ''' <summary>
    ''' Has no value until assigned; NumProc_vcproc then reads it back through .Value.
    ''' </summary>
    Protected _NumProc_vcproc As Nullable(Of Int32)
    Protected _InsumoPlanejado_vcproc As String
    Protected _ItemProcesso_vcproc As String
    Protected _Produto_vcproc As Int32
    Protected _Contrato_vcproc As Int32
    Protected _Item_vcproc As String
    Protected _Comp_vcproc As String
    Protected _Descricao_vcproc As String
    Protected _UsrCad_vcproc As String
    Protected _DataCad_vcproc As Date
    ''' <summary>
    ''' These three Nullable fields, together with _NumProc_vcproc, are the ones whose getters throw
    ''' InvalidOperationException when read on a New() instance that was never assigned.
    ''' </summary>
    Protected _CodForn_vcproc As Nullable(Of Int32)
    Protected _Valor_vcproc As Nullable(Of Double)
    Protected _DataProcPag_vcproc As Nullable(Of Date)
#End Region

#Region "Construtores"
    ''' <summary>
    ''' Leaves the four Nullable fields empty, the strings at Nothing, the numbers at 0 and
    ''' DataCad_vcproc at Date.MinValue.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every argument is non-nullable, so passing 0 for Valor_vcproc stores a real 0 rather than an
    ''' absent value. Once an instance is built this way, all four nullable-backed getters return
    ''' normally.
    ''' </summary>
    Public Sub New(ByVal Id_vcproc As Int32, _
                   ByVal Idvc_vcproc As Int32, _
                   ByVal Empresa_vcproc As Int16, _
                   ByVal Obra_vcproc As String, _
                   ByVal NumProc_vcproc As Int32, _
                   ByVal InsumoPlanejado_vcproc As String, _
                   ByVal ItemProcesso_vcproc As String, _
                   ByVal Produto_vcproc As Int32, _
                   ByVal Contrato_vcproc As Int32, _
                   ByVal Item_vcproc As String, _
                   ByVal Comp_vcproc As String, _
                   ByVal Descricao_vcproc As String, _
                   ByVal UsrCad_vcproc As String, _
                   ByVal DataCad_vcproc As Date, _
                   ByVal CodForn_vcproc As Int32, _
                   ByVal Valor_vcproc As Double, _
                   ByVal DataProcPag_vcproc As Date)

        MyBase.New()

        ' Goes through the Overridable properties, so subclass setters run here, before the
        ' subclass constructor body.
        Me.Id_vcproc = Id_vcproc
        Me.Idvc_vcproc = Idvc_vcproc
        Me.Empresa_vcproc = Empresa_vcproc
        Me.Obra_vcproc = Obra_vcproc
        Me.NumProc_vcproc = NumProc_vcproc
        Me.InsumoPlanejado_vcproc = InsumoPlanejado_vcproc
        Me.ItemProcesso_vcproc = ItemProcesso_vcproc
        Me.Produto_vcproc = Produto_vcproc
        Me.Contrato_vcproc = Contrato_vcproc
        Me.Item_vcproc = Item_vcproc
        Me.Comp_vcproc = Comp_vcproc
        Me.Descricao_vcproc = Descricao_vcproc
        Me.UsrCad_vcproc = UsrCad_vcproc
        Me.DataCad_vcproc = DataCad_vcproc
        Me.CodForn_vcproc = CodForn_vcproc
        Me.Valor_vcproc = Valor_vcproc
        Me.DataProcPag_vcproc = DataProcPag_vcproc

    End Sub

#End Region

#Region "Interface C# (Properties)"

    Public Overridable Property Id_vcproc() As Int32
        Get
            Return _Id_vcproc
        End Get
        Set(ByVal value As Int32)
            _Id_vcproc = value
        End Set
    End Property

    Public Overridable Property Idvc_vcproc() As Int32
        Get
            Return _Idvc_vcproc
        End Get
        Set(ByVal value As Int32)
            _Idvc_vcproc = value
        End Set
    End Property

    Public Overridable Property Empresa_vcproc() As Int16
        Get
            Return _Empresa_vcproc
        End Get
        Set(ByVal value As Int16)
            _Empresa_vcproc = value
        End Set
    End Property

    Public Overridable Property Obra_vcproc() As String
        Get
            Return _Obra_vcproc
        End Get
        Set(ByVal value As String)
            _Obra_vcproc = value
        End Set
    End Property

    ''' <summary>
    ''' Unwraps _NumProc_vcproc. The setter can only store a value and never returns the field to
    ''' empty.
    ''' </summary>
    Public Overridable Property NumProc_vcproc() As Int32
        Get
            Return _NumProc_vcproc.Value
        End Get
        Set(ByVal value As Int32)
            _NumProc_vcproc = value
        End Set
    End Property

    Public Overridable Property InsumoPlanejado_vcproc() As String
        Get
            Return _InsumoPlanejado_vcproc
        End Get
        Set(ByVal value As String)
            _InsumoPlanejado_vcproc = value
        End Set
    End Property

    Public Overridable Property ItemProcesso_vcproc() As String
        Get
            Return _ItemProcesso_vcproc
        End Get
        Set(ByVal value As String)
            _ItemProcesso_vcproc = value
        End Set
    End Property

    Public Overridable Property Produto_vcproc() As Int32
        Get
            Return _Produto_vcproc
        End Get
        Set(ByVal value As Int32)
            _Produto_vcproc = value
        End Set
    End Property

    Public Overridable Property Contrato_vcproc() As Int32
        Get
            Return _Contrato_vcproc
        End Get
        Set(ByVal value As Int32)
            _Contrato_vcproc = value
        End Set
    End Property

    Public Overridable Property Item_vcproc() As String
        Get
            Return _Item_vcproc
        End Get
        Set(ByVal value As String)
            _Item_vcproc = value
        End Set
    End Property

    Public Overridable Property Comp_vcproc() As String
        Get
            Return _Comp_vcproc
        End Get
        Set(ByVal value As String)
            _Comp_vcproc = value
        End Set
    End Property

    Public Overridable Property Descricao_vcproc() As String
        Get
            Return _Descricao_vcproc
        End Get
        Set(ByVal value As String)
            _Descricao_vcproc = value
        End Set
    End Property

    Public Overridable Property UsrCad_vcproc() As String
        Get
            Return _UsrCad_vcproc
        End Get
        Set(ByVal value As String)
            _UsrCad_vcproc = value
        End Set
    End Property

    Public Overridable Property DataCad_vcproc() As Date
        Get
            Return _DataCad_vcproc
        End Get
        Set(ByVal value As Date)
            _DataCad_vcproc = value
        End Set
    End Property

    ''' <summary>
    ''' Throws InvalidOperationException on an instance whose CodForn_vcproc was never set.
    ''' </summary>
    Public Overridable Property CodForn_vcproc() As Int32
        Get
            Return _CodForn_vcproc.Value
        End Get
        Set(ByVal value As Int32)
            _CodForn_vcproc = value
        End Set
    End Property

    ''' <summary>
    ''' After Valor_vcproc = 12.5, a read returns 12.5; before any assignment, the read throws.
    ''' </summary>
    Public Overridable Property Valor_vcproc() As Double
        Get
            Return _Valor_vcproc.Value
        End Get
        Set(ByVal value As Double)
            _Valor_vcproc = value
        End Set
    End Property

    ''' <summary>
    ''' A Date passed to the setter is stored as a value, so only a field that was never assigned
    ''' throws here.
    ''' </summary>
    Public Overridable Property DataProcPag_vcproc() As Date
        Get
            Return _DataProcPag_vcproc.Value
        End Get
        Set(ByVal value As Date)
            _DataProcPag_vcproc = value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    Private csq As _VendaCarteiraProcPag.VendaCarteiraProcPagColumnNames
    'Summary:Retorna os nomes das colunas 
    Public Function ColumnNames() As _VendaCarteiraProcPag.VendaCarteiraProcPagColumnNames
        ' The first call creates and stores the column-names object; later calls on this instance
        ' return that same object.
        If csq Is Nothing Then csq = New _VendaCarteiraProcPag.VendaCarteiraProcPagColumnNames
        Return csq
    End Function

#End Region

End Class
