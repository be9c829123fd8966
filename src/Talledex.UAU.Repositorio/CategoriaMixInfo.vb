' Carries five values for one CategoriaMix record behind Overridable properties with private
' backing fields, and lazily supplies a ColumnNames object. DataCad_mix alone is Nullable, so it
' must be set before it is read; the others return type defaults when unset.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient.SqlHelper
Imports Talledex.UAU.DAL.SqlClient.SqlHelperParameterCache

#Region "Info class for table CategoriaMix"

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CategoriaMixInfo
    Inherits Talledex.UAU.DAL.Info

    ' Constructors...
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through Me.Property so the same-named parameters do not shadow the targets;
    ''' DataCad_mix gets its value here.
    ''' </summary>
    Public Sub New(ByVal Num_mix As int32, ByVal Desc_mix As string, ByVal AtInat_mix As boolean, ByVal DataCad_mix As DateTime, ByVal UsrCad_mix As string)
        Me.Num_mix = Num_mix
        Me.Desc_mix = Desc_mix
        Me.AtInat_mix = AtInat_mix
        Me.DataCad_mix = DataCad_mix
        Me.UsrCad_mix = UsrCad_mix
    End Sub

    ' Public Properties...
    Public Overridable Property Num_mix As int32
        Get
            Return _Num_mix
        End Get
        Set(ByVal value As int32)
            _Num_mix = value
        End Set
    End Property
    Private _Num_mix As int32

    Public Overridable Property Desc_mix As string
        Get
            Return _Desc_mix
        End Get
        Set(ByVal value As string)
            _Desc_mix = value
        End Set
    End Property
    Private _Desc_mix As string

    Public Overridable Property AtInat_mix As boolean
        Get
            Return _AtInat_mix
        End Get
        Set(ByVal value As boolean)
            _AtInat_mix = value
        End Set
    End Property
    ''' <summary>
    ''' Boolean here, while the AtInat fields of CargosInfo and CargoEmpresaInfo are bytes; it reads
    ''' False until set.
    ''' </summary>
    Private _AtInat_mix As boolean

    Public Overridable Property DataCad_mix As DateTime
        Get
            ' Throws InvalidOperationException if no date was stored, rather than returning a
            ' default date.
            Return _DataCad_mix.Value
        End Get
        Set(ByVal value As DateTime)
            _DataCad_mix = CType(value,Nullable(Of DateTime))
        End Set
    End Property
    Private _DataCad_mix As Nullable(Of DateTime)

    Public Overridable Property UsrCad_mix As string
        Get
            Return _UsrCad_mix
        End Get
        Set(ByVal value As string)
            _UsrCad_mix = value
        End Set
    End Property
    Private _UsrCad_mix As string


    ' Public methods...
Public Overloads Function ColumnNames() As _CategoriaMix.CategoriaMixColumnNames
' Built lazily; the cached object is returned on every later call.
If _ColumnNames Is Nothing Then
	_ColumnNames = New _CategoriaMix.CategoriaMixColumnNames()
End If
Return _ColumnNames
End Function

    ' Private variables...
    Private _ColumnNames As _CategoriaMix.CategoriaMixColumnNames
End Class ' End of CategoriaMixInfo

#End Region
