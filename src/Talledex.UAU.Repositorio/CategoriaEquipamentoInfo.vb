' Carries four values for one CategoriaEquipamento record behind Overridable properties with
' private backing fields, and lazily supplies a ColumnNames object. DataAlt_CatEqu is backed by a
' Nullable DateTime, so it must be set before it is read; the other three return type defaults.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient.SqlHelper
Imports Talledex.UAU.DAL.SqlClient.SqlHelperParameterCache

#Region "Info class for table CategoriaEquipamento"

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CategoriaEquipamentoInfo
    Inherits Talledex.UAU.DAL.Info

    ' Constructors...
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Going through the properties gives DataAlt_CatEqu a value, so after this constructor every
    ''' getter can be read.
    ''' </summary>
    Public Sub New(ByVal Codigo_CatEqu As int32, ByVal DescCategoria_CatEqu As string, ByVal DataAlt_CatEqu As DateTime, ByVal UsrAlt_CatEqu As string)
        Me.Codigo_CatEqu = Codigo_CatEqu
        Me.DescCategoria_CatEqu = DescCategoria_CatEqu
        Me.DataAlt_CatEqu = DataAlt_CatEqu
        Me.UsrAlt_CatEqu = UsrAlt_CatEqu
    End Sub

    ' Public Properties...
    Public Overridable Property Codigo_CatEqu As int32
        Get
            Return _Codigo_CatEqu
        End Get
        Set(ByVal value As int32)
            _Codigo_CatEqu = value
        End Set
    End Property
    Private _Codigo_CatEqu As int32

    Public Overridable Property DescCategoria_CatEqu As string
        Get
            Return _DescCategoria_CatEqu
        End Get
        Set(ByVal value As string)
            _DescCategoria_CatEqu = value
        End Set
    End Property
    Private _DescCategoria_CatEqu As string

    Public Overridable Property DataAlt_CatEqu As DateTime
        Get
            ' Throws InvalidOperationException when never set, as after the parameterless
            ' constructor.
            Return _DataAlt_CatEqu.Value
        End Get
        Set(ByVal value As DateTime)
            ' Any DateTime, DateTime.MinValue included, becomes a present value.
            _DataAlt_CatEqu = CType(value,Nullable(Of DateTime))
        End Set
    End Property
    Private _DataAlt_CatEqu As Nullable(Of DateTime)

    Public Overridable Property UsrAlt_CatEqu As string
        Get
            Return _UsrAlt_CatEqu
        End Get
        Set(ByVal value As string)
            _UsrAlt_CatEqu = value
        End Set
    End Property
    Private _UsrAlt_CatEqu As string


    ' Public methods...
Public Overloads Function ColumnNames() As _CategoriaEquipamento.CategoriaEquipamentoColumnNames
' Created on the first call, then returned from the cache.
If _ColumnNames Is Nothing Then
	_ColumnNames = New _CategoriaEquipamento.CategoriaEquipamentoColumnNames()
End If
Return _ColumnNames
End Function

    ' Private variables...
    Private _ColumnNames As _CategoriaEquipamento.CategoriaEquipamentoColumnNames
End Class ' End of CategoriaEquipamentoInfo

#End Region
