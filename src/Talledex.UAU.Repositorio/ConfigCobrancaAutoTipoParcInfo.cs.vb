' Holds one row linking an automatic billing configuration number to a single TipoParGerar_ccatp
' string, with the registering user and time. These are kept as private fields behind Overridable
' pass-through properties. ColumnNames returns a column-name object created once per instance. The
' class matches ConfigCobrancaAutoTipoParcGrupoInfo without the TipoParAgrupar value.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Columns
Imports System.Runtime.InteropServices
Imports System.collections.generic
Imports System.reflection
Imports System.collections.objectmodel
Imports Talledex.UAU.Exceptions

''' <summary>
''' AutoDual generates a dual COM interface from the public members, so their layout is what COM
''' clients bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigCobrancaAutoTipoParcInfo
    Inherits Info

    Private _NumCca_ccatp As Int32
    Private _TipoParGerar_ccatp As String
    Private _UsrCad_ccatp As String
    Private _DataCad_ccatp As DateTime

    ''' <summary>
    ''' Leaves NumCca_ccatp at 0, both strings at Nothing and DataCad_ccatp at DateTime.MinValue.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(NumCca_ccatp As Int32, TipoParGerar_ccatp As String, UsrCad_ccatp As String, DataCad_ccatp As DateTime)
        Me.NumCca_ccatp = NumCca_ccatp
        Me.TipoParGerar_ccatp = TipoParGerar_ccatp
        Me.UsrCad_ccatp = UsrCad_ccatp
        Me.DataCad_ccatp = DataCad_ccatp
    End Sub

    Public Overridable Property NumCca_ccatp As Int32
        Get
            Return Me._NumCca_ccatp
        End Get
        Set(value As Int32)
            Me._NumCca_ccatp = value
        End Set
    End Property

    Public Overridable Property TipoParGerar_ccatp As String
        Get
            Return Me._TipoParGerar_ccatp
        End Get
        Set(value As String)
            Me._TipoParGerar_ccatp = value
        End Set
    End Property

    Public Overridable Property UsrCad_ccatp As String
        Get
            Return Me._UsrCad_ccatp
        End Get
        Set(value As String)
            Me._UsrCad_ccatp = value
        End Set
    End Property

    Public Overridable Property DataCad_ccatp As DateTime
        Get
            Return Me._DataCad_ccatp
        End Get
        Set(value As DateTime)
            Me._DataCad_ccatp = value
        End Set
    End Property

    Private c_c_a_tP_columnNamesField As _ConfigCobrancaAutoTipoParc.ConfigCobrancaAutoTipoParcColumnNames

    ''' <summary>
    ''' Retorna um objeto com o nome das colunas da tabela.
    ''' </summary>
    Public Function ColumnNames() As _ConfigCobrancaAutoTipoParc.ConfigCobrancaAutoTipoParcColumnNames
        ' The first call finds the field Nothing and creates the object; each later call skips
        ' this step and returns the stored one.
        If (Me.c_c_a_tP_columnNamesField Is Nothing) Then
            Me.c_c_a_tP_columnNamesField = New _ConfigCobrancaAutoTipoParc.ConfigCobrancaAutoTipoParcColumnNames
        End If
        Return Me.c_c_a_tP_columnNamesField
    End Function

End Class
