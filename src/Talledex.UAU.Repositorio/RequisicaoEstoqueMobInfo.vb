' Holds one stock-requisition row as a plain object built on Info: thirteen Protected fields
' behind Overridable properties, plus ColumnNames, which builds and caches one column-name object
' per instance. Four fields are Nullable in storage, while their properties and the constructor
' use plain Integer, Byte and Boolean, so each write through a setter wraps a real value. The
' parameterless constructor leaves the Nullable fields empty and the rest at type defaults. The
' full constructor fills all thirteen through the setters.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes a generated dual COM interface from the public members, so their names, order
''' and types are what COM callers bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RequisicaoEstoqueMobInfo
    Inherits Info
  
    ''' <summary>
    ''' NumReqEst_rest is the only Long field in this class; EmergencialReqEst_rest, a plain
    ''' Boolean, reads False until it is set.
    ''' </summary>
    Protected _NumReqEst_rest As Long
    Protected _EmpresaReqEst_rest As Short
    Protected _ObraReqEst_rest As String
    Protected _MesReqEst_rest As Date
    Protected _EmergencialReqEst_rest As Boolean
    ''' <summary>
    ''' CodRespReqEst_rest, Anexos_rest, AprovadaReqEst_rest and CodPersonReqEst_rest are Nullable,
    ''' but only a never-assigned one is empty, since any write through a property, for example
    ''' AprovadaReqEst_rest = False, stores HasValue True.
    ''' </summary>
    Protected _CodRespReqEst_rest As System.Nullable(Of Integer)
    Protected _ObservacaoReqEst_rest As String
    Protected _StatusReqEst_rest As Byte
    Protected _UsrCadReqEst_rest As String
    Protected _DataCadReqEst_rest As Date
    Protected _Anexos_rest As System.Nullable(Of Byte)
    Protected _AprovadaReqEst_rest As System.Nullable(Of Boolean)
    Protected _CodPersonReqEst_rest As System.Nullable(Of Integer)
#Region " Construtores "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every parameter is a plain value type or String, so after this constructor all four Nullable
    ''' fields hold values; Me. sends each argument through the property rather than back to the
    ''' same-named parameter, and derived overrides of the setters run during construction.
    ''' </summary>
    Public Sub New(ByVal NumReqEst_rest As Long, ByVal EmpresaReqEst_rest As Short, ByVal ObraReqEst_rest As String, ByVal MesReqEst_rest As Date, ByVal EmergencialReqEst_rest As Boolean, ByVal CodRespReqEst_rest As Integer, ByVal ObservacaoReqEst_rest As String, ByVal StatusReqEst_rest As Byte, ByVal UsrCadReqEst_rest As String, ByVal DataCadReqEst_rest As Date, ByVal Anexos_rest As Byte, ByVal AprovadaReqEst_rest As Boolean, ByVal CodPersonReqEst_rest As Integer)
        Me.NumReqEst_rest = NumReqEst_rest
        Me.EmpresaReqEst_rest = EmpresaReqEst_rest
        Me.ObraReqEst_rest = ObraReqEst_rest
        Me.MesReqEst_rest = MesReqEst_rest
        Me.EmergencialReqEst_rest = EmergencialReqEst_rest
        Me.CodRespReqEst_rest = CodRespReqEst_rest
        Me.ObservacaoReqEst_rest = ObservacaoReqEst_rest
        Me.StatusReqEst_rest = StatusReqEst_rest
        Me.UsrCadReqEst_rest = UsrCadReqEst_rest
        Me.DataCadReqEst_rest = DataCadReqEst_rest
        Me.Anexos_rest = Anexos_rest
        Me.AprovadaReqEst_rest = AprovadaReqEst_rest
        Me.CodPersonReqEst_rest = CodPersonReqEst_rest
    End Sub
#End Region

#Region " Propriedades "
    Public Overridable Property NumReqEst_rest() As Long
        Get
            Return _NumReqEst_rest
        End Get
        Set(ByVal Value As Long)
            _NumReqEst_rest = Value
        End Set
    End Property

    Public Overridable Property EmpresaReqEst_rest() As Short
        Get
            Return _EmpresaReqEst_rest
        End Get
        Set(ByVal Value As Short)
            _EmpresaReqEst_rest = Value
        End Set
    End Property

    Public Overridable Property ObraReqEst_rest() As String
        Get
            Return _ObraReqEst_rest
        End Get
        Set(ByVal Value As String)
            _ObraReqEst_rest = Value
        End Set
    End Property

    Public Overridable Property MesReqEst_rest() As Date
        Get
            Return _MesReqEst_rest
        End Get
        Set(ByVal Value As Date)
            _MesReqEst_rest = Value
        End Set
    End Property

    Public Overridable Property EmergencialReqEst_rest() As Boolean
        Get
            Return _EmergencialReqEst_rest
        End Get
        Set(ByVal Value As Boolean)
            _EmergencialReqEst_rest = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter converts the stored Nullable(Of Integer) to a plain Integer through VB's implicit
    ''' narrowing, so a stored 42 comes back as 42.
    ''' </summary>
    Public Overridable Property CodRespReqEst_rest() As Integer
        Get
            Return _CodRespReqEst_rest
        End Get
        Set(ByVal Value As Integer)
            _CodRespReqEst_rest = Value
        End Set
    End Property

    Public Overridable Property ObservacaoReqEst_rest() As String
        Get
            Return _ObservacaoReqEst_rest
        End Get
        Set(ByVal Value As String)
            _ObservacaoReqEst_rest = Value
        End Set
    End Property

    Public Overridable Property StatusReqEst_rest() As Byte
        Get
            Return _StatusReqEst_rest
        End Get
        Set(ByVal Value As Byte)
            _StatusReqEst_rest = Value
        End Set
    End Property

    Public Overridable Property UsrCadReqEst_rest() As String
        Get
            Return _UsrCadReqEst_rest
        End Get
        Set(ByVal Value As String)
            _UsrCadReqEst_rest = Value
        End Set
    End Property

    Public Overridable Property DataCadReqEst_rest() As Date
        Get
            Return _DataCadReqEst_rest
        End Get
        Set(ByVal Value As Date)
            _DataCadReqEst_rest = Value
        End Set
    End Property

    ''' <summary>
    ''' Anexos_rest is exposed as a Byte, so only 0 through 255 can be written, and each value is
    ''' wrapped into the Nullable(Of Byte) field.
    ''' </summary>
    Public Overridable Property Anexos_rest() As Byte
        Get
            Return _Anexos_rest
        End Get
        Set(ByVal Value As Byte)
            _Anexos_rest = Value
        End Set
    End Property

    ''' <summary>
    ''' AprovadaReqEst_rest returns the stored Nullable(Of Boolean) as a plain Boolean, so once it
    ''' has been set, callers see True or False through this property.
    ''' </summary>
    Public Overridable Property AprovadaReqEst_rest() As Boolean
        Get
            Return _AprovadaReqEst_rest
        End Get
        Set(ByVal Value As Boolean)
            _AprovadaReqEst_rest = Value
        End Set
    End Property

    Public Overridable Property CodPersonReqEst_rest() As Integer
        Get
            Return _CodPersonReqEst_rest
        End Get
        Set(ByVal Value As Integer)
            _CodPersonReqEst_rest = Value
        End Set
    End Property

#Region " ColumnNames "
    ' Usado pelo método ColumnNames() para evitar constante criação de objetos
    ' desnecessários.
    Dim cnl As _RequisicaoEstoqueMob.RequisicaoEstoqueMobColumnNames

#End Region
#End Region

#Region " Metodos "
        ''' <summary>
    ''' Retorna um objeto com os nomes das colunas da tabela ou view que esta
    ''' classe representa.  Pode ser usado ao criar expressões de critérios
    ''' (<c>Criteria</c>), ordenações (<c>SortOrder</c>) e assim por diante,
    ''' onde se necessita usar o nome da coluna.
    ''' </summary>
    Public Function ColumnNames() As _RequisicaoEstoqueMob.RequisicaoEstoqueMobColumnNames
        ' cnl starts as Nothing; the first call creates the column-name object and stores it, and
        ' later calls return that same reference, so each instance builds at most one.
        If cnl Is Nothing Then
            cnl = New _RequisicaoEstoqueMob.RequisicaoEstoqueMobColumnNames
        End If

        Return cnl
    End Function
#End Region

End Class
