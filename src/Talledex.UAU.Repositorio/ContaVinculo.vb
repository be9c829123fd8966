' Implements IListable over _ContaVinculo, so listing code can load any SQL and read the record
' count and result set without knowing this type. CarregarConsulta must run before the count and
' records mean anything.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Repositorio.Classes_Vendas

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContaVinculo
    Inherits _ContaVinculo
    Implements IListable

#Region "IListable"

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private, so it is reachable only through an IListable reference. It hands out the inherited
    ''' DefaultView.
    ''' </summary>
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region

End Class
