' A data object for a record with _ApContHist fields: eight auto-properties and
' NumJusAprov_ApContHist, an Int32 property over a nullable field. The parameterized constructor
' sets all nine values in declaration order. The parameterless one leaves strings and the nullable
' field as Nothing and numbers at 0. ColumnNames hands out a DAL column-names object, created on
' first call and cached per instance.
Imports Talledex.UAU.DAL
Imports System.Transactions
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoContratoHistInfo
    Inherits Info
    Public Overridable Property Empresa_ApContHist() As Int16
    Public Overridable Property CodCont_ApContHist() As Int32
    Public Overridable Property Num_ApContHist() As Int32
    Public Overridable Property UsrAprov_ApContHist() As [String]
    Public Overridable Property DataAprov_ApContHist() As DateTime
    Public Overridable Property CodCargo_ApContHist() As [String]
    Public Overridable Property CodDep_ApContHist() As [String]
    ''' <summary>
    ''' Backs NumJusAprov_ApContHist and stays Nothing until the setter is called.
    ''' </summary>
    Private _NumJusAprov_ApContHist As Int32?
    Public Overridable Property NumAp_ApContHist() As Int32

    Sub New()
    End Sub
    'Construtor para popular o objeto a partir do Banco de Dados
    Sub New(ByVal Empresa_ApContHist As Int16, ByVal CodCont_ApContHist As Int32, ByVal Num_ApContHist As Int32, ByVal UsrAprov_ApContHist As [String], ByVal DataAprov_ApContHist As DateTime, ByVal CodCargo_ApContHist As [String], ByVal CodDep_ApContHist As [String], ByVal NumJusAprov_ApContHist As Int32, ByVal NumAp_ApContHist As Int32)
        Me.Empresa_ApContHist = Empresa_ApContHist
        Me.CodCont_ApContHist = CodCont_ApContHist
        Me.Num_ApContHist = Num_ApContHist
        Me.UsrAprov_ApContHist = UsrAprov_ApContHist
        Me.DataAprov_ApContHist = DataAprov_ApContHist
        Me.CodCargo_ApContHist = CodCargo_ApContHist
        Me.CodDep_ApContHist = CodDep_ApContHist
        ' Goes through the Int32 setter, so the field holds a value after this constructor.
        Me.NumJusAprov_ApContHist = NumJusAprov_ApContHist
        Me.NumAp_ApContHist = NumAp_ApContHist
    End Sub

    ''' <summary>
    ''' Converting Int32? to Int32 in the getter raises InvalidOperationException if the field is
    ''' Nothing.
    ''' </summary>
    Public Overridable Property NumJusAprov_ApContHist() As Int32
        Get
            Return _NumJusAprov_ApContHist
        End Get
        Set(ByVal Value As Int32)
            _NumJusAprov_ApContHist = Value
        End Set
    End Property

    'columnNames
    Private columnNames_AprovacaoContratoHist As _AprovacaoContratoHist.AprovacaoContratoHistColumnNames
    ''' <summary>
    ''' Lazy: the object is created once, on the first call, and then reused for this instance.
    ''' </summary>
    Public Function ColumnNames() As _AprovacaoContratoHist.AprovacaoContratoHistColumnNames
        If columnNames_AprovacaoContratoHist Is Nothing Then
            columnNames_AprovacaoContratoHist = New _AprovacaoContratoHist.AprovacaoContratoHistColumnNames
        End If
        Return columnNames_AprovacaoContratoHist
    End Function

End Class
