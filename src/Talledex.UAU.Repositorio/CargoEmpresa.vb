' Loads _CargoEmpresa rows in three ways: by raw SQL, by company, or by cargo code. The
' natural-key lookup hand-builds its SQL and maps the given company to its EmpresaMatriz_Erh when
' that is set. The lookup functions fill and return new CargoEmpresa objects and leave this
' instance untouched, while CarregarPorEmpresa loads into this instance itself.
Imports System.Text
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CargoEmpresa
    Inherits _CargoEmpresa
    Implements IListable

#Region "IListable"

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    Private ReadOnly Property IListable_Registros() As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub
#End Region

#Region "Estrutura"
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Métodos Personalizados"
    ''' <summary>
    ''' Consulta que retorna o cargo da empresa por chave natural
    ''' </summary>
    ''' <param name="CodigoCargo">Código da cargo</param>
    ''' <param name="CodigoEmpresa">Código da empresa</param>
    Public Function ConsultarPorChave(ByVal CodigoCargo As String, ByVal CodigoEmpresa As Integer) As CargoEmpresa
        Try
            Dim Query As New StringBuilder
            Dim obj As New CargoEmpresa

            With Query
                .AppendLine(" SELECT * FROM CargoEmpresa ")
                ' Single quotes in CodigoCargo are doubled so the value stays inside its SQL
                ' string literal. CodigoEmpresa is an Integer, so only its number reaches the
                ' text.
                .AppendLine(String.Format(" WHERE CodCargo_CarEmp = '{0}' ", Replace(CodigoCargo, "'", "''")))
                .AppendLine(" AND CodEmp_CarEmp IN ( ")
                ' For example, company 7 whose EmpRH row has EmpresaMatriz_Erh 2 gives IN (2), and
                ' with EmpresaMatriz_Erh NULL it gives IN (7). With no EmpRH row, the inner join
                ' returns nothing and no cargo is loaded.
                .AppendLine("        	SELECT CASE WHEN EmpresaMatriz_Erh IS NULL THEN Codigo_emp ELSE EmpresaMatriz_Erh END [Matriz] ")
                .AppendLine("           FROM Empresas ")
                .AppendLine("                INNER JOIN EmpRH ON  EmpRH.Empresa_erh = Empresas.Codigo_emp ")
                .AppendLine(String.Format("          WHERE Empresas.Codigo_emp = {0} ", CodigoEmpresa))
                .AppendLine("        ) ")
            End With

            ' This loads into the new obj, not into this instance, so any rows already held here
            ' are kept.
            obj.LoadFromSql(Query.ToString)

            Return obj

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta as informações de uma função da empresa por chave natural
    ''' </summary>
    Public Function ConsultarCargoEmpPorChave(ByVal CodigoCargo As String, ByVal CodigoEmpresa As Integer) As CargoEmpresaInfo
        Try

            Dim DAO As New CargoEmpresa

            DAO = ConsultarPorChave(CodigoCargo, CodigoEmpresa)

            ' Zero rows gives Nothing, so callers must check before use. Otherwise the result
            ' comes from GetInfoData on the loaded object.
            If DAO.RowCount < 1 Then
                Return Nothing
            End If

            Return DAO.GetInfoData

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta as informações de uma função da empresa por chave natural
    ''' </summary>
    Public Function ConsultarCargoEmpPorFuncao(ByVal CodigoCargo As String) As CargoEmpresa
        Try

            Dim DAO As New CargoEmpresa

            ' Only the cargo code is filtered, with no company condition, so the returned object
            ' may hold rows of several companies.
            DAO.Where.CodCargo_CarEmp.Value = CodigoCargo
            DAO.Query.Load("AND")

            ' This returns the loaded object itself rather than an info object, or Nothing when no
            ' row has the code.
            If DAO.RowCount > 0 Then
                Return DAO
            End If

            Return Nothing
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Carga de todas as Cargos de uma determinada empresa
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    Public Sub CarregarPorEmpresa(ByVal empresa As Integer)
        Try
            ' Resetting keeps conditions left by an earlier load on this instance from being
            ' combined with the company filter.
            Where.WhereClauseReset()

            Where.CodEmp_CarEmp.Value = empresa

            Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
