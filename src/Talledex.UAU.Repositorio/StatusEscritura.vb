' Adapts the inherited _StatusEscritura data access to IListable for COM clients. A query loaded
' through CarregarConsulta or loadDefaultView fills the data that QuantidadeRegistros counts and
' Registros returns.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class StatusEscritura
    Inherits _StatusEscritura
    Implements IListable

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property
    ''' <summary>
    ''' Private, so it is reachable only through an IListable reference.
    ''' </summary>
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub

    ''' <summary>
    ''' Kept public and parameterless for COM creation.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            ' Rethrows the original exception with its stack trace unchanged.
            Throw
        End Try
    End Sub
End Class
