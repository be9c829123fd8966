' Makes the generated _RequisicaoCompra class usable as an IListable. CarregarConsulta and
' loadDefaultView both fill the instance from a raw SQL string. After that, QuantidadeRegistros
' and the privately implemented Registros report what was loaded.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RequisicaoCompra
    Inherits _RequisicaoCompra
    Implements IListable

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property
    ''' <summary>
    ''' Private, so list code can reach these rows only through an IListable reference.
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
    ''' Performs the same load as CarregarConsulta; the catch only rethrows, so callers see the
    ''' original exception.
    ''' </summary>
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
