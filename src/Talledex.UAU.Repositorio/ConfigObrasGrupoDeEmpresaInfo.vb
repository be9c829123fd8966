' Carries one record of a string and five Byte values as a COM-visible object derived from Info.
' Only ContratosVincPlanejamento_coge is kept as nullable, so its getter requires a prior
' assignment, while the other Bytes read as 0 when never set. Values enter through the
' six-argument constructor or the setters and return unchanged. The fields are Protected, so
' subclasses can work with them directly.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigObrasGrupoDeEmpresaInfo
    Inherits Info

    ''' <summary>
    ''' Protected fields let subclasses bypass the Overridable properties. Anything a subclass
    ''' writes here is returned by the base getters as is.
    ''' </summary>
    Protected _CodGrpEmp_coge As String
    Protected _ControlarAditivoContrato_coge As Byte
    Protected _ProjecaoContrato_coge As Byte
    ''' <summary>
    ''' The only nullable field in this class. It is empty until assigned, and a subclass may set it
    ''' back to Nothing.
    ''' </summary>
    Protected _ContratosVincPlanejamento_coge As Nullable(Of Byte)
    ''' <summary>
    ''' A plain Byte, defaulting to 0 on a default-constructed object, like the other non-nullable
    ''' Byte fields.
    ''' </summary>
    Protected _OrdenarPlanejamentoPorItemServ_coge As Byte
    Protected _ComposicaoEquipesAprovadas_coge As Byte

    Sub New()
    End Sub

    Sub New( _
   ByVal CodGrpEmp_coge As String, _
   ByVal ControlarAditivoContrato_coge As Byte, _
   ByVal ProjecaoContrato_coge As Byte, _
   ByVal ContratosVincPlanejamento_coge As Byte, _
   ByVal OrdenarPlanejamentoPorItemServ_coge As Byte, _
   ByVal ComposicaoEquipesAprovadas_coge As Byte)


        Me.CodGrpEmp_coge = CodGrpEmp_coge
        Me.ControlarAditivoContrato_coge = ControlarAditivoContrato_coge
        Me.ProjecaoContrato_coge = ProjecaoContrato_coge
        ' The setter wraps the Byte into the nullable field, so after this constructor the
        ' ContratosVincPlanejamento_coge getter returns the value passed.
        Me.ContratosVincPlanejamento_coge = ContratosVincPlanejamento_coge
        Me.OrdenarPlanejamentoPorItemServ_coge = OrdenarPlanejamentoPorItemServ_coge
        Me.ComposicaoEquipesAprovadas_coge = ComposicaoEquipesAprovadas_coge

    End Sub

    Public Overridable Property CodGrpEmp_coge() As String
        Get
            Return _CodGrpEmp_coge
        End Get
        Set(ByVal Value As String)
            _CodGrpEmp_coge = Value
        End Set
    End Property
    Public Overridable Property ControlarAditivoContrato_coge() As Byte
        Get
            Return _ControlarAditivoContrato_coge
        End Get
        Set(ByVal Value As Byte)
            _ControlarAditivoContrato_coge = Value
        End Set
    End Property
    Public Overridable Property ProjecaoContrato_coge() As Byte
        Get
            Return _ProjecaoContrato_coge
        End Get
        Set(ByVal Value As Byte)
            _ProjecaoContrato_coge = Value
        End Set
    End Property
    Public Overridable Property ContratosVincPlanejamento_coge() As Byte
        Get
            ' Throws InvalidOperationException when the field is empty, for example after New()
            ' with no later assignment.
            Return _ContratosVincPlanejamento_coge.Value
        End Get
        Set(ByVal Value As Byte)
            _ContratosVincPlanejamento_coge = Value
        End Set
    End Property
    Public Overridable Property OrdenarPlanejamentoPorItemServ_coge() As Byte
        Get
            Return _OrdenarPlanejamentoPorItemServ_coge
        End Get
        Set(ByVal Value As Byte)
            _OrdenarPlanejamentoPorItemServ_coge = Value
        End Set
    End Property
    Public Overridable Property ComposicaoEquipesAprovadas_coge() As Byte
        Get
            Return _ComposicaoEquipesAprovadas_coge
        End Get
        Set(ByVal Value As Byte)
            _ComposicaoEquipesAprovadas_coge = Value
        End Set
    End Property

    Private _columnNames As _ConfigObrasGrupoDeEmpresa.ConfigObrasGrupoDeEmpresaColumnNames
    Function ColumnNames() As _ConfigObrasGrupoDeEmpresa.ConfigObrasGrupoDeEmpresaColumnNames
        ' Built on the first call and reused for every later call on the same instance.
        If _columnNames Is Nothing Then _columnNames = New _ConfigObrasGrupoDeEmpresa.ConfigObrasGrupoDeEmpresaColumnNames
        Return _columnNames
    End Function

End Class
