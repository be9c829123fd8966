' Makes _PropostaVenda listable through IListable. CarregarConsulta fills the rows from SQL, and
' the two properties then report RowCount and DefaultView.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaVenda
    Inherits _PropostaVenda
    Implements IListable

#Region "Properties"

    Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return Me.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private, so only IListable callers see it; it returns the current DefaultView.
    ''' </summary>
    Private ReadOnly Property IListable_Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

#End Region

#Region "Métodos da Interface"

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub

#End Region

End Class
