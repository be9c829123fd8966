' Carries two values for one CategComentAtendimentoUAUWEB record behind Overridable properties
' with private backing fields, and lazily supplies a ColumnNames object. Neither field is
' Nullable, so unset reads give 0 or Nothing.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient.SqlHelper
Imports Talledex.UAU.DAL.SqlClient.SqlHelperParameterCache

#Region "Info class for table CategComentAtendimentoUAUWEB"

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CategComentAtendimentoUAUWEBInfo
    Inherits Talledex.UAU.DAL.Info

    ' Constructors...
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Me. targets the properties, which share their names with the parameters.
    ''' </summary>
    Public Sub New(ByVal NumCfgAtdWeb_CatAtdWeb As int32, ByVal CodComentario_CatAtdWeb As string)
        Me.NumCfgAtdWeb_CatAtdWeb = NumCfgAtdWeb_CatAtdWeb
        Me.CodComentario_CatAtdWeb = CodComentario_CatAtdWeb
    End Sub

    ' Public Properties...
    Public Overridable Property NumCfgAtdWeb_CatAtdWeb As int32
        Get
            Return _NumCfgAtdWeb_CatAtdWeb
        End Get
        Set(ByVal value As int32)
            _NumCfgAtdWeb_CatAtdWeb = value
        End Set
    End Property
    Private _NumCfgAtdWeb_CatAtdWeb As int32

    Public Overridable Property CodComentario_CatAtdWeb As string
        Get
            Return _CodComentario_CatAtdWeb
        End Get
        Set(ByVal value As string)
            _CodComentario_CatAtdWeb = value
        End Set
    End Property
    Private _CodComentario_CatAtdWeb As string


    ' Public methods...
Public Overloads Function ColumnNames() As _CategComentAtendimentoUAUWEB.CategComentAtendimentoUAUWEBColumnNames
' Built on first use and cached, so repeated calls return one object.
If _ColumnNames Is Nothing Then
	_ColumnNames = New _CategComentAtendimentoUAUWEB.CategComentAtendimentoUAUWEBColumnNames()
End If
Return _ColumnNames
End Function

    ' Private variables...
    Private _ColumnNames As _CategComentAtendimentoUAUWEB.CategComentAtendimentoUAUWEBColumnNames
End Class ' End of CategComentAtendimentoUAUWEBInfo

#End Region
