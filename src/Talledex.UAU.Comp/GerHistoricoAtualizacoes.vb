Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Comp.RegistrarLogEventos


''' <summary>
''' Classe de gerenciamento do histórico de atualização do banco de dados e módulos individuais do UAU
''' </summary>
<ComClass()>
Public Class GerHistoricoAtualizacoes

#Region " Membros Privados "

	''' <summary>
	''' Código do item da verificação de versão de api (GerHistoricoAtualizacoes)
	''' </summary>
	Const ItemAtualizacaoApi As String = "WTermoDeAceite"

	''' <summary>
	''' configuracao da verificação de versão de api (GerHistoricoAtualizacoes)
	''' </summary>
	Const ConfigAtualizacaoApi As String = "AtualizacaoAPI"


    ''' <summary>
    ''' Lista de manutenções que estão dentro da DLL
    ''' </summary>
    Private ListaManutencoesDLL As New List(Of HistoricoRotinasMntBDInfo)

    ''' <summary>
    ''' Lista de manutenções que serão executadas
    ''' </summary>
    Private ListaManutencoesExecutar As New List(Of HistoricoRotinasMntBDInfo)

    ''' <summary>
    ''' Lista de manutenções que são quebra de compatibilidade
    ''' </summary>
    Private ListaManutencoesComQuebra As List(Of HistoricoRotinasMntBDInfo) = Nothing

    ''' <summary>
    ''' Lista de manutenções compatíveis
    ''' </summary>
    Private ListaManutencoesSemQuebra As List(Of HistoricoRotinasMntBDInfo) = Nothing

    ''' <summary>
    ''' Lista de views, funções e triggers que estão dentro da DLL
    ''' </summary>
    Private ListaFuncoesTriggersView As New List(Of HistoricoViewFuncaoTriggersMntBD)

    ''' <summary>
    ''' Lista de views, funções e triggers que serão executadas
    ''' </summary>
    Private ListaFuncoesTriggersViewExecutar As List(Of HistoricoViewFuncaoTriggersMntBD)

#End Region

#Region " Enumeradores "

    ''' <summary>
    ''' The numeric values are compared with QuebraCompatibilidade_hrmb in
    ''' MontaSeparacaoDasListasDeManutencoes, so a routine whose flag is neither 0 nor 1 ends up in
    ''' neither split list.
    ''' </summary>
    Public Enum CompatibilidadeRotinas
        Compativel = 0
        QuebrarCompatibilidade = 1
    End Enum

    ''' <summary>
    ''' Returned by ConsultarCompatibilidadeModuloRegistrado after it compares the version a module
    ''' was registered with against the current database version.
    ''' </summary>
    Public Enum StatusCompatibilidade
        Compativel = 0
        Parcialmente = 1
        Incompativel = 2
    End Enum

    ''' <summary>
    ''' Stored in StatusExecucao_hvdb and also returned by the Existe... checks to tell the caller
    ''' how far the routines of a version have already run.
    ''' </summary>
    Public Enum StatusExecucaoBancoDados
        Nenhum = 0
        ''' <summary>
        ''' Set by AtualizarStatusExecucao when a version that had run nothing (Nenhum) now finishes
        ''' with no errors.
        ''' </summary>
        Completo = 1
        ''' <summary>
        ''' Used whenever a run ends with a mix of successes and errors, and returned by the
        ''' Existe... checks when the third part of the database version numbers is equal.
        ''' </summary>
        Parcial = 2
        ''' <summary>
        ''' Marks a version that was Parcial and whose remaining routines have now all succeeded.
        ''' </summary>
        Complementar = 3
        ''' <summary>
        ''' Returned when nothing is pending, and also when the database version passed in is older
        ''' in its third part than the stored one.
        ''' </summary>
        NaoExisteManutencao = 4
    End Enum

    ''' <summary>
    ''' Only Sucesso makes a routine count as already executed; rows with Falhou or NaoExecutou
    ''' leave the routine in the list to be run again.
    ''' </summary>
    Public Enum StatusExecucaoRotinas
        Falhou = 0
        Sucesso = 1
        NaoExecutou = 2
    End Enum

    ''' <summary>
    ''' AtualizacaoModulo (0) is the only action type, so every module registration query filters on
    ''' this value.
    ''' </summary>
    Public Enum TipoAcaoComponentes
        AtualizacaoModulo = 0
    End Enum

#End Region

#Region " Tabela HistoricoAtualizacoes "

#Region " Métodos Públicos "

    ''' <summary>
    ''' Consulta o HistoricoAtualizacoes de acordo com o objeto, tipo e a versão da DLL
    ''' </summary>
    ''' <param name="objeto_hista">Nome do módulo</param>
    ''' <param name="versao_hista">Versão do módulo</param>
    ''' <param name="tipoAcao_hista">Tipo da ação</param>
    ''' <returns>Se não existir retorna Nothing</returns>
    Public Function ConsultarHistoricoPorObjetoVersaoTipo(
                    objeto_hista As String,
                    versao_hista As String,
                    tipoAcao_hista As TipoAcaoComponentes) As HistoricoAtualizacoes

        ' Any database error is rethrown to the caller.
        Try
            ' A fresh business object per call, so filters never leak from an earlier query.
            Dim BoHistoricoAtualizacoes As New HistoricoAtualizacoes

            ' All three equality filters must match, which picks the registration of one module at
            ' one exact version for one action type.
            With BoHistoricoAtualizacoes
                .Where.Objeto_hista.Operator = WhereParameter.Operand.Equal
                .Where.Objeto_hista.Value = objeto_hista

                .Where.Versao_hista.Operator = WhereParameter.Operand.Equal
                .Where.Versao_hista.Value = versao_hista

                .Where.TipoAcao_hista.Operator = WhereParameter.Operand.Equal
                .Where.TipoAcao_hista.Value = tipoAcao_hista

                ' The object is returned whether or not a row matched; callers test RowCount, as
                ' RegistrarModuloComBD does before reading the data.
                .Query.Load()
            End With

            Return BoHistoricoAtualizacoes

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Salva uma novo histórico de atualizações
    ''' </summary>
    ''' <param name="info">Objeto a ser inserido</param>
    Public Sub InserirHistoricoAtualizacoes(ByVal info As HistoricoAtualizacoesInfo)

        Try
            Dim BoHistoricoAtualizacoes As New HistoricoAtualizacoes
            Dim sql As New StringBuilder
            ' The timestamp comes from the database server through GETDATE, so every history row
            ' uses the server clock rather than the clock of the machine running the update.
            sql.Append("SELECT GETDATE() ")

            ' Overwrites whatever DataAtualizacao_hista the caller put in info; the value is read
            ' from the first column of the single row the query returns.
            info.DataAtualizacao_hista = CDate(BoHistoricoAtualizacoes.ExecuteSql(sql.ToString).Fields(0).Value)
            BoHistoricoAtualizacoes.Insert(info)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Consulta a última atualização GAC válida de um módulo
    ''' </summary>
    ''' <param name="objeto_hista">Objeto referente ao módulo</param>
    ''' <param name="tipoAcao_hista">Tipo de ação da inserção</param>
    Public Function ConsultarUltimaAtualizacaoValidaModulo(
        objeto_hista As String,
        tipoAcao_hista As TipoAcaoComponentes) As HistoricoAtualizacoesInfo

        Try
            Dim BoHistoricoAtualizacoes As New HistoricoAtualizacoes

            With BoHistoricoAtualizacoes
                .Where.Objeto_hista.Operator = WhereParameter.Operand.Equal
                .Where.Objeto_hista.Value = objeto_hista

                .Where.TipoAcao_hista.Operator = WhereParameter.Operand.Equal
                .Where.TipoAcao_hista.Value = tipoAcao_hista

                ' Only registrations already linked to a database version count as valid; rows
                ' whose NumHvbd_hista is still null are ignored.
                .Where.NumHvbd_hista.Operator = WhereParameter.Operand.IsNotNull

                .Where.DataAtualizacao_hista.Operator = WhereParameter.Operand.Equal
                ' With UseParameter off, the value below is written into the SQL as is, which lets
                ' the date be compared with a subquery instead of a literal.
                .Where.DataAtualizacao_hista.UseParameter = False

                ' The subquery picks the newest linked date for this object; single quotes in the
                ' object name are doubled so it stays inside the string literal. Example: linked
                ' rows at 10:00 and 11:00 give 11:00 and the outer query returns that row. The
                ' subquery does not filter by action type, so if the newest linked row had another
                ' type the outer query would find nothing and Nothing would be returned.
                .Where.DataAtualizacao_hista.Value =
                    String.Format("(SELECT MAX({0}) FROM HistoricoAtualizacoes WHERE {1} = '{3}' AND {2} IS NOT NULL)",
                                  .ColumnNamesCOM.DataAtualizacao_hista,
                                  .ColumnNamesCOM.Objeto_hista,
                                  .ColumnNamesCOM.NumHvbd_hista,
                                  Replace(objeto_hista, "'", "''"))

                .Query.Load()

                ' GetInfoData copies the current row, the first one loaded, into an info object.
                If .RowCount > 0 Then
                    Return .GetInfoData
                Else
                    Return Nothing
                End If
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o HistoricoAtualizacoes com filtros
    ''' </summary>
    ''' <param name="dataAtualizacao_hista_Inicio">data atualizacao Inicio</param>
    ''' <param name="dataAtualizacao_hista_Final">data atualizacao Final</param>
    ''' <param name="Versao_hista">Versao da DLL</param>
    ''' <returns>Se não existir retorna Nothing</returns>
    Public Function ConsultarHistoricoModulosComFiltros(
                    dataAtualizacao_hista_Inicio As Date,
                    dataAtualizacao_hista_Final As Date,
                    Versao_hista As String) As HistoricoAtualizacoes

        Dim BoHistoricoAtualizacoes As New HistoricoAtualizacoes
        Try

            ' Both dates pass through ConverterDataNulaVb6ParaNet before the checks below, which
            ' drop a date filter whenever the date equals Nothing, that is Date.MinValue.
            dataAtualizacao_hista_Inicio = ConverterDataNulaVb6ParaNet(dataAtualizacao_hista_Inicio)
            dataAtualizacao_hista_Final = ConverterDataNulaVb6ParaNet(dataAtualizacao_hista_Final)


            With BoHistoricoAtualizacoes

                ' The result columns are limited to these, so the returned object carries only the
                ' module fields plus the three version fields taken from the join.
                .Query.AddResultColumn("Objeto_hista")
                .Query.AddResultColumn("DataAtualizacao_hista")
                .Query.AddResultColumn("TipoAcao_hista")
                .Query.AddResultColumn("Versao_hista")
                .Query.AddResultColumn("Computador_hista")
                .Query.AddResultColumn("UsuarioAD_hista")
                .Query.AddResultColumn("UsuarioUAU_hista")

                .Query.AddResultColumn("VersaoUAU_hvbd")
                .Query.AddResultColumn("VersaoBD_hvbd")
                .Query.AddResultColumn("FlagCompativel_hvdb")

                ' A left outer join keeps modules that were never linked to a database version;
                ' for them the three version columns come back null.
                .Joins.Add("HistoricoVersoesBD", JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("HistoricoVersoesBD").NumHvbd_hista.JoinColumn = "Num_hvbd"

                ' The text is matched anywhere in the version with % on both sides, written raw
                ' with quotes doubled. Example: the value 12 matches any version string that
                ' contains 12.
                If Not String.IsNullOrEmpty(Versao_hista) Then
                    .Where.Versao_hista.UseParameter = False
                    .Where.Versao_hista.Operator = WhereParameter.Operand.Like
                    .Where.Versao_hista.Value = "'%" & Replace(Versao_hista, "'", "''") & "%'"
                End If
                If dataAtualizacao_hista_Inicio <> Nothing Then
                    .Where.DataAtualizacao_hista.Operator = WhereParameter.Operand.GreaterThanOrEqual
                    .Where.DataAtualizacao_hista.Value = dataAtualizacao_hista_Inicio
                End If
                If dataAtualizacao_hista_Final <> Nothing Then
                    ' TearOff adds a second condition on the same column; the bound is strictly
                    ' less than the next day, so every time on the final day is included. Example:
                    ' a final day D keeps a row stamped 23:59 on D and drops one stamped 00:00 on
                    ' D plus one.
                    With .Where.TearOff.DataAtualizacao_hista
                        .Operator = WhereParameter.Operand.LowerThan
                        .Value = dataAtualizacao_hista_Final.AddDays(1)
                    End With
                End If
                ' Newest updates come first.
                .Query.AddOrderBy("DataAtualizacao_hista", WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return BoHistoricoAtualizacoes

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Registra a atualização da versão do módulo para o banco de dados 
    ''' </summary>
    ''' <param name="objeto_hista">Objeto a ser inserido</param>
    ''' <param name="versao_hista">Versao da DLL</param>
    ''' <param name="flagCompativel_hvdb">Flag que indica compatibilidade</param>
    ''' <param name="statusExecucao_hvdb">Status de execução das manutenções</param>
    ''' <returns>Histórico de atualização do módulo</returns>
    Public Function RegistrarModuloComBD(
                    objeto_hista As String,
                    versao_hista As String,
                    flagCompativel_hvdb As Int32,
                    statusExecucao_hvdb As StatusExecucaoBancoDados) As HistoricoAtualizacoesInfo

        Try
            ' Looks up the existing registration of this module at this version; the returned
            ' object may hold no row.
            Dim BoHistoricoAtualizacoes As HistoricoAtualizacoes = ConsultarHistoricoPorObjetoVersaoTipo(objeto_hista, versao_hista, TipoAcaoComponentes.AtualizacaoModulo)
            Dim InfoHistoricoAtualizacoes As New HistoricoAtualizacoesInfo()

            ' Without a matching row the empty info is kept, and the Num_hista check below then
            ' decides whether anything is written.
            If BoHistoricoAtualizacoes.RowCount > 0 Then
                InfoHistoricoAtualizacoes = BoHistoricoAtualizacoes.GetInfoData()
            End If

            Dim BoHistoricoVersoesBD As New HistoricoVersoesBD()
            Dim InfoHistoricoVersoesBD As New HistoricoVersoesBDInfo
            ' LoadByVersaoBancoDados without arguments supplies the version record the module is
            ' linked to; when it loads nothing, the empty info fails the Num_hvbd check below.
            If BoHistoricoVersoesBD.LoadByVersaoBancoDados() Then
                InfoHistoricoVersoesBD = BoHistoricoVersoesBD.GetInfoData()
            End If

            ' The link is only written when both records exist and the compatibility flag the
            ' caller gives equals the one stored on that version.
            If InfoHistoricoVersoesBD.Num_hvbd > 0 AndAlso InfoHistoricoAtualizacoes.Num_hista > 0 AndAlso InfoHistoricoVersoesBD.FlagCompativel_hvdb = flagCompativel_hvdb Then
                Select Case statusExecucao_hvdb
                    ' Only a finished or empty maintenance run links the module; Nenhum and
                    ' Parcial leave NumHvbd_hista as it was, so
                    ' ConsultarUltimaAtualizacaoValidaModulo keeps returning the earlier linked
                    ' registration.
                    Case StatusExecucaoBancoDados.Completo, StatusExecucaoBancoDados.Complementar, StatusExecucaoBancoDados.NaoExisteManutencao
                        InfoHistoricoAtualizacoes.NumHvbd_hista = InfoHistoricoVersoesBD.Num_hvbd
                        BoHistoricoAtualizacoes.Alter(InfoHistoricoAtualizacoes)
                End Select
            End If

            ' The info is returned whether or not it was altered, so callers always receive the
            ' module registration as it now stands.
            Return InfoHistoricoAtualizacoes

        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region

#End Region

#Region " Tabela HistoricoVersoesBD "

#Region " Métodos Públicos "

    ''' <summary>
    ''' Salva uma nova versão do banco de dados
    ''' </summary>
    ''' <param name="info">Objeto a ser inserido</param>
    ''' <returns>O último Num para inserir as manutenções de banco</returns>
    Public Function InserirHistoricoVersoesBD(ByVal info As HistoricoVersoesBDInfo) As Integer

        Try
            Dim BoHistoricoVersoesBD As New HistoricoVersoesBD
            Dim sql As New StringBuilder
            sql.Append("SELECT GETDATE() ")

            ' Same rule as for module history: the server clock sets DataAtualizacao_hvbd,
            ' replacing any value in info.
            info.DataAtualizacao_hvbd = CDate(BoHistoricoVersoesBD.ExecuteSql(sql.ToString).Fields(0).Value)
            ' The value returned by Insert is passed back so the caller can attach the routine
            ' runs of this version to it.
            Return BoHistoricoVersoesBD.Insert(info)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o HistoricoVersoesBD de acordo com os filtros informados (DataAtualizacao_hvbd_inicio, DataAtualizacao_hvbd_final e VersaoBD_hvbd)
    ''' </summary>
    ''' <param name="dataAtualizacao_hvbd_inicio">Data Atualização a partir de</param>
    ''' <param name="dataAtualizacao_hvbd_final">Data Atualização até</param>
    ''' <param name="VersaoBD_hvbd">Versão da DLL</param>
    ''' <returns>Pode retornar nenhum registro</returns>
    Public Function ConsultarHistoricoVersaoBancoComFiltros(
                    dataAtualizacao_hvbd_inicio As Date,
                    dataAtualizacao_hvbd_final As Date,
                    VersaoBD_hvbd As String) As HistoricoVersoesBD

        Dim BoHistoricoVersoesBD As New HistoricoVersoesBD

        Try

            ' As in ConsultarHistoricoModulosComFiltros, a date left at Nothing after conversion
            ' means no bound on that side.
            dataAtualizacao_hvbd_inicio = ConverterDataNulaVb6ParaNet(dataAtualizacao_hvbd_inicio)
            dataAtualizacao_hvbd_final = ConverterDataNulaVb6ParaNet(dataAtualizacao_hvbd_final)


            With BoHistoricoVersoesBD

                ' Partial match on the database version text, with quotes doubled, because the
                ' value is placed in the SQL unparameterised.
                If Not String.IsNullOrEmpty(VersaoBD_hvbd) Then
                    .Where.VersaoBD_hvbd.UseParameter = False
                    .Where.VersaoBD_hvbd.Operator = WhereParameter.Operand.Like
                    .Where.VersaoBD_hvbd.Value = "'%" & Replace(VersaoBD_hvbd, "'", "''") & "%'"
                End If

                If dataAtualizacao_hvbd_inicio <> Nothing Then
                    .Where.DataAtualizacao_hvbd.Operator = WhereParameter.Operand.GreaterThanOrEqual
                    .Where.DataAtualizacao_hvbd.Value = dataAtualizacao_hvbd_inicio
                End If
                If dataAtualizacao_hvbd_final <> Nothing Then
                    ' Exclusive next-day upper bound, so the whole final day is included.
                    With .Where.TearOff.DataAtualizacao_hvbd
                        .Operator = WhereParameter.Operand.LowerThan
                        .Value = dataAtualizacao_hvbd_final.AddDays(1)
                    End With
                End If

                ' Newest versions first.
                .Query.AddOrderBy("DataAtualizacao_hvbd", WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return BoHistoricoVersoesBD

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o HistoricoVersoesBD
    ''' </summary>
    ''' <returns>Pode Retornar nenhum registro</returns>
    Public Function ConsultarHistoricoVersaoBanco() As HistoricoVersoesBD

        Dim mBoHistoricoVersoesBD As New HistoricoVersoesBD

        Try
            With mBoHistoricoVersoesBD
                ' No filter and no ordering: every row of HistoricoVersoesBD is loaded.
                .Query.Load()
            End With

            Return mBoHistoricoVersoesBD

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#End Region

#Region " Tabela HistoricoRotinasMntBD "

#Region " Métodos Públicos "

    ''' <summary>
    ''' Consulta o historico de manutenções de banco de acordo com a chave
    ''' </summary>
    ''' <param name="numHvbd_hrmb">Código da versão que a rotina pertence</param>
    Public Function ConsultarHistoricoRotinasMntBDPorChave(
                    numHvbd_hrmb As Int32) As HistoricoRotinasMntBD

        Dim BoHistoricoRotinasMntBD As New HistoricoRotinasMntBD

        Try
            With BoHistoricoRotinasMntBD

                ' Equality is the operator used here, so only routines of this one version are
                ' loaded, sorted by name.
                .Where.NumHvbd_hrmb.Value = numHvbd_hrmb
                .Query.AddOrderBy("NomeManutencao_hrmb", WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Return BoHistoricoRotinasMntBD

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Atualiza o StatusExecucao da versao informada corretamente
    ''' </summary>
    ''' <param name="versaoAtualBD">Objeto da versao atual</param>
    ''' <param name="QtdeMntSucesso">Quantidade de manutenções em sucesso</param>
    ''' <param name="QtdeMntErro">Quantidade de manutenções com erro</param>
    ''' <param name="StatusExecucao_Anterior">Status de execução antes das manutenções</param>
    ''' <returns>Versão com o StatusExecucao informado corretamente</returns>
    Public Function AtualizarStatusExecucao(
        versaoAtualBD As HistoricoVersoesBDInfo,
        QtdeMntSucesso As Integer,
        QtdeMntErro As Integer,
        StatusExecucao_Anterior As StatusExecucaoBancoDados) As HistoricoVersoesBDInfo

        Try
            ' When nothing succeeded the version is returned as it came and nothing is written,
            ' whatever the error count.
            If QtdeMntSucesso = 0 Then
                Return versaoAtualBD
            End If

            ' Keeps the stored status so the database is only written when the new status differs.
            Dim StatusExecucao_hvdb_aux As Byte = versaoAtualBD.StatusExecucao_hvdb

            ' Outcomes for at least one success: no errors after Parcial gives Complementar, no
            ' errors after Nenhum gives Completo, anything else gives Parcial. Example: 3
            ' successes, 1 error and a previous Nenhum end in Parcial.
            If QtdeMntErro = 0 AndAlso QtdeMntSucesso > 0 AndAlso StatusExecucao_Anterior = StatusExecucaoBancoDados.Parcial Then
                versaoAtualBD.StatusExecucao_hvdb = StatusExecucaoBancoDados.Complementar
            ElseIf QtdeMntErro = 0 AndAlso QtdeMntSucesso > 0 AndAlso StatusExecucao_Anterior = StatusExecucaoBancoDados.Nenhum Then
                versaoAtualBD.StatusExecucao_hvdb = StatusExecucaoBancoDados.Completo
            ElseIf QtdeMntErro > 0 AndAlso QtdeMntSucesso = 0 Then
                versaoAtualBD.StatusExecucao_hvdb = StatusExecucaoBancoDados.Nenhum
            Else
                versaoAtualBD.StatusExecucao_hvdb = StatusExecucaoBancoDados.Parcial
            End If

            ' Alter runs only on a real change, so repeated calls with the same result cause no
            ' writes.
            If StatusExecucao_hvdb_aux <> versaoAtualBD.StatusExecucao_hvdb Then
                Dim BoHistoricoVersoesBD As New HistoricoVersoesBD
                BoHistoricoVersoesBD.Alter(versaoAtualBD)
            End If

            Return versaoAtualBD
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#End Region

#Region " Tabela UsrGrpAtualizaBD "

#Region " Métodos Públicos "


    ''' <summary>
    ''' Salva uma nova permissão de um Usuário/Grupo para executar o Aplicativo
    ''' </summary>
    ''' <param name="info">Objeto contendo os dados a serem inseridos</param>
    Public Sub InserirUsrGrupo(ByVal info As UsrGrpAtualizaBDInfo)

        Try
            ' The business object is disposed as soon as the insert returns.
            Using BoUsrGrpAtualizaBD As New UsrGrpAtualizaBD
                BoUsrGrpAtualizaBD.Insert(info)
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Retorna todos os usuarios/grupos com permissão de atualizar o sistema
    ''' </summary>
    ''' <returns>Objeto usrGrpAtualizaBD</returns>
    Public Function ConsultarUsuariosGruposComPermissao() As UsrGrpAtualizaBD

        Try
            ' The object is created inside a Using block, so End Using disposes it as the Return
            ' leaves the block.
            Using BoUsrGrpAtualizaBD As New UsrGrpAtualizaBD

                With BoUsrGrpAtualizaBD
                    .Query.AddResultColumn("UsrGrp_ugabd")
                    .Query.AddResultColumn("Tipo_ugabd")

                    ' For type 0 the display name comes from Usuarios, for any other type from
                    ' GruposDeUsuario, and is exposed as the column Nome.
                    .Query.AddResultExpression(String.Format("CASE WHEN {0} = 0 THEN {1} ELSE {2} END",
                                                            "Tipo_ugabd",
                                                            "Nome_usr",
                                                            "Descr_cad"), "Nome")

                    ' Both joins are left outer joins, so entries whose login or group code has no
                    ' match are still listed; only the side that matched fills Nome.
                    .Joins.Add("Usuarios", JoinParameter.enumJoinType.LeftOuterJoin)
                    .Joins("Usuarios").UsrGrp_ugabd.JoinColumn = "Login_usr"

                    .Joins.Add("GruposDeUsuario", JoinParameter.enumJoinType.LeftOuterJoin)
                    .Joins("GruposDeUsuario").UsrGrp_ugabd.JoinColumn = "Cod_cad"

                    .Query.Load()

                    Return BoUsrGrpAtualizaBD
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna se um determinado usuario/grupo tem permissão de atualizar o sistema
    ''' </summary>
    ''' <param name="usrGrp_ugabd">Código do usuario/grupo a ser validado</param>
    ''' <returns>True se tiver permissão, False se não tiver</returns>
    Public Function UsuarioPossuiPermissaoParaAtualizar(
                                            usrGrp_ugabd As String) As Boolean

        Dim bollUsrGrupoInala As New UsrGrpAtualizaBD

        Try

            bollUsrGrupoInala.Where.UsrGrp_ugabd.Value = usrGrp_ugabd
            bollUsrGrupoInala.Query.Load()
            ' A direct entry for the code counts only when exactly one row matches; any other
            ' count falls through to the group check.
            If bollUsrGrupoInala.RowCount = 1 Then
                Return True
            Else
                ' The code is then treated as a login: the user row is loaded and its group is
                ' looked up in the permissions table.
                Using BoUsuario As New Usuarios
                    BoUsuario.Where.Login_usr.Value = usrGrp_ugabd
                    BoUsuario.Query.Load()

                    bollUsrGrupoInala = New UsrGrpAtualizaBD
                    ' Grupo_usr is read from the first loaded user row, and the group gets the
                    ' same exactly-one-row test.
                    bollUsrGrupoInala.Where.UsrGrp_ugabd.Value = BoUsuario.Grupo_usr
                    bollUsrGrupoInala.Query.Load()


                    If bollUsrGrupoInala.RowCount = 1 Then
                        Return True
                    End If
                End Using
            End If
            Return False
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Exclui uma permissão de Usuário/Grupo para atualização do aplicativo
    ''' </summary>
    ''' <param name="info">Objeto com os dados a serem desinseridos</param>
    Public Sub ExcluirUsuarioGrupo(ByVal info As UsrGrpAtualizaBDInfo)

        Try
            Using BoUsrGrpAtualizaBD As New UsrGrpAtualizaBD
                ' Removes the permission row described by info; the object is disposed right
                ' afterwards.
                BoUsrGrpAtualizaBD.Delete(info)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#End Region


#Region " Métodos públicos "

	''' <summary>
    ''' Retorna se o módulo é compatível, parcialmente compatível ou não é compatível
    ''' </summary>
    ''' <param name="NumHvbd_hista">Módulo registrado no BD</param>
    ''' <param name="FlagCompativelAtual">Flag compatível informada</param>
    ''' <returns>Status da compatibilidade</returns>
	Public Function ConsultarCompatibilidadeModuloRegistrado(
                    NumHvbd_hista As Integer,
                    FlagCompativelAtual As String) _
        As StatusCompatibilidade

        Try

            Dim BoHistoricoVersoesBDModulo As New HistoricoVersoesBD,
                BoHistoricoVersoesBDAtual As New HistoricoVersoesBD

            ' A module with no registered database version cannot be compared, so the call fails
            ' at once; the exception is logged by the handler below.
            If Not BoHistoricoVersoesBDModulo.LoadByPrimaryKey(NumHvbd_hista) Then
                Throw New Exception(
                    "Erro ao consultar a versão do banco de dados, esse módulo não está registrado para uma versão.")
            End If

            ' Loads the version record the module is compared against.
            BoHistoricoVersoesBDAtual.LoadByVersaoBancoDados()

            ' A different UAU version, or a flag other than the one the caller expects, makes the
            ' module incompatible before any database version is compared.
            If BoHistoricoVersoesBDModulo.VersaoUAU_hvbd <> BoHistoricoVersoesBDAtual.VersaoUAU_hvbd OrElse
               BoHistoricoVersoesBDAtual.FlagCompativel_hvdb <> FlagCompativelAtual Then
                Return StatusCompatibilidade.Incompativel
            ElseIf BoHistoricoVersoesBDModulo.VersaoBD_hvbd = BoHistoricoVersoesBDAtual.VersaoBD_hvbd Then
                Return StatusCompatibilidade.Compativel
            ElseIf BoHistoricoVersoesBDAtual.FlagCompativel_hvdb = BoHistoricoVersoesBDModulo.FlagCompativel_hvdb Then
                Return StatusCompatibilidade.Parcialmente
            End If

            Return StatusCompatibilidade.Incompativel

        Catch ex As Exception
            ' Every failure, including the not-registered case above, is written as a Windows
            ' warning with message and stack trace before being rethrown.
            RegistrarLogEventos.GravarAtencaoWindows(
                "GerHistoricoAtualizacoes - ConsultarCompatibilidadeModuloRegistrado Msg: " & ex.Message &
                " StackTrace: " & ex.StackTrace, "Sistema UAU")
            Throw
        End Try

    End Function

#End Region

#Region "Tratativa das rotinas de manutenções de banco de dados"

    ''' <summary>
    ''' Retornar as manutenções que foram dadas como executas na versão passada como parâmetro
    ''' </summary>
    Private Function CarregarMetodosExecutadosNaVersaoUAU(versaoUAU_hvbd As String, Optional SomenteVersaoInformada As Boolean = False) As HistoricoRotinasMntBD

        Try

            Dim BoHistoricoRotinasMntBD As New HistoricoRotinasMntBD

            ' The condition works on the joined HistoricoVersoesBD column; it starts as an
            ' equality test and becomes IN when previous versions are included.
            Dim VersoesAnterioresAIgnorarWhere As New WhereParameter("VersaoUAU_hvbd", HistoricoVersoesBD.Parameters.VersaoUAU_hvbd, WhereParameter.Operand.Equal)
            Dim sql As New StringBuilder
            Dim listaVersoes As New StringBuilder

            ' With SomenteVersaoInformada the version alone is used, compared by equality.
            If SomenteVersaoInformada Then
                listaVersoes.Append(versaoUAU_hvbd)
            Else
                ' Picks at most two versions: the one given plus the highest earlier one. The
                ' UNION ALL adds the given version even when no row stores it yet, and the
                ' less-than filter keeps it from appearing twice. The CAST calls need every stored
                ' VersaoUAU_hvbd to be an integer, and the ORDER BY compares the text. Example:
                ' stored 3, 4 and 6, asked 6, gives 6 and 4.
                sql.Append("SELECT TOP 2 VersaoUAU_hvbd FROM (SELECT DISTINCT VersaoUAU_hvbd FROM HistoricoVersoesBD ")
                sql.AppendFormat("WHERE CAST(VersaoUAU_hvbd AS INT) < CAST('{0}' AS INT) UNION ALL SELECT '{0}') TAB ", Replace(versaoUAU_hvbd, "'", "''"))
                sql.Append("ORDER BY VersaoUAU_hvbd DESC")

                With BoHistoricoRotinasMntBD

                    Dim rsVersoesAnteriores = .ExecuteSql(sql.ToString())
                    Dim versoesAnteriores As String

                    ' IN is needed because the list can hold two versions.
                    VersoesAnterioresAIgnorarWhere.Operator = WhereParameter.Operand.In
                    versoesAnteriores = ""
                    While Not rsVersoesAnteriores.EOF()
                        ' Builds a quoted, comma-separated list such as '6', '4'; the separator is
                        ' empty before the first item and ", " afterwards.
                        listaVersoes.AppendFormat("{1}'{0}'", Replace(Convert.ToString(rsVersoesAnteriores.Fields(0).Value), "'", "''"), versoesAnteriores)
                        versoesAnteriores = ", "
                        rsVersoesAnteriores.MoveNext()
                    End While

                End With

            End If


            ' A new object is needed because the earlier one was only used to run the raw SQL.
            BoHistoricoRotinasMntBD = New HistoricoRotinasMntBD
            BoHistoricoRotinasMntBD.Joins.Add("HistoricoVersoesBD", JoinParameter.enumJoinType.InnerJoin)
            BoHistoricoRotinasMntBD.Joins("HistoricoVersoesBD").NumHvbd_hrmb.JoinColumn = "Num_hvbd"

            ' The list, or the single version, becomes the value of the version condition.
            VersoesAnterioresAIgnorarWhere.Value = listaVersoes.ToString()
            BoHistoricoRotinasMntBD.Query.AddWhereParemeter(VersoesAnterioresAIgnorarWhere)
            ' Loads every routine row of every matching version record, whatever its status;
            ' callers filter by status themselves.
            BoHistoricoRotinasMntBD.Query.Load()

            Return BoHistoricoRotinasMntBD
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Monta a lista de manutenções a serem executa
    ''' </summary>
    Public Sub MontarListaManutencaoExecutar(versaoUAU_hvbd As Int32)

        Try

            ' Routine history of this UAU version and of the previous one, so a routine that
            ' already succeeded under the previous version is not run again.
            Dim BoHistoricoRotinasMntBD As HistoricoRotinasMntBD = CarregarMetodosExecutadosNaVersaoUAU(versaoUAU_hvbd)

            ListaManutencoesExecutar.Clear()

            Dim listaManutencoesJaExecutadas As New List(Of HistoricoRotinasMntBDInfo)

            ' With no history at all every routine in the DLL list is pending, in the order they
            ' were added.
            If BoHistoricoRotinasMntBD.RowCount = 0 Then
                ListaManutencoesExecutar.AddRange(ListaManutencoesDLL.ToArray)
                Exit Sub
            End If

            BoHistoricoRotinasMntBD.DefaultView.MoveFirst()

            While Not BoHistoricoRotinasMntBD.DefaultView.EOF

                Dim infoHistorico As HistoricoRotinasMntBDInfo = BoHistoricoRotinasMntBD.GetInfoData()
                ' Failed or skipped runs are left out here, so those routines stay pending.
                If infoHistorico.StatusExecucao_hrmb = StatusExecucaoRotinas.Sucesso Then
                    listaManutencoesJaExecutadas.Add(infoHistorico)
                End If

                BoHistoricoRotinasMntBD.MoveNext()

            End While

            With listaManutencoesJaExecutadas

                Dim NomesManutencoesOK As List(Of String) = (From i In .AsEnumerable Select i.NomeManutencao_hrmb).ToList

                ' Keeps DLL order and removes every routine whose name has a successful run.
                ' Example: DLL A, B, C with A succeeded and B failed leaves B, C. This assigns a
                ' new list, so split lists already built by MontaSeparacaoDasListasDeManutencoes
                ' keep their old content.
                ListaManutencoesExecutar = (From i In ListaManutencoesDLL
                                            Where Not NomesManutencoesOK.Contains(i.NomeManutencao_hrmb)).ToList()

            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Retorna se existe alguma manutenção para essa versão de banco de dados
    ''' </summary>
    ''' <param name="versaoUAU_hvbd">Versão do UAU</param>
    ''' <param name="versaoBD_hvbd">Versão do banco de dados</param>
    ''' <returns>Status de execução das manutenções dessa versão</returns>
    ''' <remarks>Se existir alguma manutenção, a lista será populada conforme versão informada do UAU.</remarks>
    Public Function ExisteManutencaoNessaVersaoDaDLL(versaoUAU_hvbd As Int32, versaoBD_hvbd As String) As StatusExecucaoBancoDados

        Try
            Dim ListaManutencoesJaExecutadas As List(Of String)

            ' Rebuilds the pending list first, so this call also decides what ManutencaoSequencia
            ' returns.
            MontarListaManutencaoExecutar(versaoUAU_hvbd)

            ' Nothing pending, even counting the previous version's successes, means there is
            ' nothing to run.
            If ListaManutencoesExecutar.Count = 0 Then
                Return StatusExecucaoBancoDados.NaoExisteManutencao
            End If

            Dim BoHistoricoVersoesBD As New HistoricoVersoesBD
            With BoHistoricoVersoesBD
                ' Only version records of exactly this UAU version are considered here; none means
                ' no run has been recorded for it yet.
                .Where.VersaoUAU_hvbd.Value = versaoUAU_hvbd
                .Query.Load()

                If .RowCount = 0 Then
                    Return StatusExecucaoBancoDados.Nenhum
                End If

                ' Joins the Num_hvbd of those records into a comma list such as 7,9 for the IN
                ' filter below.
                Dim stringVersoes As String = "", conj As String = ""
                While Not .DefaultView.EOF()
                    stringVersoes &= conj & .Num_hvbd
                    conj = ","
                    .MoveNext()
                End While

                ' Only name and status are loaded, since nothing else is used.
                Dim BoHistoricoRotinasMntBD As New HistoricoRotinasMntBD
                BoHistoricoRotinasMntBD.Query.AddResultColumn("NomeManutencao_hrmb")
                BoHistoricoRotinasMntBD.Query.AddResultColumn("StatusExecucao_hrmb")
                BoHistoricoRotinasMntBD.Where.NumHvbd_hrmb.Operator = WhereParameter.Operand.In
                BoHistoricoRotinasMntBD.Where.NumHvbd_hrmb.Value = stringVersoes
                BoHistoricoRotinasMntBD.Query.Load()

                ListaManutencoesJaExecutadas = New List(Of String)
                While Not BoHistoricoRotinasMntBD.DefaultView.EOF()
                    ' Successful names under this UAU version alone.
                    If BoHistoricoRotinasMntBD.StatusExecucao_hrmb = StatusExecucaoRotinas.Sucesso Then
                        ListaManutencoesJaExecutadas.Add(BoHistoricoRotinasMntBD.NomeManutencao_hrmb)
                    End If
                    BoHistoricoRotinasMntBD.MoveNext()
                End While
            End With

            ' Counts routines not yet successful under this UAU version only, unlike the pending
            ' list, which also accepted successes of the previous version.
            With (From l As HistoricoRotinasMntBDInfo In ListaManutencoesDLL
                   Where Not ListaManutencoesJaExecutadas.Contains(l.NomeManutencao_hrmb)
                   Select l).ToList

                If .Count > 0 Then
                    With New HistoricoVersoesBD()
                        ' Loads the stored version record of this UAU version to compare database
                        ' versions.
                        .LoadByVersaoBancoDados(versaoUAU_hvbd)

                        Dim infoVersoes = .GetInfoData

                        ' Both versions must have at least three dot-separated parts with an
                        ' integer third part, or the comparison below throws. Only the third part
                        ' is compared. Example: 1.2.5 against stored 1.2.7 gives
                        ' NaoExisteManutencao, 1.2.9 gives Nenhum, 1.2.7 gives Parcial.
                        Dim VersaoBDComparar = versaoBD_hvbd.Split(".")
                        Dim VersaoBD_Parcial = infoVersoes.VersaoBD_hvbd.Split(".")

                        If CInt(VersaoBDComparar(2)) < CInt(VersaoBD_Parcial(2)) Then
                            Return StatusExecucaoBancoDados.NaoExisteManutencao
                        ElseIf CInt(VersaoBDComparar(2)) > CInt(VersaoBD_Parcial(2)) Then
                            Return StatusExecucaoBancoDados.Nenhum
                        End If

                        Return StatusExecucaoBancoDados.Parcial
                    End With
                End If

            End With

            Return StatusExecucaoBancoDados.NaoExisteManutencao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna se já existe uma execução para essa manutenção
    ''' </summary>
    ''' <param name="VersaoBD_hvbd">Versão do banco de dados</param>
    ''' <param name="NomeManutencao_hrmb">Nome da manutenção do banco de dados a ser executada</param>
    Public Function ExisteManutencaoJaGravadaParaEssaVersao(VersaoBD_hvbd As String, NomeManutencao_hrmb As String) As Boolean

        Try
            With New HistoricoRotinasMntBD()

                ' The inner join gives access to VersaoBD_hvbd of the version each routine row
                ' belongs to.
                .Joins.Add("HistoricoVersoesBD", JoinParameter.enumJoinType.InnerJoin)
                .Joins("HistoricoVersoesBD").NumHvbd_hrmb.JoinColumn = "Num_hvbd"

                Dim wpAux As New WhereParameter("VersaoBD_hvbd", HistoricoVersoesBD.Parameters.VersaoBD_hvbd, WhereParameter.Operand.Equal)
                wpAux.Value = VersaoBD_hvbd
                .Query.AddWhereParemeter(wpAux)

                .Where.NomeManutencao_hrmb.Value = NomeManutencao_hrmb
                ' Load returns True when any row loads, so a recorded run of any status, failed
                ' runs included, counts as already recorded.
                If .Query.Load Then
                    Return True
                Else
                    Return False
                End If

            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna o último código de quebra de compatibilidade para uma versão UAU de todas as manutenções já executadas
    ''' </summary>
    ''' <param name="versaoUAU_hvbd">Versão do UAU</param>
    Public Function ConsultarUltimaQuebraPorVersaoUAU(versaoUAU_hvbd As String) As Integer

        Try

            ' Routine rows of this UAU version and the previous one, any status.
            Dim mBoHistoricoRotinasMntBD As HistoricoRotinasMntBD = CarregarMetodosExecutadosNaVersaoUAU(versaoUAU_hvbd)
            Dim quebraCompatibilidade As Integer = 0

            If mBoHistoricoRotinasMntBD.RowCount = 0 Then
                Return quebraCompatibilidade
            End If

            ' Distinct version numbers that have routine rows.
            Dim numsHistoricoVersoesBD As New List(Of String)
            While Not mBoHistoricoRotinasMntBD.DefaultView.EOF()
                If Not numsHistoricoVersoesBD.Contains(mBoHistoricoRotinasMntBD.NumHvbd_hrmb) Then
                    numsHistoricoVersoesBD.Add(mBoHistoricoRotinasMntBD.NumHvbd_hrmb)
                End If
                mBoHistoricoRotinasMntBD.MoveNext()
            End While

            Dim BoHistoricoVersoesBD As New HistoricoVersoesBD
            ' VersaoUAU_hvbd of the record loaded by LoadByVersaoBancoDados narrows the version
            ' numbers to those of that one UAU version.
            BoHistoricoVersoesBD.LoadByVersaoBancoDados()
            Dim versaoUAUAnterior = BoHistoricoVersoesBD.VersaoUAU_hvbd

            BoHistoricoVersoesBD = New HistoricoVersoesBD
            ' Keeps only the collected version numbers that belong to that UAU version.
            BoHistoricoVersoesBD.Where.Num_hvbd.Operator = WhereParameter.Operand.In
            BoHistoricoVersoesBD.Where.Num_hvbd.Value = String.Join(",", numsHistoricoVersoesBD.ToArray())
            BoHistoricoVersoesBD.Where.VersaoUAU_hvbd.Value = versaoUAUAnterior
            BoHistoricoVersoesBD.Query.Load()

            numsHistoricoVersoesBD = New List(Of String)

            While Not BoHistoricoVersoesBD.DefaultView.EOF()
                If Not numsHistoricoVersoesBD.Contains(BoHistoricoVersoesBD.Num_hvbd) Then
                    numsHistoricoVersoesBD.Add(BoHistoricoVersoesBD.Num_hvbd)
                End If
                BoHistoricoVersoesBD.MoveNext()
            End While


            ' Rewinds the routine rows, which the first loop left at the end.
            mBoHistoricoRotinasMntBD.DefaultView.MoveFirst()

            While Not mBoHistoricoRotinasMntBD.DefaultView.EOF()

                ' Tracks the highest breaking-compatibility value among successful routines of
                ' those versions. Example: successful values 0 and 1 give 1; no matching row
                ' leaves 0.
                If mBoHistoricoRotinasMntBD.StatusExecucao_hrmb = StatusExecucaoRotinas.Sucesso AndAlso
                    numsHistoricoVersoesBD.Contains(mBoHistoricoRotinasMntBD.NumHvbd_hrmb) AndAlso
                    mBoHistoricoRotinasMntBD.QuebraCompatibilidade_hrmb > quebraCompatibilidade Then

                    quebraCompatibilidade = mBoHistoricoRotinasMntBD.QuebraCompatibilidade_hrmb

                End If

                mBoHistoricoRotinasMntBD.MoveNext()

            End While

            Return quebraCompatibilidade

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adiciona uma manutenção na lista de manutenções da DLL
    ''' </summary>
    Public Sub AddNovaManutencao(info As HistoricoRotinasMntBDInfo)

        ' Appends without checking for a duplicate name; the order of calls is the order routines
        ' are later listed for execution.
        ListaManutencoesDLL.Add(info)

    End Sub

    ''' <summary>
    ''' The split lists are built on first use, so MontarListaManutencaoExecutar must have run
    ''' before any of these members is first read; an index outside 0 to Count minus 1 makes the
    ''' list throw.
    ''' </summary>
    Public Function ManutencaoCompativel(index As Integer) As HistoricoRotinasMntBDInfo

        If ListaManutencoesSemQuebra Is Nothing Then
            MontaSeparacaoDasListasDeManutencoes()
        End If

        Return ListaManutencoesSemQuebra(index)

    End Function

    ''' <summary>
    ''' Shares the lazy build with ManutencaoCompativel; whichever member runs first builds both
    ''' lists.
    ''' </summary>
    Public Function ManutencaoQuebraCompatibilidade(index As Integer) As HistoricoRotinasMntBDInfo

        If ListaManutencoesComQuebra Is Nothing Then
            MontaSeparacaoDasListasDeManutencoes()
        End If

        Return ListaManutencoesComQuebra(index)

    End Function

    ''' <summary>
    ''' Index runs from 0 to ManutencaoSequenciaCount minus 1, in the order given by
    ''' MontarListaManutencaoExecutar.
    ''' </summary>
    Public Function ManutencaoSequencia(index As Integer) As HistoricoRotinasMntBDInfo

        If ListaManutencoesExecutar Is Nothing Then
            Throw New Exception("Não foi criado a lista de manutenção. Chamada: MontarListaManutencaoExecutar")
        End If

        Return ListaManutencoesExecutar(index)

    End Function

    ''' <summary>
    ''' Reading the count also builds the split lists, so a caller can loop from 0 to this value
    ''' without any other preparation.
    ''' </summary>
    Public ReadOnly Property ManutencaoCompativelCount() As Integer
        Get
            If ListaManutencoesSemQuebra Is Nothing Then
                MontaSeparacaoDasListasDeManutencoes()
            End If

            Return ListaManutencoesSemQuebra.Count
        End Get
    End Property

    Public ReadOnly Property ManutencaoQuebraCompatibilidadeCount() As Integer
        Get
            If ListaManutencoesComQuebra Is Nothing Then
                MontaSeparacaoDasListasDeManutencoes()
            End If

            Return ListaManutencoesComQuebra.Count
        End Get
    End Property

    ''' <summary>
    ''' Reflects the last list built by MontarListaManutencaoExecutar or
    ''' ExisteManutencaoNessaVersaoDaDLL.
    ''' </summary>
    Public ReadOnly Property ManutencaoSequenciaCount() As Integer
        Get
            If ListaManutencoesExecutar Is Nothing Then
                Throw New Exception("Não foi criado a lista de manutenção. Chamada: MontarListaManutencaoExecutar")
            End If

            Return ListaManutencoesExecutar.Count
        End Get
    End Property

    ''' <summary>
    ''' Splits the current execution list by QuebraCompatibilidade_hrmb, keeping order; both lists
    ''' are built together and remain fixed until the object is discarded.
    ''' </summary>
    Private Sub MontaSeparacaoDasListasDeManutencoes()

        Try
            With Me
                .ListaManutencoesSemQuebra = (From i In .ListaManutencoesExecutar
                                              Where i.QuebraCompatibilidade_hrmb = CompatibilidadeRotinas.Compativel).ToList
                .ListaManutencoesComQuebra = (From i In .ListaManutencoesExecutar
                                              Where i.QuebraCompatibilidade_hrmb = CompatibilidadeRotinas.QuebrarCompatibilidade).ToList
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Cadastro de Novas Versões de API - Termo de Aceite para Novas Featurs "

    Public Function VersaoAPIDesenvolvedorCompativel(VersaoAPI As String) As Boolean

        Try
            Dim BoConfigGerais = New ConfigGerais
            With BoConfigGerais
                ' Accepted API versions are stored under this item and configuration pair in
                ' ConfigGerais.
                .Where.Item_cfg.Value = ItemAtualizacaoApi
                .Where.Configuracao_cfg.Value = ConfigAtualizacaoApi
                .Query.Load()

                While Not .DefaultView.EOF()
                    ' An exact string match with any accepted row makes the version compatible at
                    ' once.
                    If .Valor_cfg = VersaoAPI Then
                        Return True
                    End If
                    .MoveNext()
                End While
            End With


            Dim Developer As New GerDesenvolvedores
            Dim tbVersaoAPI As New DataTable
            ' Reached only when the version was never accepted; the answer then depends only on
            ' whether RetornarVersaoDesenvolvedoresAPI returns any rows.
            tbVersaoAPI = Developer.RetornarVersaoDesenvolvedoresAPI

            'SE não houver registro no banco libera a verificação de versão de API
            If tbVersaoAPI.Rows.Count > 0 Then
                Return False
            End If


            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Public Sub GravarTermoDeAceite(VersaoAPI As String)

        Try
            Dim BoConfigGerais = New ConfigGerais
            Dim ConfigGeraisSalvar = New ConfigGeraisInfo
            ' Uses the same item and configuration pair that VersaoAPIDesenvolvedorCompativel
            ' reads.
            ConfigGeraisSalvar.Configuracao_cfg = ConfigAtualizacaoApi
            ConfigGeraisSalvar.Item_cfg = ItemAtualizacaoApi
            ConfigGeraisSalvar.Valor_cfg = VersaoAPI
            ' Inserts a new row on every call without checking for an existing one; a repeated
            ' acceptance adds another row, which the match loop above reads harmlessly.
            BoConfigGerais.Insert(ConfigGeraisSalvar)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region " Atualização de Servidores "

    Public Sub NotificarServidorDeAplicacaoSobreNovaVersao()

        ' Delegates entirely to FabricaServicos and passes no version information.
        Global.UAU.Infra.WcfHelpers.FabricaServicos.NotificarServidoresDeAtualizacao()

    End Sub

#End Region

#Region "Tratativa das rotinas de views, funcoes e triggers"

    Public Sub AddNovaViewFuncaoTriggers(info As HistoricoViewFuncaoTriggersMntBD)

        ' Appends without a duplicate check; order is kept in the execution list.
        ListaFuncoesTriggersView.Add(info)

    End Sub

    ''' <summary>
    ''' Monta a lista das views, funções e triggers que serão executadas
    ''' </summary>
    Public Sub MontarListaViewsFuncoesTriggersExecutar(versaoUAU_hvbd As Int32)

        Try

            ' True limits the history to this exact UAU version, so views, functions and triggers
            ' are pending again on every new UAU version, unlike maintenance routines.
            Dim BoHistoricoRotinasMntBD As HistoricoRotinasMntBD = CarregarMetodosExecutadosNaVersaoUAU(versaoUAU_hvbd, True)

            ' A new list on every call, so the result reflects only this build.
            ListaFuncoesTriggersViewExecutar = New List(Of HistoricoViewFuncaoTriggersMntBD)

            Dim listaManutencoesJaExecutadas As New List(Of HistoricoRotinasMntBDInfo)

            If BoHistoricoRotinasMntBD.RowCount = 0 Then
                ListaFuncoesTriggersViewExecutar.AddRange(ListaFuncoesTriggersView.ToArray)
                Exit Sub
            End If

            BoHistoricoRotinasMntBD.DefaultView.MoveFirst()

            While Not BoHistoricoRotinasMntBD.DefaultView.EOF()

                Dim infoHistorico As HistoricoRotinasMntBDInfo = BoHistoricoRotinasMntBD.GetInfoData()
                If infoHistorico.StatusExecucao_hrmb = StatusExecucaoRotinas.Sucesso Then
                    listaManutencoesJaExecutadas.Add(infoHistorico)
                End If

                BoHistoricoRotinasMntBD.MoveNext()

            End While

            With listaManutencoesJaExecutadas

                ' Names are compared including the -NumVersao suffix the nested class adds.
                ' Example: vwX with NumVersao 3 is matched as vwX-3, so raising NumVersao to 4
                ' makes it pending again.
                Dim NomesManutencoesOK As List(Of String) = (From i In .AsEnumerable Select i.NomeManutencao_hrmb).ToList

                ListaFuncoesTriggersViewExecutar = (From i In ListaFuncoesTriggersView
                                                    Where Not NomesManutencoesOK.Contains(i.NomeManutencao_hrmb)).ToList()

            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Retorna se existe alguma view, trigger ou função para essa versão de banco de dados
    ''' </summary>
    ''' <param name="versaoUAU_hvbd">Versão do UAU</param>
    ''' <param name="versaoBD_hvbd">Versão do banco de dados</param>
    ''' <param name="HistoricoAnteriorBD">Versão anterior do banco de dados</param>
    ''' <returns>Status de execução das views, funções e triggers dessa versão</returns>
    ''' <remarks>Se existir alguma manutenção, a lista será populada conforme versão informada do UAU.</remarks>
    Public Function ExisteViewsFuncaoTriggersNessaVersaoDaDLL(versaoUAU_hvbd As Int32, versaoBD_hvbd As String, HistoricoAnteriorBD As HistoricoVersoesBDInfo) As StatusExecucaoBancoDados

        Try
            Dim ListaManutencoesJaExecutadas As List(Of String)

            ' Rebuilds the pending list, which ViewsFuncaoTriggers then reads.
            MontarListaViewsFuncoesTriggersExecutar(versaoUAU_hvbd)

            If ListaFuncoesTriggersViewExecutar.Count = 0 Then
                Return StatusExecucaoBancoDados.NaoExisteManutencao
            End If

            Dim BoHistoricoVersoesBD As New HistoricoVersoesBD
            With BoHistoricoVersoesBD
                ' Same lookup as for maintenance routines: version records of exactly this UAU
                ' version.
                .Where.VersaoUAU_hvbd.Value = versaoUAU_hvbd
                .Query.Load()

                If .RowCount = 0 Then
                    Return StatusExecucaoBancoDados.Nenhum
                End If

                Dim stringVersoes As String = "", conj As String = ""
                While Not .DefaultView.EOF()
                    stringVersoes &= conj & .Num_hvbd
                    conj = ","
                    .MoveNext()
                End While

                Dim BoHistoricoRotinasMntBD As New HistoricoRotinasMntBD
                BoHistoricoRotinasMntBD.Query.AddResultColumn("NomeManutencao_hrmb")
                BoHistoricoRotinasMntBD.Query.AddResultColumn("StatusExecucao_hrmb")
                BoHistoricoRotinasMntBD.Where.NumHvbd_hrmb.Operator = WhereParameter.Operand.In
                BoHistoricoRotinasMntBD.Where.NumHvbd_hrmb.Value = stringVersoes
                BoHistoricoRotinasMntBD.Query.Load()

                ListaManutencoesJaExecutadas = New List(Of String)
                While Not BoHistoricoRotinasMntBD.DefaultView.EOF()
                    If BoHistoricoRotinasMntBD.StatusExecucao_hrmb = StatusExecucaoRotinas.Sucesso Then
                        ListaManutencoesJaExecutadas.Add(BoHistoricoRotinasMntBD.NomeManutencao_hrmb)
                    End If
                    BoHistoricoRotinasMntBD.MoveNext()
                End While
            End With

            ' Same filter as the list built above, since both use only this UAU version's
            ' successes.
            With (From l In ListaFuncoesTriggersView
                   Where Not ListaManutencoesJaExecutadas.Contains(l.NomeManutencao_hrmb)
                   Select l).ToList

                If .Count > 0 Then
                    Dim VersaoBDComparar = versaoBD_hvbd.Split(".")
                    ' Compares with the caller's previous version instead of loading one, so
                    ' HistoricoAnteriorBD must be set and its VersaoBD_hvbd must have at least
                    ' three dot-separated parts with an integer third part.
                    Dim VersaoBD_Parcial = HistoricoAnteriorBD.VersaoBD_hvbd.Split(".")

                    ' Same third-part rule as in ExisteManutencaoNessaVersaoDaDLL: older gives
                    ' NaoExisteManutencao, newer gives Nenhum, equal gives Parcial.
                    If CInt(VersaoBDComparar(2)) < CInt(VersaoBD_Parcial(2)) Then
                        Return StatusExecucaoBancoDados.NaoExisteManutencao
                    ElseIf CInt(VersaoBDComparar(2)) > CInt(VersaoBD_Parcial(2)) Then
                        Return StatusExecucaoBancoDados.Nenhum
                    End If

                    Return StatusExecucaoBancoDados.Parcial

                End If

            End With

            Return StatusExecucaoBancoDados.NaoExisteManutencao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' A routine counts as executed only when both the database version and the UAU version of its
    ''' version record match, plus the name; any status counts.
    ''' </summary>
    Public Function JaExisteExecucaoRotinaParaVersaoBDAtual(versaoBD As HistoricoVersoesBDInfo, nomeManutencao_hrmb As String) As Boolean

        Try
            With New HistoricoRotinasMntBD()

                ' Only the name column is loaded, because the result is just whether a row exists.
                .Query.AddResultColumn("NomeManutencao_hrmb")
                .Joins.Add("HistoricoVersoesBD", JoinParameter.enumJoinType.InnerJoin)
                .Joins("HistoricoVersoesBD").NumHvbd_hrmb.JoinColumn = "Num_hvbd"

                Dim wp As New WhereParameter("VersaoBD_hvbd", HistoricoVersoesBD.Parameters.VersaoBD_hvbd, WhereParameter.Operand.Equal)
                wp.Conjuction = WhereParameter.Conj.And
                wp.Value = versaoBD.VersaoBD_hvbd
                .Query.AddWhereParemeter(wp)

                Dim wp2 As New WhereParameter("VersaoUAU_hvbd", HistoricoVersoesBD.Parameters.VersaoUAU_hvbd, WhereParameter.Operand.Equal)
                wp2.Conjuction = WhereParameter.Conj.And
                wp2.Value = versaoBD.VersaoUAU_hvbd
                .Query.AddWhereParemeter(wp2)

                .Where.NomeManutencao_hrmb.Value = nomeManutencao_hrmb

                ' Load returns True when at least one row loads.
                Return .Query.Load
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ViewsFuncaoTriggers(index As Integer) As HistoricoViewFuncaoTriggersMntBD

        ' Valid only after MontarListaViewsFuncoesTriggersExecutar has run; until then the list is
        ' Nothing.
        Return ListaFuncoesTriggersViewExecutar(index)

    End Function

    Public ReadOnly Property ViewsFuncaoTriggersCount() As Integer
        Get
            ' Also needs MontarListaViewsFuncoesTriggersExecutar first.
            Return ListaFuncoesTriggersViewExecutar.Count
        End Get
    End Property

    ''' <summary>
    ''' Extends routine info with a version number, a routine type and a list of arguments, and
    ''' appends the version number to the name so that each numbered version of a view, function or
    ''' trigger is tracked as its own routine.
    ''' </summary>
    <ComClass()>
    Public Class HistoricoViewFuncaoTriggersMntBD
        Inherits HistoricoRotinasMntBDInfo

        ''' <summary>
        ''' Tells views and functions apart from triggers for whoever runs the routine.
        ''' </summary>
        Public Enum IdentificadorViewFuncaoTriggers
            ViewFuncao = 0
            Trigger = 1
        End Enum

        Private NumVersao_hrmbValue As Integer

        ''' <summary>
        ''' Part of the name used to match history, so changing it makes the object pending again.
        ''' </summary>
        Public Property NumVersao_hrmb As Integer
            Get
                Return NumVersao_hrmbValue
            End Get
            Set(value As Integer)
                NumVersao_hrmbValue = value
            End Set
        End Property

        ''' <summary>
        ''' Reading returns the stored name plus - and the version number, while writing stores the
        ''' name unchanged. Example: setting vwX with NumVersao 2 reads back vwX-2.
        ''' </summary>
        Public Overrides Property NomeManutencao_hrmb As String
            Get
                Return MyBase.NomeManutencao_hrmb & "-" & NumVersao_hrmbValue
            End Get
            Set(value As String)
                MyBase.NomeManutencao_hrmb = value
            End Set
        End Property

        ''' <summary>
        ''' Passes straight through to the base property.
        ''' </summary>
        Public Overrides Property StatusExecucao_hrmb() As Byte
            Get
                Return MyBase.StatusExecucao_hrmb
            End Get
            Set(value As Byte)
                MyBase.StatusExecucao_hrmb = value
            End Set
        End Property

        ''' <summary>
        ''' Passes straight through to the base property.
        ''' </summary>
        Public Overrides Property QuebraCompatibilidade_hrmb() As Byte
            Get
                Return MyBase.QuebraCompatibilidade_hrmb
            End Get
            Set(value As Byte)
                MyBase.QuebraCompatibilidade_hrmb = value
            End Set
        End Property

        Private TipoRotina_hrmbValue As IdentificadorViewFuncaoTriggers

        ''' <summary>
        ''' Stored on this object only; GetHistoricoRotinasMntBDInfo does not copy it.
        ''' </summary>
        Public Property TipoRotina_hrmb() As IdentificadorViewFuncaoTriggers
            Get
                Return TipoRotina_hrmbValue
            End Get
            Set(value As IdentificadorViewFuncaoTriggers)
                TipoRotina_hrmbValue = value
            End Set
        End Property

        ''' <summary>
        ''' The stored name without the version suffix.
        ''' </summary>
        Public ReadOnly Property NomeManutencaoExe_hrmb() As String
            Get
                Return MyBase.NomeManutencao_hrmb
            End Get
        End Property

        ''' <summary>
        ''' Copies into a plain info using the suffixed name, which is the form the history matching
        ''' compares; type, version number and arguments are not copied.
        ''' </summary>
        Public Function GetHistoricoRotinasMntBDInfo() As HistoricoRotinasMntBDInfo
            Try
                Return New HistoricoRotinasMntBDInfo With {.NomeManutencao_hrmb = NomeManutencao_hrmb,
                                                           .NumHvbd_hrmb = NumHvbd_hrmb,
                                                           .QuebraCompatibilidade_hrmb = QuebraCompatibilidade_hrmb,
                                                           .StatusExecucao_hrmb = StatusExecucao_hrmb}

            Catch ex As Exception
                Throw
            End Try
        End Function

        Private ArgumentosRotinaValue As List(Of Object)

        Public Sub AddArgumentosRotina(args As Object)
            Try

                ' The argument list is created on the first add, so an object with no arguments
                ' keeps it as Nothing.
                If ArgumentosRotinaValue Is Nothing Then
                    ArgumentosRotinaValue = New List(Of Object)
                End If

                ' Arguments are kept in the order they are added.
                ArgumentosRotinaValue.Add(args)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Function ArgumentosRotinaCount() As Integer

            ' No arguments added yet gives 0 instead of failing on the missing list.
            If ArgumentosRotinaValue Is Nothing Then
                Return 0
            End If

            Return ArgumentosRotinaValue.Count

        End Function

        Public Function ArgumentosRotina(index As Integer) As Object

            ' Throws when no argument was ever added, because the list is still Nothing; otherwise
            ' index runs from 0 to ArgumentosRotinaCount minus 1.
            Return ArgumentosRotinaValue(index)

        End Function
    End Class

#End Region

End Class
