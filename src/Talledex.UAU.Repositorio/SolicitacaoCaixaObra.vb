' Makes the generated _SolicitacaoCaixaObra class usable as an IListable. CarregarConsulta and
' loadDefaultView both fill the instance from a raw SQL string. QuantidadeRegistros and the
' privately implemented Registros then report the result.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SolicitacaoCaixaObra
    Inherits _SolicitacaoCaixaObra
    Implements IListable

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property
    ''' <summary>
    ''' Private, so the rows are visible only through the IListable interface.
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
    ''' Performs the same load as CarregarConsulta; the catch only rethrows, so errors reach the
    ''' caller unchanged.
    ''' </summary>
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
