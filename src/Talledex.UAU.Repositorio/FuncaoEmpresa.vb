' Extends _FuncaoEmpresa with IListable support and several lookups of a function's company
' records. ConsultarPorChave is the core query: it resolves a company to its headquarters through
' EmpRH and returns a new, loaded FuncaoEmpresa. ConsultarFuncaoEmpPorChave turns that result into
' a FuncaoEmpresaInfo, or Nothing when it is empty. ConsultarFuncaoEmpPorFuncao also queries a new
' instance. CarregarPorEmpresa, CarregarConsulta and loadDefaultView load rows into this instance
' instead, and the IListable members then expose those rows.
Imports System.Collections.Generic
Imports System.Data
Imports System.Text
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports UAUADODB
Imports CollectionsSpec = System.Collections.Specialized

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FuncaoEmpresa
    Inherits _FuncaoEmpresa
    Implements IListable

#Region "IListable"
    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return Me.RowCount
        End Get
    End Property

    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Dim list As ListDictionary = Nothing
        Me.LoadFromSql(query, list, CommandTypeEnum.adCmdText)
    End Sub
#End Region

    Public Sub New()
        MyBase.New

    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try

            Dim query As String = sql
            Dim list As CollectionsSpec.ListDictionary = Nothing

            Me.LoadFromSql(query, list, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Always returns a new instance, possibly with zero rows, so callers must check RowCount.
    ''' </summary>
    Public Function ConsultarPorChave(ByVal NumeroFuncao As Int32, ByVal CodigoEmpresa As Int32) As FuncaoEmpresa

        Try

            Dim SQL As New StringBuilder
            Dim funcao As New FuncaoEmpresa
            With SQL
                .AppendLine("SELECT * ")
                .AppendLine("FROM   FuncaoEmpresa ")
                .AppendLine(String.Format("WHERE  NumFunc_FunEmp = {0} ", NumeroFuncao))
                .AppendLine("       AND CodEmp_FunEmp  IN ( ")
                ' Picks the headquarters code. If company 7 has EmpresaMatriz_Erh 2, the filter
                ' becomes IN (2); if that column is NULL, it becomes IN (7).
                .AppendLine("       	SELECT CASE WHEN EmpresaMatriz_Erh IS NULL THEN Codigo_emp ELSE EmpresaMatriz_Erh END [Matriz] ")
                .AppendLine("          FROM Empresas ")
                ' Because of the inner join, a company with no EmpRH row gives an empty list, so
                ' no rows are loaded.
                .AppendLine("               INNER JOIN EmpRH ON  EmpRH.Empresa_erh = Empresas.Codigo_emp ")
                .AppendLine(String.Format("         WHERE Empresas.Codigo_emp = {0} ", CodigoEmpresa))
                .AppendLine("       ) ")
                ' The function and company numbers are formatted straight into the text, not bound
                ' as parameters.
                funcao.LoadFromSql(SQL.ToString)
            End With

            Return funcao

        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function ConsultarFuncaoEmpPorChave(ByVal NumeroFuncao As Int32, ByVal CodigoEmpresa As Int32) As FuncaoEmpresaInfo

        Try

            Dim func As New FuncaoEmpresa

            func = ConsultarPorChave(NumeroFuncao, CodigoEmpresa)

            ' Zero rows yields Nothing; otherwise the result comes from GetInfoData on the loaded
            ' instance.
            If func.RowCount < 1 Then
                Return Nothing
            Else
                Return func.GetInfoData()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Filters by function number only, so records for every company come back; returns Nothing
    ''' when there are none.
    ''' </summary>
    Public Function ConsultarFuncaoEmpPorFuncao(ByVal NumeroFuncao As Int32) As FuncaoEmpresa

        Try

            Dim func As New FuncaoEmpresa

            func.Where.NumFunc_FunEmp.Value = NumeroFuncao

            func.Query.Load("AND")

            If func.RowCount > 0 Then
                Return func
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function


    Public Sub CarregarPorEmpresa(ByVal empresa As Int32)
        Try
            ' Resets first so that earlier filters on this instance don't narrow the load by
            ' company.
            Me.Where.WhereClauseReset()
            Me.Where.CodEmp_FunEmp.Value = empresa
            Me.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
