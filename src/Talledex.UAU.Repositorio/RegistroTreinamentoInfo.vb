''' <summary>
''' Holds eight values for one record, four of them (Instrutor_RegTre, DtInicio_RegTre, DtFim_RegTre
''' and Anexos_RegTre) in Nullable fields that start empty. Their getters return .Value, so reading
''' one before it is set throws InvalidOperationException. Their setters always wrap the value, so
''' once assigned a field stays filled. The eight-argument constructor takes plain values and sets
''' every property, so an instance built that way can be read in full. ColumnNames gives a
''' column-names object cached per instance, and AutoDual publishes the public members to COM as a
''' dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistroTreinamentoInfo
    Inherits Talledex.UAU.DAL.Info
#Region "Atributos"
    ''' <summary>
    ''' The fields are Private, so derived classes can reach them only through the Overridable
    ''' properties.
    ''' </summary>
    Private _NumSol_RegTre As Integer
    ''' <summary>
    ''' Starts with no value. Only the setter fills it, and the getter requires that it has been
    ''' filled.
    ''' </summary>
    Private _Instrutor_RegTre As System.Nullable(Of Integer)
    Private _DtInicio_RegTre As System.Nullable(Of Date)
    Private _DtFim_RegTre As System.Nullable(Of Date)
    Private _CargaHor_RegTre As String
    Private _Observacao_RegTre As String
    Private _Emp_RegTre As Short
    Private _Anexos_RegTre As System.Nullable(Of Byte)
#End Region

#Region "Construtores"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each parameter is a non-nullable type, so after this constructor all four Nullable fields
    ''' hold values and none of the getters throws. The assignments go through Overridable setters.
    ''' </summary>
    Public Sub New(ByVal NumSol_RegTre As Integer, ByVal Instrutor_RegTre As Integer, ByVal DtInicio_RegTre As Date, ByVal DtFim_RegTre As Date, ByVal CargaHor_RegTre As String, ByVal Observacao_RegTre As String, ByVal Emp_RegTre As Short, ByVal Anexos_RegTre As Byte)
        MyBase.New()
        Me.NumSol_RegTre = NumSol_RegTre
        Me.Instrutor_RegTre = Instrutor_RegTre
        Me.DtInicio_RegTre = DtInicio_RegTre
        Me.DtFim_RegTre = DtFim_RegTre
        Me.CargaHor_RegTre = CargaHor_RegTre
        Me.Observacao_RegTre = Observacao_RegTre
        Me.Emp_RegTre = Emp_RegTre
        Me.Anexos_RegTre = Anexos_RegTre
    End Sub

#End Region

#Region "Propriedades"
    Public Overridable Property NumSol_RegTre() As Integer
        Get
            Return Me._NumSol_RegTre
        End Get
        Set(ByVal Value As Integer)
            Me._NumSol_RegTre = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the Nullable field as a plain Integer. After New() with no assignment, reading it
    ''' throws InvalidOperationException; after setting it to 7, it returns 7.
    ''' </summary>
    Public Overridable Property Instrutor_RegTre() As Integer
        Get
            Return Me._Instrutor_RegTre.Value
        End Get
        Set(ByVal Value As Integer)
            Me._Instrutor_RegTre = New System.Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property DtInicio_RegTre() As Date
        Get
            Return Me._DtInicio_RegTre.Value
        End Get
        Set(ByVal Value As Date)
            Me._DtInicio_RegTre = New System.Nullable(Of Date)(Value)
        End Set
    End Property

    Public Overridable Property DtFim_RegTre() As Date
        Get
            Return Me._DtFim_RegTre.Value
        End Get
        Set(ByVal Value As Date)
            Me._DtFim_RegTre = New System.Nullable(Of Date)(Value)
        End Set
    End Property

    Public Overridable Property CargaHor_RegTre() As String
        Get
            Return Me._CargaHor_RegTre
        End Get
        Set(ByVal Value As String)
            Me._CargaHor_RegTre = Value
        End Set
    End Property

    Public Overridable Property Observacao_RegTre() As String
        Get
            Return Me._Observacao_RegTre
        End Get
        Set(ByVal Value As String)
            Me._Observacao_RegTre = Value
        End Set
    End Property

    Public Overridable Property Emp_RegTre() As Short
        Get
            Return Me._Emp_RegTre
        End Get
        Set(ByVal Value As Short)
            Me._Emp_RegTre = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as the other Nullable-backed properties. A Byte from 0 to 255 is wrapped on set
    ''' and unwrapped on get, and the getter throws while the field is empty.
    ''' </summary>
    Public Overridable Property Anexos_RegTre() As Byte
        Get
            Return Me._Anexos_RegTre.Value
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_RegTre = New System.Nullable(Of Byte)(Value)
        End Set
    End Property

#End Region

#Region "Metodos"
    ''' <summary>
    ''' The Static local is per instance because the method is not Shared. It is created on the
    ''' first call and returned unchanged on later calls.
    ''' </summary>
    Public Function ColumnNames() As _RegistroTreinamento.RegistroTreinamentoColumnNames
        Static colunas As _RegistroTreinamento.RegistroTreinamentoColumnNames
        If colunas Is Nothing Then colunas = New _RegistroTreinamento.RegistroTreinamentoColumnNames
        Return colunas
    End Function
#End Region
End Class
