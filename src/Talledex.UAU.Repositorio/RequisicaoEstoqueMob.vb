' Lets IListable consumers fill the generated _RequisicaoEstoqueMob class from a SQL string with
' CarregarConsulta, then read the base RowCount and DefaultView.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RequisicaoEstoqueMob
    Inherits _RequisicaoEstoqueMob
    Implements IListable


    Public Sub New()

    End Sub
    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property
    ''' <summary>
    ''' Implemented privately, so it is visible only through the IListable interface.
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
