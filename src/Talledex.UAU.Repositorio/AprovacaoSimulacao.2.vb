' Implements IListable over the inherited table access, loading from caller SQL and reporting the
' row count and default view.
Imports System.Runtime.InteropServices

''' <summary>
''' OM 40892 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoSimulacao
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoSimulacao
    Inherits _AprovacaoSimulacao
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
    ''' Unlike the private Registros in the sibling classes, this one is Public, so the view can be
    ''' read on the class itself as well as through IListable.
    ''' </summary>
    Public ReadOnly Property Registros() As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        MyBase.LoadFromSql(query)
    End Sub

#End Region

End Class
