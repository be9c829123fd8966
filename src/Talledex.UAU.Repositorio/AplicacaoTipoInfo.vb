' A data object for a record with _aplt fields: five String auto-properties filled by the
' constructor, and a column-names object from the DAL that is created lazily and cached per
' instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AplicacaoTipoInfo
    Inherits Info
    ''' <summary>
    ''' The empty parentheses are optional syntax; these are ordinary auto-properties, Nothing until
    ''' set.
    ''' </summary>
    Public Overridable Property CodTipoApl_aplt() As String
    Public Overridable Property Descr_aplt() As String
    Public Overridable Property CodMovAplic_aplt() As String
    Public Overridable Property CodMovResg_aplt() As String
    Public Overridable Property CodMovRend_aplt() As String
    Sub New()
    End Sub
    'Construtor para popular o objeto a partir do Banco de Dados
    Sub New(ByVal CodTipoApl_aplt As String, ByVal Descr_aplt As String, ByVal CodMovAplic_aplt As String, ByVal CodMovResg_aplt As String, ByVal CodMovRend_aplt As String)
        Me.CodTipoApl_aplt = CodTipoApl_aplt
        Me.Descr_aplt = Descr_aplt
        Me.CodMovAplic_aplt = CodMovAplic_aplt
        Me.CodMovResg_aplt = CodMovResg_aplt
        Me.CodMovRend_aplt = CodMovRend_aplt
    End Sub

    'columnNames
    Private columnNames_AplicacaoTipo As _AplicacaoTipo.AplicacaoTipoColumnNames
    ''' <summary>
    ''' Builds the column-names object on the first call only; later calls return the cached one.
    ''' </summary>
    Public Function ColumnNames() As _AplicacaoTipo.AplicacaoTipoColumnNames
        If columnNames_AplicacaoTipo Is Nothing Then
            columnNames_AplicacaoTipo = New _AplicacaoTipo.AplicacaoTipoColumnNames
        End If
        Return columnNames_AplicacaoTipo
    End Function

End Class
