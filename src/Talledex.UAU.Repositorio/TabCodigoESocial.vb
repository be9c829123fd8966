' Wraps the generated _TabCodigoESocial class for IListable consumers. CarregarConsulta and
' loadDefaultView both fill the instance from a raw SQL string, and QuantidadeRegistros and the
' private Registros then read the loaded rows. The nested TipoTabela enum gives named values for
' the reference-table number, so callers need not pass a bare 13.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TabCodigoESocial
    Inherits _TabCodigoESocial
    Implements IListable

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property
    ''' <summary>
    ''' Private, so these rows are reachable only through an IListable reference.
    ''' </summary>
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Performs the same load as CarregarConsulta; the catch only rethrows, leaving the exception
    ''' unchanged for the caller.
    ''' </summary>
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Tipo_tces: the reference table a code belongs to, as EnumCodigoReferencia numbers them (13
    ''' the types of accident location).
    ''' </summary>
    Public Enum TipoTabela
        TipoLocalAcidente = 13
    End Enum
End Class
