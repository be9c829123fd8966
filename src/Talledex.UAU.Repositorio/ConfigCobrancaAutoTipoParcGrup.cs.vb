' Holds one row linking an automatic billing configuration number to two strings,
' TipoParGerar_ccatpg and TipoParAgrupar_ccatpg, together with who registered it and when. Fields
' are private and reached through Overridable pass-through properties, and ColumnNames hands out a
' cached column-name object. The class differs from ConfigCobrancaAutoTipoParcInfo only by the
' extra TipoParAgrupar_ccatpg value and its own column-name type.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Columns
Imports System.Runtime.InteropServices
Imports System.collections.generic
Imports System.reflection
Imports System.collections.objectmodel
Imports Talledex.UAU.Exceptions

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigCobrancaAutoTipoParcGrupoInfo
    Inherits Info

    Private _NumCca_ccatpg As Int32
    Private _TipoParGerar_ccatpg As String
    Private _TipoParAgrupar_ccatpg As String
    Private _UsrCad_ccatpg As String
    Private _DataCad_ccatpg As DateTime

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The two type strings are adjacent String parameters, so passing them in the wrong order
    ''' compiles and silently swaps them. Both are stored as given, including Nothing or empty.
    ''' </summary>
    Public Sub New(NumCca_ccatpg As Int32, TipoParGerar_ccatpg As String, TipoParAgrupar_ccatpg As String, UsrCad_ccatpg As String, DataCad_ccatpg As DateTime)
        Me.NumCca_ccatpg = NumCca_ccatpg
        Me.TipoParGerar_ccatpg = TipoParGerar_ccatpg
        Me.TipoParAgrupar_ccatpg = TipoParAgrupar_ccatpg
        Me.UsrCad_ccatpg = UsrCad_ccatpg
        Me.DataCad_ccatpg = DataCad_ccatpg
    End Sub

    Public Overridable Property NumCca_ccatpg As Int32
        Get
            Return Me._NumCca_ccatpg
        End Get
        Set(value As Int32)
            Me._NumCca_ccatpg = value
        End Set
    End Property

    Public Overridable Property TipoParGerar_ccatpg As String
        Get
            Return Me._TipoParGerar_ccatpg
        End Get
        Set(value As String)
            Me._TipoParGerar_ccatpg = value
        End Set
    End Property

    ''' <summary>
    ''' TipoParAgrupar_ccatpg is never compared with TipoParGerar_ccatpg here, so equal or empty
    ''' values are both accepted.
    ''' </summary>
    Public Overridable Property TipoParAgrupar_ccatpg As String
        Get
            Return Me._TipoParAgrupar_ccatpg
        End Get
        Set(value As String)
            Me._TipoParAgrupar_ccatpg = value
        End Set
    End Property

    Public Overridable Property UsrCad_ccatpg As String
        Get
            Return Me._UsrCad_ccatpg
        End Get
        Set(value As String)
            Me._UsrCad_ccatpg = value
        End Set
    End Property

    Public Overridable Property DataCad_ccatpg As DateTime
        Get
            Return Me._DataCad_ccatpg
        End Get
        Set(value As DateTime)
            Me._DataCad_ccatpg = value
        End Set
    End Property

    Private c_c_a_tPGpg_columnNamesField As _ConfigCobrancaAutoTipoParcGrupo.ConfigCobrancaAutoTipoParcGrupoColumnNames

    ''' <summary>
    ''' Creates the column-name object on first use and returns the cached one after that.
    ''' </summary>
    Public Function ColumnNames() As _ConfigCobrancaAutoTipoParcGrupo.ConfigCobrancaAutoTipoParcGrupoColumnNames
        If (Me.c_c_a_tPGpg_columnNamesField Is Nothing) Then
            Me.c_c_a_tPGpg_columnNamesField = New _ConfigCobrancaAutoTipoParcGrupo.ConfigCobrancaAutoTipoParcGrupoColumnNames
        End If
        Return Me.c_c_a_tPGpg_columnNamesField
    End Function

End Class
