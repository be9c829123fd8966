' Decides whether a UnidadePer row (keyed by company, product and personalisation number) may be
' sold. It also brings unit statuses in line with the Reserva table and builds or runs the SQL
' that reads units, sales, production typologies and status categories. Many public methods pair
' with a method that only formats a SQL string; a fresh repository object then loads it, so no
' query state is kept between calls. Text arguments are parsed to Long or have single quotes
' doubled before going into SQL, while numeric arguments are formatted in directly. Every Try
' block only rethrows, so database errors reach the caller unchanged.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
Imports UAUADODB

Partial Public Class GerPersonalizacoes
    Implements IDisposable

#Region " Implementação da interface IDisposable "

    ''' <summary>
    ''' Returns True only when three checks pass in order, all on the same repository object: no
    ''' open sale item exists for the unit, no qualifying history entry exists, and the unit's own
    ''' status is a sellable value. The first failing check returns at once, so later queries run
    ''' only when earlier ones found nothing.
    ''' </summary>
    Public Function ValidaSePodeVenderUnidade(empresa As Integer, produto As Integer, personalizacao As Integer) As Boolean
        Try
            ' The first query unions live and received sale items and sales, so a sale is seen
            ' whichever table holds it. It blocks the unit when a sale with Status_Ven 0 or 3 and
            ' a TipoVenda other than 1, 2 or 5 carries this personalisation, ignoring items whose
            ' CodPerson is -1.
            Dim oUnidadePer As New Repositorio.UnidadePer()

            'Valida se existe alguma Itensvenda
            oUnidadePer.loadDefaultView(String.Format(" SELECT TOP 1 ItensVenda.Empresa_itv
                                           FROM (SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv 
                                                 FROM ItensVenda
                                                 UNION
                                                 SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, CodPerson_Itr 
                                                 FROM ItensRecebidas
                                                ) AS ItensVenda
                                           INNER JOIN (SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Status_Ven, Vendas.TipoVenda_Ven 
                                                       FROM Vendas   
                                                       UNION
                                                       SELECT Empresa_vrec, Obra_VRec, Num_VRec, Status_VRec, TipoVenda_VRec 
                                                       FROM VendasRecebidas
                                                      ) AS Vendas
                                              ON  ItensVenda.Empresa_itv = Vendas.Empresa_ven
                                              AND ItensVenda.Obra_Itv    = Vendas.Obra_Ven
                                              AND ItensVenda.NumVend_Itv = Vendas.Num_Ven
                                           WHERE  Vendas.Status_Ven IN (0,3)
                                              AND ItensVenda.CodPerson_Itv <> -1
                                              AND Vendas.TipoVenda_Ven NOT IN (1, 2, 5)
                                              AND Empresa_itv   = {0}
                                              AND Produto_Itv   = {1}
                                              AND CodPerson_Itv = {2};", empresa, produto, personalizacao))
            ' TOP 1 is enough here, since any returned row means the unit is already tied to a
            ' counted sale.
            If oUnidadePer.RowCount > 0 Then
                Return False
            End If

            'Valida se existe alguma ItensVendaHist
            oUnidadePer.loadDefaultView(String.Format(" SELECT TOP 1 Empresa_vhist
                                           FROM ItensVendaHist 
                                           INNER JOIN VendaHist 
                                              ON  Empresa_vhist = Empresa_Itvh 
                                              AND Obra_vhist    = Obra_Itvh 
                                              AND NumVend_vhist = NumVend_Itvh 
                                              AND Num_vhist     = NumVhist_Itvh
                                           WHERE  Empresa_Itvh    = {0}
                                              AND NumProdPsc_itvh = {1}
                                              AND CodPerson_Itvh  = {2}
                                              AND TipoMnt_vhist IN (7, 9);", empresa, produto, personalizacao))
            ' A history item joined to its VendaHist header with TipoMnt_vhist 7 or 9 also blocks
            ' the sale, even when no live sale item remains.
            If oUnidadePer.RowCount > 0 Then
                Return False
            End If

            'Valida se a unidade está vendável de acordo com o seu status
            oUnidadePer.loadDefaultView(String.Format(" SELECT Vendido_unid 
                                           FROM UnidadePer 
                                           WHERE  UnidadePer.Vendido_unid IN (0,2,3,6)
                                              AND UnidadePer.Empresa_unid = {0}
                                              AND UnidadePer.Prod_unid    = {1}
                                              AND UnidadePer.NumPer_unid  = {2};", empresa, produto, personalizacao))
            ' Unlike the first two checks, this one fails on an empty result: a unit missing from
            ' UnidadePer, or one whose Vendido_unid is outside 0, 2, 3 and 6, cannot be sold.
            If oUnidadePer.RowCount = 0 Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "IDisposable"

    ''' <summary>
    ''' Only records that disposal happened; the disposing flag is not read, and a second call just
    ''' leaves disposedValue True.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Suppressing finalization tells the garbage collector not to run a finalizer for this
    ''' instance once Dispose has been called.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Builds, but does not run, a query that returns each unit of the company and product as one
    ''' text key Empresa-Prod-Obra-Identificador; for example "1" and "25" give WHERE Empresa_unid =
    ''' 1 AND Prod_unid = 25 and keys such as 1-25-OB01-7. Long.Parse throws FormatException for
    ''' non-numeric text, so only numbers reach the SQL. Under SQL Server's default null handling, a
    ''' NULL Identificador_unid makes the whole key NULL.
    ''' </summary>
    Public Function ConsultaIdentificador(ByVal strEmpresa As String, strProduto As String) As String
        Dim strConsulta As String
        strConsulta = String.Format("SELECT CONVERT(VARCHAR, Empresa_unid) + '-' + CONVERT(VARCHAR, Prod_unid) + '-' + CONVERT(VARCHAR, Obra_unid) + '-' +
               CONVERT(VARCHAR, Identificador_unid) AS Identificador_unid
                FROM   UnidadePer
                WHERE  Empresa_unid      = {0}
                      AND Prod_unid     = {1}", Long.Parse(strEmpresa, Globalization.CultureInfo.InvariantCulture), Long.Parse(strProduto, Globalization.CultureInfo.InvariantCulture))
        Return strConsulta
    End Function

    ''' <summary>
    ''' Returns the keys from ConsultaIdentificador joined by semicolons with a leading semicolon,
    ''' e.g. ";1-25-OB01-7;1-25-OB01-8". Null or empty keys are dropped, and when none remain the
    ''' result is just ";".
    ''' </summary>
    Public Function PreencheIdentificadores(ByVal strEmpresa As String, strProduto As String) As String

        Try

            Dim oUnidadePer = New Talledex.UAU.Repositorio.UnidadePer
            Dim list As List(Of PersonalizacoesModel) = New List(Of PersonalizacoesModel)

            list = oUnidadePer.ToList(Of PersonalizacoesModel)(ConsultaIdentificador(strEmpresa, strProduto))
            Dim identificadores = ";" + String.Join(";", list.FindAll(Function(i) Not String.IsNullOrEmpty(i.Identificador_unid)).Select(Function(x) x.Identificador_unid.ToString()).ToArray())

            Return identificadores
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Looks up a unit by the same composite key ConsultaIdentificador produces and returns that
    ''' key when it exists, or an empty string when no row matches. The comparison is made on the
    ''' built text, so the argument must match the Empresa-Prod-Obra-Identificador form exactly.
    ''' </summary>
    Public Function RetornarIdentificadorExistente(ByVal identificador As String) As String
        Dim oUnidadePer As New Talledex.UAU.Repositorio.UnidadePer
        Dim Rst As New Recordset
        Dim strSql As New StringBuilder()

        Try
            ' Single quotes in the argument are doubled so the value stays inside the SQL string
            ' literal.
            strSql.AppendLine(String.Format("SELECT CONVERT(VARCHAR, Empresa_unid) + '-' + CONVERT(VARCHAR, Prod_unid) + '-' + CONVERT(VARCHAR, Obra_unid) + '-' +
               CONVERT(VARCHAR, Identificador_unid) AS Identificador_unid
                FROM   UnidadePer where
                            (
                       CONVERT(VARCHAR, Empresa_unid) + '-' + CONVERT(VARCHAR, Prod_unid) + '-' + CONVERT(VARCHAR, Obra_unid) + '-' 
                       +
                       CONVERT(VARCHAR, Identificador_unid)
                   ) = '{0}'", Replace(identificador, "'", "''")))

            Rst = oUnidadePer.LoadSqlRecordset(strSql.ToString(), , CommandTypeEnum.adCmdText)

            If Rst.EOF Then
                Return String.Empty
            End If

            ' Only the first matching row is read, and appending an empty string turns the field
            ' value into a String.
            Return Rst.Fields("Identificador_unid").Value & ""

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Função que valida se uma unidade reservada para um vendedor especifico esta vinculada a venda
    ''' </summary>
    ''' <param name="Vendedor_rsv">Código do vendedor</param>
    ''' <returns>String vazio para permitir a venda da unidade ou mensagem de erro</returns>
    Public Function ValidaVendedorUnidadeReservada(Empresa_unid As Short, Prod_unid As Integer, NumPer_unid As Integer, Vendedor_rsv As Integer) As String
        Dim reserva As New Repositorio.Reserva
        Dim comp As New GerReserva()

        Try

            ' Only a unit whose status is Reservado is checked further; any other status falls
            ' through to the empty string, which allows the sale.
            If ConsultarStatusUnidade(Empresa_unid, Prod_unid, NumPer_unid) = EnumStatusUnidade.Reservado Then
                ' An empty result from GerReserva for this seller means the reservation is not
                ' theirs, so the warning is returned instead of an empty string.
                If comp.ConsultarReservaVendedor(Empresa_unid, Prod_unid, NumPer_unid, Vendedor_rsv).DefaultView.EOF Then
                    Return "Esta personalização está reservada para outro vendedor." & Environment.NewLine &
                           "Escolha outra personalização !"
                End If
            End If

            Return String.Empty

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Brings Vendido_unid in line with Reserva in two passes. First, units at status 2 with no
    ''' reservation in status 1, 4 or 5 are released; then units at status 0 with a reservation in
    ''' status 1 or 5 become Reservado. Pass one requires no reservation in 1, 4 or 5 and pass two
    ''' requires one in 1 or 5, so a unit released in pass one is never picked up by pass two. Each
    ''' change is logged as an event under the given chave, origem and usuario.
    ''' </summary>
    Public Sub ValidaStatusUnidade(ByVal chave As String, ByVal origem As String, ByVal usuario As String)

        Dim strSql = New StringBuilder()
        Dim oUnidade As New Repositorio.UnidadePer
        Dim Rst As New Recordset
        Dim statusAtual As Integer
        Dim objEventos As New GerEventos
        ' One event object is reused for every row. Key, origin, event and object are set once
        ' below, while description, date, time and user are overwritten before each insert.
        Dim objEventosInfo As New Repositorio.EventosInfo

        Try

            strSql.AppendLine(" SELECT Tab.Empresa_unid, Tab.Prod_unid, Tab.NumPer_unid, Tab.Vendido_unid, Tab.NumPer_rsv, reserva.Login_rsv ")
            strSql.AppendLine(" FROM ( ")
            strSql.AppendLine("  SELECT Empresa_unid, Prod_unid, NumPer_unid, Vendido_unid, tabReserva.NumPer_rsv ")
            strSql.AppendLine("  FROM UnidadePer ")
            strSql.AppendLine("  LEFT JOIN ( SELECT Empresa_rsv, NumProd_rsv, NumPer_rsv, status_rsv FROM Reserva WHERE Status_rsv in (1,4,5)) AS tabReserva ")
            strSql.AppendLine("  ON UnidadePer.Empresa_unid = tabReserva.Empresa_rsv AND UnidadePer.Prod_unid = tabReserva.NumProd_rsv AND UnidadePer.NumPer_unid = tabReserva.NumPer_rsv ")
            ' Inner query keeps only units at status 2 whose join to an active reservation found
            ' nothing. The outer apply brings back a single Login_rsv from the unit's Reserva rows,
            ' whatever their status.
            strSql.AppendLine("  WHERE Vendido_unid = 2 ")
            strSql.AppendLine(" AND tabReserva.NumPer_rsv IS NULL ")
            strSql.AppendLine(" ) AS Tab ")
            strSql.AppendLine(" OUTER APPLY ( SELECT MAX(Login_rsv) AS Login_rsv FROM Reserva WHERE Reserva.Empresa_rsv = Tab.Empresa_unid AND Reserva.NumProd_rsv = Tab.Prod_unid AND Reserva.NumPer_rsv = Tab.NumPer_unid ) AS reserva ")

            Rst = oUnidade.LoadSqlRecordset(strSql.ToString(), , CommandTypeEnum.adCmdText)
            With objEventosInfo
                .Chave_ev = chave
                .Origem_ev = origem
                .Evento_ev = "Alteração"
                .Objeto_ev = "Unidade"
            End With

            If Not Rst.EOF Then
                While Not Rst.EOF

                    ' The previous status is saved before the update so the event text can record
                    ' it.
                    statusAtual = Rst.Fields("Vendido_unid").Value

                    ' A unit that EraUnidadeDacao flags goes back to Dacao, any other to
                    ' Disponivel. The login passed on is the unit's Login_rsv when one exists; it
                    ' falls back to the calling user when the unit has no Reserva row or only NULL
                    ' logins.
                    AlterarStatusUnidade(IIf(EraUnidadeDacao(Rst.Fields("Empresa_unid").Value, Rst.Fields("Prod_unid").Value, Rst.Fields("NumPer_unid").Value), EnumStatusUnidade.Dacao, EnumStatusUnidade.Disponivel), Rst.Fields("Empresa_unid").Value, Rst.Fields("Prod_unid").Value, Rst.Fields("NumPer_unid").Value, IIf(Not IsDBNull(Rst.Fields("Login_rsv").Value), Rst.Fields("Login_rsv").Value, usuario), True)

                    With objEventosInfo
                        ' EraUnidadeDacao is called again here, so the logged target status ("10 -
                        ' Dação" or "0 - Disponível") follows the same test as the update above.
                        .Descricao_ev = String.Concat(String.Format("Alteração de status da unidade. Empresa: {0}; ", Rst.Fields("Empresa_unid").Value), String.Format("Produto: {0}; ", Rst.Fields("Prod_unid").Value), String.Format("Status anterior da unidade: {0}; Status atual da unidade:", statusAtual)) & IIf(EraUnidadeDacao(Rst.Fields("Empresa_unid").Value, Rst.Fields("Prod_unid").Value, Rst.Fields("NumPer_unid").Value), " 10 - Dação", " 0 - Disponível")
                        .Data_ev = Now.Date
                        ' Hora_ev is stored as 24-hour text such as 14:05:09, next to a Data_ev
                        ' that holds the date without time.
                        .Hora_ev = Date.Now.ToString("HH:mm:ss")
                        .Usuario_ev = usuario
                        objEventos.InserirEventos(objEventosInfo)
                    End With

                    Rst.MoveNext()
                End While
            End If

            ' The builder is emptied so the second query does not get appended to the first.
            strSql.Remove(0, strSql.Length)

            strSql.AppendLine("SELECT Tab.Empresa_unid, Tab.Prod_unid, Tab.NumPer_unid, Tab.Vendido_unid, Tab.NumPer_rsv, reserva.Login_rsv ")
            strSql.AppendLine("FROM ( ")
            strSql.AppendLine("  SELECT Empresa_unid, Prod_unid, NumPer_unid, Vendido_unid, tabReserva.NumPer_rsv ")
            strSql.AppendLine("  FROM UnidadePer ")
            strSql.AppendLine("  LEFT JOIN ( SELECT Empresa_rsv, NumProd_rsv, NumPer_rsv, status_rsv FROM Reserva WHERE Status_rsv in (1,5) ) AS tabReserva ")
            strSql.AppendLine("  ON UnidadePer.Empresa_unid = tabReserva.Empresa_rsv AND UnidadePer.Prod_unid = tabReserva.NumProd_rsv AND UnidadePer.NumPer_unid = tabReserva.NumPer_rsv ")
            strSql.AppendLine("  WHERE Vendido_unid = 0 ")
            strSql.AppendLine("AND tabReserva.NumPer_rsv IS NOT NULL ")
            strSql.AppendLine(") AS Tab ")
            ' Here the login comes first from a reservation in status 1 or 5, with ties broken by
            ' the smallest Login_rsv, whereas pass one takes MAX(Login_rsv) over reservations of
            ' any status.
            strSql.AppendLine("OUTER APPLY ( SELECT TOP 1 Login_rsv FROM Reserva WHERE Reserva.Empresa_rsv = Tab.Empresa_unid AND Reserva.NumProd_rsv = Tab.Prod_unid AND Reserva.NumPer_rsv = Tab.NumPer_unid ORDER BY CASE WHEN Reserva.Status_rsv IN (1,5) THEN 0 ELSE 1 END, Login_rsv ) AS reserva ")

            Rst = oUnidade.LoadSqlRecordset(strSql.ToString(), , CommandTypeEnum.adCmdText)

            If Not Rst.EOF Then
                While Not Rst.EOF
                    statusAtual = Rst.Fields("Vendido_unid").Value

                    ' Every row of this pass becomes Reservado, with no dação test.
                    AlterarStatusUnidade(EnumStatusUnidade.Reservado, Rst.Fields("Empresa_unid").Value, Rst.Fields("Prod_unid").Value, Rst.Fields("NumPer_unid").Value, IIf(Not IsDBNull(Rst.Fields("Login_rsv").Value), Rst.Fields("Login_rsv").Value, usuario), True)

                    objEventosInfo.Descricao_ev = String.Concat(String.Format("Alteração de status da unidade. Empresa: {0}; ", Rst.Fields("Empresa_unid").Value), String.Format("Produto: {0}; ", Rst.Fields("Prod_unid").Value), String.Format("Status anterior da unidade: {0}; Status atual da unidade: 2 - Reservado.", statusAtual))
                    objEventosInfo.Data_ev = Now.Date()
                    objEventosInfo.Hora_ev = Date.Now.ToString("HH:mm:ss")
                    objEventosInfo.Usuario_ev = usuario
                    ' Same event insert as pass one, but the description always records 2 -
                    ' Reservado as the new status.
                    objEventos.InserirEventos(objEventosInfo)

                    Rst.MoveNext()
                End While
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a query that matches the unit only if its Vendido_unid still equals statusAntigo, and
    ''' returns the Boolean that LoadFromSqlRepository gives for it.
    ''' </summary>
    Private Function StatusEstaAtualizado(statusAntigo As Integer, empresa As Integer, produto As Long, personalizacao As Long) As Boolean
        Try
            ' Using disposes the repository even when the load throws.
            Using Personalizacoes As Repositorio.UnidadePer = New Repositorio.UnidadePer
                Return Personalizacoes.LoadFromSqlRepository(Me.ConsultarUnidadePerChaveSQL(statusAntigo, empresa, produto, personalizacao))
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the SQL only; the three key values are formatted in as numbers, and the status
    ''' passes through MetodosGerais.Dbl before formatting.
    ''' </summary>
    Private Function ConsultarUnidadePerChaveSQL(ByVal statusPersonalizacao As Integer, ByVal empresa As Integer, ByVal produto As Long, ByVal personalizacao As Long) As String
        Try
            Dim sql As String = String.Format("
SELECT UnidadePer.NumPer_unid 
FROM   UnidadePer  
WHERE  UnidadePer.Empresa_unid        = {0} 
   AND UnidadePer.Prod_unid           = {1}
   AND UnidadePer.NumPer_unid         = {2} 
   AND UnidadePer.Vendido_unid        = {3};", empresa,
produto,
personalizacao,
MetodosGerais.Dbl(statusPersonalizacao))

            Return sql
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' No return type is declared, so the function returns its SQL String typed as Object. Single
    ''' quotes in the code are doubled to keep it inside the literal.
    ''' </summary>
    Private Function ConsultarTipologiaProducaoPorCodigoSQL(ByVal codigo As String)
        Try
            Dim sql As String = String.Format("
SELECT Codigo_tipprod 
FROM TipologiaProducao
WHERE Codigo_tipprod = '{0}';", Replace(codigo, "'", "''"))

            Return sql
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The result comes straight from LoadFromSqlRepository for an exact match on Codigo_tipprod.
    ''' </summary>
    Public Function ExisteTipologiaProducao(ByVal codigo As String) As Boolean
        Try
            Using TipologiasProducao As TipologiaProducao = New TipologiaProducao
                Return TipologiasProducao.LoadFromSqlRepository(Me.ConsultarTipologiaProducaoPorCodigoSQL(codigo))
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the UnidadePer rows for every item of the given sale, live or received. When the
    ''' load reports nothing, the empty list created above is returned rather than Nothing.
    ''' </summary>
    Private Function BuscarUnidadesDaVenda(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer) As Generic.List(Of Talledex.UAU.Repositorio.UnidadePerInfo)

        Dim unidadesPer As Generic.List(Of Talledex.UAU.Repositorio.UnidadePerInfo)
        Dim sql As String

        Try

            unidadesPer = New Generic.List(Of Talledex.UAU.Repositorio.UnidadePerInfo)

            Using unidades As Repositorio.UnidadePer = New Repositorio.UnidadePer
                sql = Me.UnidadePerDaVendaSQL(empresa, obra, venda)

                If unidades.LoadFromSqlRepository(sql) Then
                    Return unidades.GetToList(Of Talledex.UAU.Repositorio.UnidadePerInfo)()
                End If
            End Using

            Return unidadesPer

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function UnidadePerDaVendaSQL(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer) As String

        Try

            Dim sql As String

            ' UNION merges items from ItensVenda and ItensRecebidas and drops rows repeated
            ' between them. Obra is placed as quoted text with single quotes doubled, while
            ' empresa and venda go in as numbers.
            sql = String.Format("
SELECT UnidadePer.* 
FROM (
SELECT ItensVenda.Empresa_itv
     , ItensVenda.Obra_Itv
     , ItensVenda.NumVend_Itv
     , ItensVenda.Produto_Itv
     , ItensVenda.CodPerson_Itv
FROM   dbo.ItensVenda
UNION
SELECT ItensRecebidas.Empresa_itr
     , ItensRecebidas.Obra_Itr
     , ItensRecebidas.NumVend_Itr
     , ItensRecebidas.Produto_Itr
     , ItensRecebidas.CodPerson_Itr
FROM   dbo.ItensRecebidas
) AS ItensDasVendas
INNER JOIN UnidadePer
   ON  UnidadePer.Empresa_unid = ItensDasVendas.Empresa_itv
   AND UnidadePer.Prod_unid    = ItensDasVendas.Produto_Itv
   AND UnidadePer.NumPer_unid  = ItensDasVendas.CodPerson_Itv
WHERE  ItensDasVendas.Empresa_itv = {0}
   AND ItensDasVendas.Obra_Itv    ='{1}'
   AND ItensDasVendas.NumVend_Itv = {2};", empresa, Replace(obra, "'", "''"), venda)

            Return sql

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function UnidadesPerDoProdutoSQL(ByVal empresa As Integer, ByVal produto As String) As String

        Try

            Dim sql As String

            ' Produto arrives as text and is parsed with the invariant culture, so "25" becomes 25
            ' and non-numeric text throws before any SQL is built.
            sql = String.Format("
SELECT UnidadePer.* 
FROM UnidadePer
WHERE UnidadePer.Empresa_unid = {0}
   AND UnidadePer.Prod_unid = {1};", empresa, Long.Parse(produto, Globalization.CultureInfo.InvariantCulture))

            Return sql

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function CategoriaStatusUnidadePerExisteSQL(ByVal categoria As Integer, ByVal status As Int16) As String

        Try

            Dim sql As String

            ' Matches the category number and the unit status only among rows with AtInat_csup =
            ' 0.
            sql = String.Format("
SELECT *
FROM   dbo.CategoriaStatusUnidadePer
WHERE  CategoriaStatusUnidadePer.Num_csup               = {0}
   AND CategoriaStatusUnidadePer.StatusVendidoUnid_csup = {1}
   AND CategoriaStatusUnidadePer.AtInat_csup            = 0;", categoria, status)

            Return sql

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function CategoriaStatusUnidadePerValidoSQL(ByVal empresa As Integer, ByVal produto As Integer, ByVal personalizacao As Integer) As String

        Try

            Dim sql As String

            ' Despite its name, this query only reads the unit's UnidadePer row by its three-part
            ' key, and no category table is involved.
            sql = String.Format("
SELECT *
FROM   dbo.UnidadePer
WHERE  UnidadePer.Empresa_unid = {0}
   AND UnidadePer.Prod_unid    = {1}
   AND UnidadePer.NumPer_unid  = {2};", empresa, produto, personalizacao)

            Return sql

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Este método traz somente o registro da última venda vinculada a cessão/distratualização
    ''' - A primeira chamada, o status da venda não pode estar cancelado.
    ''' - Caso todas as vendas que vinculam a cessão para esta Personalização estiverem canceladas, o método refaz uma chamada para todas as vendas canceladas.
    ''' </summary>
    ''' <param name="empresa">Empresa da personalização</param>
    ''' <param name="produto">Produto da personalização</param>
    ''' <param name="personalizacao">Personalização que quer buscar a cessão. As vendas que vierem interessam</param>
    ''' <returns>Retorna somente a última venda vinculada a cessão/distratualização desta personalização</returns>
    Public Function ConsultarVendasVinculadasCessaoDistratoPersonalizacao(ByVal empresa As Short, ByVal produto As Integer, ByVal personalizacao As Integer) As Recordset
        Try
            Dim objItensVenda As New Repositorio.ItensVenda

            Dim obra As String = String.Empty
            Dim numVenda As Integer = 0

            ' Rows come from BuscarVendaPelaPersonalizacaoSQL, and the loop keeps the last row in
            ' that order whose Status_Ven is 0 or 3, since later matches overwrite earlier ones.
            ' For example, rows (OB1, 5, status 1), (OB1, 7, status 0), (OB2, 9, status 3) leave
            ' obra OB2 and venda 9.
            If objItensVenda.LoadFromSqlRepository(Me.BuscarVendaPelaPersonalizacaoSQL(empresa, produto, personalizacao)) Then
                While Not objItensVenda.DefaultView.EOF
                    If objItensVenda.DefaultView.Fields("Status_Ven").Value = 0 Or
                        objItensVenda.DefaultView.Fields("Status_Ven").Value = 3 Then

                        obra = objItensVenda.Obra_Itv
                        numVenda = objItensVenda.NumVend_Itv
                    End If
                    objItensVenda.MoveNext()
                End While

                ' When no row had status 0 or 3, the first row is used whatever its status. If the
                ' query returned nothing, obra stays empty and numVenda stays 0, and both are
                ' still passed on below.
                If String.IsNullOrEmpty(obra) Or numVenda = 0 Then
                    objItensVenda.DefaultView.MoveFirst()
                    obra = objItensVenda.Obra_Itv
                    numVenda = objItensVenda.NumVend_Itv
                End If
            End If

            Using objVendas As New GerVenda
                ' The chosen sale, or the empty obra and 0 when nothing was found, goes to
                ' GerVenda together with -1, and its Recordset is returned as the result.
                Return objVendas.ConsultarVendasVinculadasCessaoDistrato(empresa, obra, numVenda, -1)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
