' Its only role beyond the inherited table access is IListable: the count comes from RowCount, the
' view from DefaultView, and loading goes through LoadFromSql with caller SQL.
Imports System.Runtime.InteropServices

''' <summary>
''' OM 32345 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoRequisicaoEstoqueMob
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoRequisicaoEstoqueMob
    Inherits _AprovacaoRequisicaoEstoqueMob
    Implements IListable

    '.: Construtor :.
    Public Sub New()
    End Sub

#Region "Interfaces Implementadas"

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private, so the view can be reached only through an IListable reference.
    ''' </summary>
    Private ReadOnly Property Registros() As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        MyBase.LoadFromSql(query)
    End Sub
#End Region

End Class
