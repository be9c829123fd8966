' Lets list code treat _ParcelasCampanhaDevolvidas through IListable. CarregarConsulta loads any
' SQL via LoadFromSql, after which QuantidadeRegistros and Registros report the inherited RowCount
' and DefaultView.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Repositorio.Classes_Vendas

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ParcelasCampanhaDevolvidas
    Inherits _ParcelasCampanhaDevolvidas
    Implements IListable

#Region "IListable"

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private, so only callers holding an IListable reference can read it.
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
