' Carries three values for one CategoriasdeAplicacao record behind Overridable properties with
' private backing fields, and lazily supplies a ColumnNames object. Anexos_capl is a Nullable
' byte, so it must be set before it can be read.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient.SqlHelper
Imports Talledex.UAU.DAL.SqlClient.SqlHelperParameterCache

#Region "Info class for table CategoriasdeAplicacao"

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CategoriasdeAplicacaoInfo
    Inherits Talledex.UAU.DAL.Info

    ' Constructors...
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Setting through the properties with Me. gives Anexos_capl a value, so every getter is
    ''' readable afterwards.
    ''' </summary>
    Public Sub New(ByVal CodCategAplic_capl As int16, ByVal Descr_capl As string, ByVal Anexos_capl As byte)
        Me.CodCategAplic_capl = CodCategAplic_capl
        Me.Descr_capl = Descr_capl
        Me.Anexos_capl = Anexos_capl
    End Sub

    ' Public Properties...
    Public Overridable Property CodCategAplic_capl As int16
        Get
            Return _CodCategAplic_capl
        End Get
        Set(ByVal value As int16)
            _CodCategAplic_capl = value
        End Set
    End Property
    ''' <summary>
    ''' Int16, so codes outside -32768 to 32767 cannot be stored.
    ''' </summary>
    Private _CodCategAplic_capl As int16

    Public Overridable Property Descr_capl As string
        Get
            Return _Descr_capl
        End Get
        Set(ByVal value As string)
            _Descr_capl = value
        End Set
    End Property
    Private _Descr_capl As string

    Public Overridable Property Anexos_capl As byte
        Get
            ' Throws InvalidOperationException when no value was set.
            Return _Anexos_capl.Value
        End Get
        Set(ByVal value As byte)
            _Anexos_capl = CType(value,Nullable(Of byte))
        End Set
    End Property
    Private _Anexos_capl As Nullable(Of byte)


    ' Public methods...
Public Overloads Function ColumnNames() As _CategoriasdeAplicacao.CategoriasdeAplicacaoColumnNames
' The first call creates the names object; later calls reuse it.
If _ColumnNames Is Nothing Then
	_ColumnNames = New _CategoriasdeAplicacao.CategoriasdeAplicacaoColumnNames()
End If
Return _ColumnNames
End Function

    ' Private variables...
    Private _ColumnNames As _CategoriasdeAplicacao.CategoriasdeAplicacaoColumnNames
End Class ' End of CategoriasdeAplicacaoInfo

#End Region
