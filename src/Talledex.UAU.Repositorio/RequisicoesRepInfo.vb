Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class RequisicoesFaturamentoDiretoInfo
    Inherits Talledex.UAU.DAL.Info

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the properties rather than the fields, so a subclass that overrides a setter
    ''' also sees these constructor values.
    ''' </summary>
    Public Sub New(ByVal Num_rfd As Integer, ByVal Empresa_rfd As Short, ByVal Contrato_rfd As Integer)
        Me.Num_rfd = Num_rfd
        Me.Empresa_rfd = Empresa_rfd
        Me.Contrato_rfd = Contrato_rfd
    End Sub

    ''' <summary>
    ''' These backing fields are Protected, so subclasses can read or write them directly and skip
    ''' any overridden setter.
    ''' </summary>
    Protected _Num_rfd As Int32
    Public Overridable Property Num_rfd() As Int32
        Get
            Return _Num_rfd
        End Get
        Set(ByVal Value As Int32)
            _Num_rfd = Value
        End Set
    End Property

    Protected _Empresa_rfd As Int16
    Public Overridable Property Empresa_rfd() As Short
        Get
            Return _Empresa_rfd
        End Get
        Set(ByVal Value As Short)
            _Empresa_rfd = Value
        End Set
    End Property

    Protected _Contrato_rfd As Int32
    Public Overridable Property Contrato_rfd() As Int32
        Get
            Return _Contrato_rfd
        End Get
        Set(ByVal Value As Int32)
            _Contrato_rfd = Value
        End Set
    End Property


    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called on this instance.
    ''' </summary>
    Private cno As _RequisicoesFaturamentoDireto.RequisicoesFaturamentoDiretoColumnNames
    ''' <summary>
    ''' Creates the column-names object on the first call and returns that same instance on later
    ''' calls. Separate records each create their own.
    ''' </summary>
    Public Function ColumnNames() As _RequisicoesFaturamentoDireto.RequisicoesFaturamentoDiretoColumnNames
        If cno Is Nothing Then
            cno = New _RequisicoesFaturamentoDireto.RequisicoesFaturamentoDiretoColumnNames
        End If
        Return cno
    End Function
End Class

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class RequisicoesInfo
    Inherits Talledex.UAU.DAL.Info

    Public Sub New()
    End Sub

    ''' <summary>
    ''' CodPesRetirou_Req arrives as a plain Int32, so this constructor always gives the nullable
    ''' backing field a value.
    ''' </summary>
    Public Sub New(ByVal Empresa_req As Short, ByVal NumRequisicao_req As Int32, ByVal Obs_req As String, ByVal UsrCad_req As String, ByVal DataCad_req As Date, ByVal Tipo_req As Byte, ByVal Obra_req As String, ByVal NumReqEmp_Req As String, ByVal CodPesRetirou_Req As Int32)
        Me.Empresa_req = Empresa_req
        Me.NumRequisicao_req = NumRequisicao_req
        Me.Obs_req = Obs_req
        Me.UsrCad_req = UsrCad_req
        Me.DataCad_req = DataCad_req
        Me.Tipo_req = Tipo_req
        Me.Obra_req = Obra_req
        Me.NumReqEmp_Req = NumReqEmp_Req
        Me.CodPesRetirou_Req = CodPesRetirou_Req
    End Sub

    ''' <summary>
    ''' Unlike the class above, these backing fields are Private, so subclasses reach them only
    ''' through the properties.
    ''' </summary>
    Private _Empresa_req As Int16
    Public Overridable Property Empresa_req() As Short
        Get
            Return _Empresa_req
        End Get
        Set(ByVal Value As Short)
            _Empresa_req = Value
        End Set
    End Property

    Private _NumRequisicao_req As Int32
    Public Overridable Property NumRequisicao_req() As Int32
        Get
            Return _NumRequisicao_req
        End Get
        Set(ByVal Value As Int32)
            _NumRequisicao_req = Value
        End Set
    End Property

    Private _Obs_req As String
    Public Overridable Property Obs_req() As String
        Get
            Return _Obs_req
        End Get
        Set(ByVal Value As String)
            _Obs_req = Value
        End Set
    End Property

    Private _UsrCad_req As String
    Public Overridable Property UsrCad_req() As String
        Get
            Return _UsrCad_req
        End Get
        Set(ByVal Value As String)
            _UsrCad_req = Value
        End Set
    End Property

    Private _DataCad_req As Date
    Public Overridable Property DataCad_req() As Date
        Get
            Return _DataCad_req
        End Get
        Set(ByVal Value As Date)
            _DataCad_req = Value
        End Set
    End Property

    ''' <summary>
    ''' Declared as Byte, so it holds only values from 0 to 255.
    ''' </summary>
    Private _Tipo_req As Byte
    Public Overridable Property Tipo_req() As Byte
        Get
            Return _Tipo_req
        End Get
        Set(ByVal Value As Byte)
            _Tipo_req = Value
        End Set
    End Property

    Private _Obra_req As String
    Public Overridable Property Obra_req() As String
        Get
            Return _Obra_req
        End Get
        Set(ByVal Value As String)
            _Obra_req = Value
        End Set
    End Property

    Private _NumReqEmp_Req As String
    Public Overridable Property NumReqEmp_Req() As String
        Get
            Return _NumReqEmp_Req
        End Get
        Set(ByVal Value As String)
            _NumReqEmp_Req = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Nullable but exposed as Int32. After the parameterless constructor, reading the
    ''' property before any assignment throws InvalidOperationException. Once it is set, for example
    ''' to 42, the getter returns 42.
    ''' </summary>
    Private _CodPesRetirou_Req As Nullable(Of Int32)
    Public Overridable Property CodPesRetirou_Req() As Int32
        Get
            Return _CodPesRetirou_Req.Value
        End Get
        Set(ByVal Value As Int32)
            _CodPesRetirou_Req = Value
        End Set
    End Property


    ''' <summary>
    ''' Cached the same way as in RequisicoesFaturamentoDiretoInfo: created on the first ColumnNames
    ''' call, then reused for that instance.
    ''' </summary>
    Private cnp As _Requisicoes.RequisicoesColumnNames
    Public Function ColumnNames() As _Requisicoes.RequisicoesColumnNames
        If cnp Is Nothing Then
            cnp = New _Requisicoes.RequisicoesColumnNames
        End If
        Return cnp
    End Function
End Class
