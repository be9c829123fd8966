' Lets IListable consumers fill the generated _SaidaRequisicaoEstoqueMob class from a SQL string
' with CarregarConsulta, then read its base RowCount and DefaultView.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SaidaRequisicaoEstoqueMob
    Inherits _SaidaRequisicaoEstoqueMob
    Implements IListable


    Public Sub New()

    End Sub
    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property
    ''' <summary>
    ''' Implemented privately, so the rows are reachable only through an IListable reference.
    ''' </summary>
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub

End Class
