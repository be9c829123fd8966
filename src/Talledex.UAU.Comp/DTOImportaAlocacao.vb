''' <summary>
''' Carries one employee allocation row: the lotação company and matrícula, the payroll month, the
''' allocation company and obra, and the allocated quantity, plus the user, API flag and file path
''' that go with it. Each value sits in a private field behind a plain property, apart from two
''' read-only ones: EnumImportacao and the lazily built ModeloDeImportacao. ResultadoIncosistencia
''' starts as a new ResultadoExecucao, so it holds an object until a caller assigns Nothing.
''' </summary>
<ComClass()>
Public Class DTOImportaAlocacao

Private _NumCapRH As Integer
Private _MesFolha As Date
Private _QtdeAlocada As Double
Private _Usuario As String
Private _CodEmpresaAlocacao As Integer
Private _CodObraAlocacao As String
Private _CodObraLotacao As String
Private _CodEmpresaLotacao As Integer
Private _Matricula As String
Private _IsApi As Boolean
Private _EnumImportacao As Byte
Private _CaminhoDeImportacao As String
Private _ModeloDeImportacao As New Dictionary(Of String, String())
Private _ResultadoIncosistencia As New ResultadoExecucao()

Public Property NumCapRH() As Integer
    Get
        NumCapRH = _NumCapRH
    End Get
    Set(ByVal Value As Integer)
        _NumCapRH = Value
    End Set
End Property

Public Property MesFolha() As Date
    Get
        MesFolha = _MesFolha
    End Get
    Set(ByVal Value As Date)
        _MesFolha = Value
    End Set
End Property

Public Property QtdeAlocada() As Double
    Get
        QtdeAlocada = _QtdeAlocada
    End Get
    Set(ByVal Value As Double)
        _QtdeAlocada = Value
    End Set
End Property

Public Property Usuario() As String
    Get
        Usuario = _Usuario
    End Get
    Set(ByVal Value As String)
        _Usuario = Value
    End Set
End Property

Public Property CodEmpresaAlocacao() As Integer
    Get
        CodEmpresaAlocacao = _CodEmpresaAlocacao
    End Get
    Set(ByVal Value As Integer)
        _CodEmpresaAlocacao = Value
    End Set
End Property

Public Property CodObraAlocacao() As String
    Get
        CodObraAlocacao = _CodObraAlocacao
    End Get
    Set(ByVal Value As String)
        _CodObraAlocacao = Value
    End Set
End Property

Public Property CodObraLotacao() As String
    Get
        CodObraLotacao = _CodObraLotacao
    End Get
    Set(ByVal Value As String)
        _CodObraLotacao = Value
    End Set
End Property

Public Property CodEmpresaLotacao() As Integer
    Get
        CodEmpresaLotacao = _CodEmpresaLotacao
    End Get
    Set(ByVal Value As Integer)
        _CodEmpresaLotacao = Value
    End Set
End Property

Public Property Matricula() As String
    Get
        Matricula = _Matricula
    End Get
    Set(ByVal Value As String)
        _Matricula = Value
    End Set
End Property

Public Property IsApi() As Boolean
    Get
        IsApi = _IsApi
    End Get
    Set(ByVal Value As Boolean)
        _IsApi = Value
    End Set
End Property

Public ReadOnly Property EnumImportacao() As Byte
    Get
        ' Returns the constant 0 on every read, and no setter exists.
        EnumImportacao = 0
    End Get
End Property

Public Property CaminhoDeImportacao() As String
    Get
        CaminhoDeImportacao = _CaminhoDeImportacao
    End Get
    Set(ByVal Value As String)
        _CaminhoDeImportacao = Value
    End Set
End Property

Public ReadOnly Property ModeloDeImportacao() As Dictionary(Of String, String())
    Get
        ' The dictionary is filled only while it is empty, so the six Add calls cannot hit a
        ' duplicate key. If a caller clears the returned instance, the next read fills it again.
        ' If a caller adds its own entry first, the default set is never added.
        If _ModeloDeImportacao.Count = 0 Then
            With _ModeloDeImportacao
                ' Each key is the name of a property of this class, and each value is a
                ' two-element array holding a numeric string first and then that field's
                ' description text.
                .Add("CodEmpresaLotacao", {"20", "Código da empresa de lotação do funcionário."})
                .Add("Matricula", {"30", "Matrícula do funcionário."})
                .Add("MesFolha", {"15", "Mês de referência do cálculo da folha do funcionário no formato DD/MM/YYYY."})
                .Add("CodEmpresaAlocacao", {"20", "Código da empresa de alocação do funcionário."})
                .Add("CodObraAlocacao", {"15", "Código da Obra de alocação do funcionário."})
                .Add("QtdeAlocada", {"18", "Quantidade de dias alocados do funcionário na empresa/obra."})
            End With
        End If
        ' The same dictionary instance is returned on every read, so changes made by callers
        ' persist in this object.
        ModeloDeImportacao = _ModeloDeImportacao
    End Get
End Property

Public Property ResultadoIncosistencia() As ResultadoExecucao
    Get
        ResultadoIncosistencia = _ResultadoIncosistencia
    End Get
    Set(ByVal Value As ResultadoExecucao)
        _ResultadoIncosistencia = Value
    End Set
End Property

End Class
