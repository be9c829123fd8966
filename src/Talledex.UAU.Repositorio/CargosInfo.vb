' Carries ten values for one Cargos record behind Overridable properties with private backing
' fields, and lazily supplies a ColumnNames object. Anexos_cad, DataCad_cad and DataAlt_cad use
' Nullable backing fields, so each must be set before it is read. The other seven return their
' type default when unset. The full constructor sets all ten at once.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient.SqlHelper
Imports Talledex.UAU.DAL.SqlClient.SqlHelperParameterCache

#Region "Info class for table Cargos"

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CargosInfo
    Inherits Talledex.UAU.DAL.Info

    ' Constructors...
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigning through Me.Property both gets past the same-named parameter and lets derived
    ''' overrides run. After this call, all three Nullable fields hold a value.
    ''' </summary>
    Public Sub New(ByVal Cod_cad As string, ByVal Descr_cad As string, ByVal Anexos_cad As byte, ByVal Atributos_cad As string, ByVal UsrCad_cad As string, ByVal DataCad_cad As DateTime, ByVal UsrAlt_cad As string, ByVal DataAlt_cad As DateTime, ByVal AtInat_Cad As byte, ByVal CodCbo_Cad As string)
        Me.Cod_cad = Cod_cad
        Me.Descr_cad = Descr_cad
        Me.Anexos_cad = Anexos_cad
        Me.Atributos_cad = Atributos_cad
        Me.UsrCad_cad = UsrCad_cad
        Me.DataCad_cad = DataCad_cad
        Me.UsrAlt_cad = UsrAlt_cad
        Me.DataAlt_cad = DataAlt_cad
        Me.AtInat_Cad = AtInat_Cad
        Me.CodCbo_Cad = CodCbo_Cad
    End Sub

    ' Public Properties...
    Public Overridable Property Cod_cad As string
        Get
            Return _Cod_cad
        End Get
        Set(ByVal value As string)
            _Cod_cad = value
        End Set
    End Property
    Private _Cod_cad As string

    Public Overridable Property Descr_cad As string
        Get
            Return _Descr_cad
        End Get
        Set(ByVal value As string)
            _Descr_cad = value
        End Set
    End Property
    Private _Descr_cad As string

    Public Overridable Property Anexos_cad As byte
        Get
            ' Throws InvalidOperationException when no value was stored, rather than returning 0.
            Return _Anexos_cad.Value
        End Get
        Set(ByVal value As byte)
            ' CType wraps the byte; for example, 2 becomes a Nullable with HasValue True and Value
            ' 2.
            _Anexos_cad = CType(value,Nullable(Of byte))
        End Set
    End Property
    Private _Anexos_cad As Nullable(Of byte)

    Public Overridable Property Atributos_cad As string
        Get
            Return _Atributos_cad
        End Get
        Set(ByVal value As string)
            _Atributos_cad = value
        End Set
    End Property
    Private _Atributos_cad As string

    Public Overridable Property UsrCad_cad As string
        Get
            Return _UsrCad_cad
        End Get
        Set(ByVal value As string)
            _UsrCad_cad = value
        End Set
    End Property
    Private _UsrCad_cad As string

    Public Overridable Property DataCad_cad As DateTime
        Get
            ' DataCad_cad and DataAlt_cad both use this pattern, so reading either one after the
            ' parameterless constructor throws InvalidOperationException.
            Return _DataCad_cad.Value
        End Get
        Set(ByVal value As DateTime)
            _DataCad_cad = CType(value,Nullable(Of DateTime))
        End Set
    End Property
    Private _DataCad_cad As Nullable(Of DateTime)

    Public Overridable Property UsrAlt_cad As string
        Get
            Return _UsrAlt_cad
        End Get
        Set(ByVal value As string)
            _UsrAlt_cad = value
        End Set
    End Property
    Private _UsrAlt_cad As string

    Public Overridable Property DataAlt_cad As DateTime
        Get
            Return _DataAlt_cad.Value
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_cad = CType(value,Nullable(Of DateTime))
        End Set
    End Property
    Private _DataAlt_cad As Nullable(Of DateTime)

    Public Overridable Property AtInat_Cad As byte
        Get
            Return _AtInat_Cad
        End Get
        Set(ByVal value As byte)
            _AtInat_Cad = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike Anexos_cad, this byte field is not Nullable and reads 0 until set.
    ''' </summary>
    Private _AtInat_Cad As byte

    Public Overridable Property CodCbo_Cad As string
        Get
            Return _CodCbo_Cad
        End Get
        Set(ByVal value As string)
            _CodCbo_Cad = value
        End Set
    End Property
    Private _CodCbo_Cad As string


    ' Public methods...
Public Overloads Function ColumnNames() As _Cargos.CargosColumnNames
' Lazy creation keeps one names object per instance; the first call builds it.
If _ColumnNames Is Nothing Then
	_ColumnNames = New _Cargos.CargosColumnNames()
End If
Return _ColumnNames
End Function

    ' Private variables...
    Private _ColumnNames As _Cargos.CargosColumnNames
End Class ' End of CargosInfo

#End Region
