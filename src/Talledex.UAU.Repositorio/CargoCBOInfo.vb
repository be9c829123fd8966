' Carries three values for one CargoCBO record behind Overridable properties and lazily supplies a
' ColumnNames object. Anexos_Cbo is backed by a Nullable byte, so it alone has to be set before it
' can be read.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient.SqlHelper
Imports Talledex.UAU.DAL.SqlClient.SqlHelperParameterCache

#Region "Info class for table CargoCBO"

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CargoCBOInfo
    Inherits Talledex.UAU.DAL.Info

    ' Constructors...
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the properties, with Me. getting past the same-named parameters, and gives
    ''' Anexos_Cbo a value.
    ''' </summary>
    Public Sub New(ByVal Codigo_Cbo As string, ByVal Descricao_Cbo As string, ByVal Anexos_Cbo As byte)
        Me.Codigo_Cbo = Codigo_Cbo
        Me.Descricao_Cbo = Descricao_Cbo
        Me.Anexos_Cbo = Anexos_Cbo
    End Sub

    ' Public Properties...
    Public Overridable Property Codigo_Cbo As string
        Get
            Return _Codigo_Cbo
        End Get
        Set(ByVal value As string)
            _Codigo_Cbo = value
        End Set
    End Property
    Private _Codigo_Cbo As string

    Public Overridable Property Descricao_Cbo As string
        Get
            Return _Descricao_Cbo
        End Get
        Set(ByVal value As string)
            _Descricao_Cbo = value
        End Set
    End Property
    Private _Descricao_Cbo As string

    Public Overridable Property Anexos_Cbo As byte
        Get
            ' Throws InvalidOperationException if no value was ever set, as after the
            ' parameterless constructor.
            Return _Anexos_Cbo.Value
        End Get
        Set(ByVal value As byte)
            _Anexos_Cbo = CType(value,Nullable(Of byte))
        End Set
    End Property
    Private _Anexos_Cbo As Nullable(Of byte)


    ' Public methods...
Public Overloads Function ColumnNames() As _CargoCBO.CargoCBOColumnNames
' Lazy creation: the first call builds the names object and later calls reuse it.
If _ColumnNames Is Nothing Then
	_ColumnNames = New _CargoCBO.CargoCBOColumnNames()
End If
Return _ColumnNames
End Function

    ' Private variables...
    Private _ColumnNames As _CargoCBO.CargoCBOColumnNames
End Class ' End of CargoCBOInfo

#End Region
