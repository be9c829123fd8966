' Carries eight values of one record, mostly plain numbers, decimal-place counts and text, through
' private fields and pass-through properties. Only CodPesNovoBeneficiario is Nullable. Its getter
' throws InvalidOperationException until a value has been set, while every other property reads
' its type default when unassigned. The eight-argument constructor fills all of them through the
' Overridable setters. ColumnNames returns a helper cached on the instance.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._DadosProcParamIntegracao

''' <summary>
''' Public members feed the AutoDual COM class interface, so changing them alters what early-bound
''' COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DadosProcParamIntegracaoInfo
    Inherits Info

#Region "Declarations"
    ''' <summary>
    ''' Private fields, so subclasses must go through MyBase properties and cannot test HasValue on
    ''' the Nullable field.
    ''' </summary>
    Private _Empresa_ProcPar As Int16
    Private _NumProc_ProcPar As Integer
    Private _Obra_ProcPar As String
    ''' <summary>
    ''' Byte decimal-place counts, limited to 0 through 255 and reading 0 when unset.
    ''' </summary>
    Private _CasaDecQtde_ProcPar As Byte
    Private _CasaDecPreco_ProcPar As Byte
    Private _CodDepartamento_ProcPar As String
    Private _Comentario_ProcPar As String
    ''' <summary>
    ''' The only Nullable field. It stays empty under the parameterless constructor.
    ''' </summary>
    Private _CodPesNovoBeneficiario_ProcPar As Nullable(Of Integer)

#End Region

#Region "Properties"

    Public Overridable Property Empresa_ProcPar() As Int16
        Get
            Empresa_ProcPar = Me._Empresa_ProcPar
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_ProcPar = Value
        End Set
    End Property

    Public Overridable Property NumProc_ProcPar() As Integer
        Get
            NumProc_ProcPar = Me._NumProc_ProcPar
        End Get
        Set(ByVal Value As Integer)
            Me._NumProc_ProcPar = Value
        End Set
    End Property

    Public Overridable Property Obra_ProcPar() As String
        Get
            Obra_ProcPar = Me._Obra_ProcPar
        End Get
        Set(ByVal Value As String)
            Me._Obra_ProcPar = Value
        End Set
    End Property

    Public Overridable Property CasaDecQtde_ProcPar() As Byte
        Get
            CasaDecQtde_ProcPar = Me._CasaDecQtde_ProcPar
        End Get
        Set(ByVal Value As Byte)
            Me._CasaDecQtde_ProcPar = Value
        End Set
    End Property

    Public Overridable Property CasaDecPreco_ProcPar() As Byte
        Get
            CasaDecPreco_ProcPar = Me._CasaDecPreco_ProcPar
        End Get
        Set(ByVal Value As Byte)
            Me._CasaDecPreco_ProcPar = Value
        End Set
    End Property

    Public Overridable Property CodDepartamento_ProcPar() As String
        Get
            CodDepartamento_ProcPar = Me._CodDepartamento_ProcPar
        End Get
        Set(ByVal Value As String)
            Me._CodDepartamento_ProcPar = Value
        End Set
    End Property

    Public Overridable Property Comentario_ProcPar() As String
        Get
            Comentario_ProcPar = Me._Comentario_ProcPar
        End Get
        Set(ByVal Value As String)
            Me._Comentario_ProcPar = Value
        End Set
    End Property

    Public Overridable Property CodPesNovoBeneficiario_ProcPar() As Integer
        Get
            ' Unwraps with .Value, so this throws when no beneficiary code has been set. Any set,
            ' including 0, makes it readable.
            CodPesNovoBeneficiario_ProcPar = Me._CodPesNovoBeneficiario_ProcPar.Value
        End Get
        Set(ByVal Value As Integer)
            Me._CodPesNovoBeneficiario_ProcPar = Value
        End Set
    End Property


#End Region

#Region "Constructors"
    ''' <summary>
    ''' The strings stay Nothing, the numbers 0, and CodPesNovoBeneficiario empty, so its getter
    ''' throws until assigned.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The Integer argument always makes CodPesNovoBeneficiario present, so this constructor cannot
    ''' leave it empty.
    ''' </summary>
    Public Sub New(ByVal Empresa_ProcPar As Int16, ByVal NumProc_ProcPar As Integer, ByVal Obra_ProcPar As String, ByVal CasaDecQtde_ProcPar As Byte, ByVal CasaDecPreco_ProcPar As Byte, ByVal CodDepartamento_ProcPar As String, ByVal Comentario_ProcPar As String, ByVal CodPesNovoBeneficiario_ProcPar As Integer)
        Me.Empresa_ProcPar = Empresa_ProcPar
        Me.NumProc_ProcPar = NumProc_ProcPar
        Me.Obra_ProcPar = Obra_ProcPar
        Me.CasaDecQtde_ProcPar = CasaDecQtde_ProcPar
        Me.CasaDecPreco_ProcPar = CasaDecPreco_ProcPar
        Me.CodDepartamento_ProcPar = CodDepartamento_ProcPar
        Me.Comentario_ProcPar = Comentario_ProcPar
        Me.CodPesNovoBeneficiario_ProcPar = CodPesNovoBeneficiario_ProcPar
    End Sub

#End Region


#Region "ColumnNames"
    ''' <summary>
    ''' Nothing until the first ColumnNames call, then it holds the one helper for this instance.
    ''' </summary>
    Private _columnNames As _DadosProcParamIntegracao.DadosProcParamIntegracaoColumnNames
    Public Function ColumnNames() As DadosProcParamIntegracaoColumnNames
        If (_columnNames Is Nothing) Then
            _columnNames = New DadosProcParamIntegracaoColumnNames
        End If
        Return _columnNames
    End Function

#End Region

End Class
