Option Strict On
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' Repositório de parcelas do modelo de venda.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ModVenParcela
    Inherits _ModVenParcela
    Implements IListable

    ''' <summary>
    ''' Resgata a quantidade de registros de parcelas de modelos de venda.
    ''' </summary>
    Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            ' Count of records in the loaded default view. ExtensionModule uses it as the number
            ' of rows to convert.
            Return RowCount
        End Get
    End Property

    ''' <summary>
    ''' Resgata os registros de parcelas de modelos de venda.
    ''' </summary>
    Public ReadOnly Property Registros As UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    ''' <summary>
    ''' Carrega a view padrão com uma consulta SQL pré-definida.
    ''' </summary>
    ''' <param name="query">Consulta SQL.</param>
    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        ' Replaces the current default view with the result of the given query.
        LoadFromSql(query)
    End Sub

    ''' <summary>
    ''' Carrega parcelas de um modelo de venda específico.
    ''' </summary>
    ''' <param name="codigoModeloVenda">Código do modelo de venda.</param>
    Public Sub LoadByModeloVenda(codigoModeloVenda As Integer)
        Try
            ' Clears criteria left from an earlier load so they are not ANDed with the model code.
            Where.WhereClauseReset()
            Where.NumMven_MvPar.Value = codigoModeloVenda
            ' Only the model code is set after the reset, so it is the sole filter.
            Query.Load("AND")
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
