' Carries one record of ten values (Integer, Short, string, Date and Double fields) behind
' Overridable properties on the Info base class, marked for COM with an AutoDual class interface.
' Its backing fields are Protected rather than Private, and none are Nullable. Subclasses can
' therefore read and write them directly. Every value has a type default (0, Nothing or
' #1/1/0001#) from the start.
Imports System.Data.SqlClient

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DepreciacaoMesInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Protected, so a subclass writing these fields directly bypasses any override of the matching
    ''' Overridable setter. Likewise, an overridden getter may return something other than the
    ''' field.
    ''' </summary>
    Protected _NumPat_DepMes As Integer


    ''' <summary>
    ''' Ano_DepMes and Empresa_DepMes are Short, limited to -32768 through 32767.
    ''' </summary>
    Protected _Ano_DepMes As Short


    Protected _Empresa_DepMes As Short


    Protected _NumProc_DepMes As Integer


    Protected _Obra_DepMes As String


    Protected _CodIns_DepMes As String


    ''' <summary>
    ''' Plain Date, so it reads #1/1/0001# until assigned.
    ''' </summary>
    Protected _DataDepreciacao_DepMes As Date


    ''' <summary>
    ''' Valor_DepMes, Taxa_DepMes and ValDiferenca_DepMes are plain Doubles starting at 0. Nothing
    ''' in this class computes one from the others.
    ''' </summary>
    Protected _Valor_DepMes As Double


    Protected _Taxa_DepMes As Double


    Protected _ValDiferenca_DepMes As Double


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns all ten values through the Overridable properties in declaration order. Subclass
    ''' setter overrides therefore run during construction, before the subclass's own constructor
    ''' body.
    ''' </summary>
    Public Sub New(ByVal NumPat_DepMes As Integer, ByVal Ano_DepMes As Short, ByVal Empresa_DepMes As Short, ByVal NumProc_DepMes As Integer, ByVal Obra_DepMes As String, ByVal CodIns_DepMes As String, ByVal DataDepreciacao_DepMes As Date, ByVal Valor_DepMes As Double, ByVal Taxa_DepMes As Double, ByVal ValDiferenca_DepMes As Double)
        Me.NumPat_DepMes = NumPat_DepMes

        Me.Ano_DepMes = Ano_DepMes

        Me.Empresa_DepMes = Empresa_DepMes

        Me.NumProc_DepMes = NumProc_DepMes

        Me.Obra_DepMes = Obra_DepMes

        Me.CodIns_DepMes = CodIns_DepMes

        Me.DataDepreciacao_DepMes = DataDepreciacao_DepMes

        Me.Valor_DepMes = Valor_DepMes

        Me.Taxa_DepMes = Taxa_DepMes

        Me.ValDiferenca_DepMes = ValDiferenca_DepMes

    End Sub

    Public Overridable Property NumPat_DepMes() As Integer
        Get
            Return Me._NumPat_DepMes
        End Get
        Set(ByVal Value As Integer)
            Me._NumPat_DepMes = Value
        End Set
    End Property

    Public Overridable Property Ano_DepMes() As Short
        Get
            Return Me._Ano_DepMes
        End Get
        Set(ByVal Value As Short)
            Me._Ano_DepMes = Value
        End Set
    End Property

    Public Overridable Property Empresa_DepMes() As Short
        Get
            Return Me._Empresa_DepMes
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_DepMes = Value
        End Set
    End Property

    Public Overridable Property NumProc_DepMes() As Integer
        Get
            Return Me._NumProc_DepMes
        End Get
        Set(ByVal Value As Integer)
            Me._NumProc_DepMes = Value
        End Set
    End Property

    Public Overridable Property Obra_DepMes() As String
        Get
            Return Me._Obra_DepMes
        End Get
        Set(ByVal Value As String)
            Me._Obra_DepMes = Value
        End Set
    End Property

    Public Overridable Property CodIns_DepMes() As String
        Get
            Return Me._CodIns_DepMes
        End Get
        Set(ByVal Value As String)
            Me._CodIns_DepMes = Value
        End Set
    End Property

    Public Overridable Property DataDepreciacao_DepMes() As Date
        Get
            Return Me._DataDepreciacao_DepMes
        End Get
        Set(ByVal Value As Date)
            Me._DataDepreciacao_DepMes = Value
        End Set
    End Property

    Public Overridable Property Valor_DepMes() As Double
        Get
            Return Me._Valor_DepMes
        End Get
        Set(ByVal Value As Double)
            Me._Valor_DepMes = Value
        End Set
    End Property

    Public Overridable Property Taxa_DepMes() As Double
        Get
            Return Me._Taxa_DepMes
        End Get
        Set(ByVal Value As Double)
            Me._Taxa_DepMes = Value
        End Set
    End Property

    Public Overridable Property ValDiferenca_DepMes() As Double
        Get
            Return Me._ValDiferenca_DepMes
        End Get
        Set(ByVal Value As Double)
            Me._ValDiferenca_DepMes = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays Private while the data fields are Protected, so subclasses reach the column-names
    ''' object only through ColumnNames.
    ''' </summary>
    Private _columnNames As _DepreciacaoMes.DepreciacaoMesColumnNames

    ''' <summary>
    ''' Fills _columnNames on the first call and returns that same object on every later call.
    ''' </summary>
    Public Function ColumnNames() As _DepreciacaoMes.DepreciacaoMesColumnNames
        If _columnNames Is Nothing Then _columnNames = New _DepreciacaoMes.DepreciacaoMesColumnNames()
        Return _columnNames
    End Function

End Class
