' Carries four values for one CategComentTipoAtendimento record behind Overridable properties with
' private backing fields, and lazily supplies a ColumnNames object. All fields are plain types, so
' the getters never throw: unset reads return Nothing, 0 or DateTime.MinValue.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient.SqlHelper
Imports Talledex.UAU.DAL.SqlClient.SqlHelperParameterCache

#Region "Info class for table CategComentTipoAtendimento"

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CategComentTipoAtendimentoInfo
    Inherits Talledex.UAU.DAL.Info

    ' Constructors...
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns each value through its property, with Me. resolving the clash with the same-named
    ''' parameters.
    ''' </summary>
    Public Sub New(ByVal NumCger_ccta As string, ByVal TipoAtendimento_ccta As byte, ByVal DataCad_ccta As DateTime, ByVal UsrCad_ccta As string)
        Me.NumCger_ccta = NumCger_ccta
        Me.TipoAtendimento_ccta = TipoAtendimento_ccta
        Me.DataCad_ccta = DataCad_ccta
        Me.UsrCad_ccta = UsrCad_ccta
    End Sub

    ' Public Properties...
    Public Overridable Property NumCger_ccta As string
        Get
            Return _NumCger_ccta
        End Get
        Set(ByVal value As string)
            _NumCger_ccta = value
        End Set
    End Property
    Private _NumCger_ccta As string

    Public Overridable Property TipoAtendimento_ccta As byte
        Get
            Return _TipoAtendimento_ccta
        End Get
        Set(ByVal value As byte)
            _TipoAtendimento_ccta = value
        End Set
    End Property
    ''' <summary>
    ''' Byte field, so only 0 to 255 fit.
    ''' </summary>
    Private _TipoAtendimento_ccta As byte

    Public Overridable Property DataCad_ccta As DateTime
        Get
            Return _DataCad_ccta
        End Get
        Set(ByVal value As DateTime)
            _DataCad_ccta = value
        End Set
    End Property
    ''' <summary>
    ''' Not Nullable, unlike the DataCad fields in CargosInfo and CategoriaMixInfo, so an unset
    ''' value reads as DateTime.MinValue.
    ''' </summary>
    Private _DataCad_ccta As DateTime

    Public Overridable Property UsrCad_ccta As string
        Get
            Return _UsrCad_ccta
        End Get
        Set(ByVal value As string)
            _UsrCad_ccta = value
        End Set
    End Property
    Private _UsrCad_ccta As string


    ' Public methods...
Public Overloads Function ColumnNames() As _CategComentTipoAtendimento.CategComentTipoAtendimentoColumnNames
' Created lazily once per instance and reused on later calls.
If _ColumnNames Is Nothing Then
	_ColumnNames = New _CategComentTipoAtendimento.CategComentTipoAtendimentoColumnNames()
End If
Return _ColumnNames
End Function

    ' Private variables...
    Private _ColumnNames As _CategComentTipoAtendimento.CategComentTipoAtendimentoColumnNames
End Class ' End of CategComentTipoAtendimentoInfo

#End Region
