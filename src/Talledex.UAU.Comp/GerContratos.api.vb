Imports System.Collections.Specialized
Imports Talledex.UAU.Comp.AcompContrato

Partial Public Class GerContratos

    ''' <summary>
    ''' The contracts of the work that are approved (Status_cont = 1) and in progress
    ''' (Situacao_cont = SitAndamento).
    ''' </summary>
    Public Function ConsultarContratosAprovadosAndamento(ByVal empresa As Integer, ByVal obra As String) As Contratos
        Dim objContratos As New Contratos
        With objContratos.Where
            .Empresa_cont.Value = empresa
            .Obra_cont.Value = obra
            .Status_cont.Value = EnumStatusContrato.StaAprovado
            .Situacao_cont.Value = EnumSituacaoContrato.SitAndamento
        End With
        objContratos.Query.Load("AND")
        Return objContratos
    End Function

    Private _tabelaTempItensContrato As String = ItensContrato.TablesNames.ItensContrato

    ''' <summary>
    ''' The table the item lookups of RetornarTipoItemContrato read: ItensContrato, or a temporary
    ''' table with its columns that holds the items being edited.
    ''' </summary>
    Public Property TabelaTempItensContrato As String
        Get
            Return _tabelaTempItensContrato
        End Get
        Set(value As String)
            _tabelaTempItensContrato = value
        End Set
    End Property

    ''' <summary>
    ''' The item of the contract, loaded by its key; RowCount is 0 when there is none.
    ''' </summary>
    Public Function ConsultarItensPorChave(ByVal contrato As Integer, ByVal empresa As Short, ByVal item As Short) As ItensContrato
        Return ConsultarItensContratoPorChave(empresa, contrato, item)
    End Function

    ''' <summary>
    ''' The structure line (EstruturaContrato) of the item of the contract, by its sequence;
    ''' RowCount is 0 when there is none.
    ''' </summary>
    Public Function ConsultarEstruturaPorChave(ByVal contrato As Integer, ByVal empresa As Short, ByVal item As Short, ByVal sequencia As String) As EstruturaContrato
        Dim objEstrutura As New EstruturaContrato
        objEstrutura.LoadByPrimaryKey(contrato, empresa, item, sequencia)
        Return objEstrutura
    End Function

    ''' <summary>
    ''' Whether the item of the contract has a structure (any EstruturaContrato line).
    ''' </summary>
    Public Function VerificarEstruturaItemContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal item As Short) As Boolean
        Dim objEstrutura As New EstruturaContrato
        With objEstrutura.Where
            .Empresa_est.Value = empresa
            .Contrato_est.Value = contrato
            .Item_est.Value = item
        End With
        objEstrutura.Query.Load("AND")
        Return objEstrutura.RowCount > 0
    End Function

    ''' <summary>
    ''' Whether the contract still has the item with the service or material.
    ''' </summary>
    Public Function ItemExistenteNoContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal item As Short, ByVal servico As String) As Boolean
        Dim objItens As ItensContrato = ConsultarItensPorChave(contrato, empresa, item)
        Return objItens.RowCount > 0 AndAlso Trim(objItens.Serv_itens) = Trim(servico)
    End Function

    ''' <summary>
    ''' The links between material and service items of the contract (ItensContratoVinculo).
    ''' </summary>
    Public Function ConsultarItensContratoVinculoPorContrato(ByVal empresa As Short, ByVal contrato As Integer) As ItensContratoVinculo
        Dim objVinculo As New ItensContratoVinculo
        With objVinculo.Where
            .Empresa_icv.Value = empresa
            .Contrato_icv.Value = contrato
        End With
        objVinculo.Query.Load("AND")
        Return objVinculo
    End Function

    ''' <summary>
    ''' TipoServMat_Itens of the item (0 service, 1 material), read from TabelaTempItensContrato;
    ''' -1 when the item is not there.
    ''' </summary>
    Public Function RetornarTipoItemContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal item As Short) As Integer
        Dim parametros As New ListDictionary
        parametros.Add(ItensContrato.Parameters.Empresa_itens, empresa)
        parametros.Add(ItensContrato.Parameters.Contrato_itens, contrato)
        parametros.Add(ItensContrato.Parameters.Item_itens, item)
        Using objItens As New ItensContrato
            objItens.LoadFromSql(String.Format("SELECT {0} FROM {1} WHERE {2} = {3} AND {4} = {5} AND {6} = {7}",
                                               ItensContrato.ColumnNames.TipoServMat_Itens, TabelaTempItensContrato,
                                               ItensContrato.ColumnNames.Empresa_itens, ItensContrato.Parameters.Empresa_itens.Name,
                                               ItensContrato.ColumnNames.Contrato_itens, ItensContrato.Parameters.Contrato_itens.Name,
                                               ItensContrato.ColumnNames.Item_itens, ItensContrato.Parameters.Item_itens.Name), parametros)
            If objItens.RowCount = 0 OrElse objItens.IsColumnNull(ItensContrato.ColumnNames.TipoServMat_Itens) Then Return -1
            Return CInt(objItens.TipoServMat_Itens)
        End Using
    End Function

    ''' <summary>
    ''' Checks that the item being followed up still stands in the contract as it was taken: the
    ''' item with the same service or material and, for a structure line (codItem given), the line
    ''' of the sequence with the same structure code; and the quantity still to follow up must not
    ''' exceed the quantity the contract now gives the item (or line).
    ''' </summary>
    Public Function AlterouItemDoContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal servico As String, ByVal qtdeFaltaAcomp As Double,
                                          ByVal item As Short, ByVal codAcomp As Integer, ByVal codItem As String, ByVal sequencia As String) As ValidadeContrato
        Dim objItens As ItensContrato = ConsultarItensPorChave(contrato, empresa, item)
        If objItens.RowCount = 0 OrElse Trim(objItens.Serv_itens) <> Trim(servico) OrElse qtdeFaltaAcomp > objItens.Qtde_itens Then
            Return New ValidadeContrato(False, String.Format("O item {0} - {1} foi alterado ou excluído do contrato {2}. Recarregue os itens do acompanhamento.", item, servico, contrato))
        End If
        If Not String.IsNullOrEmpty(Trim(codItem)) Then
            Dim objEstrutura As EstruturaContrato = ConsultarEstruturaPorChave(contrato, empresa, item, sequencia)
            If objEstrutura.RowCount = 0 OrElse Trim(objEstrutura.CodItem_est) <> Trim(codItem) OrElse qtdeFaltaAcomp > objEstrutura.Qtde_est Then
                Return New ValidadeContrato(False, String.Format("A estrutura {0} do item {1} - {2} foi alterada ou excluída do contrato {3}. Recarregue os itens do acompanhamento.", sequencia, item, servico, contrato))
            End If
        End If
        Return New ValidadeContrato(True, "")
    End Function

    ''' <summary>
    ''' Checks that the contract takes a change of its items or follow-ups: with validaAprovacao
    ''' it must be approved (Status_cont), with validaSituacao in progress (Situacao_cont), and
    ''' with validaDatas the date (and dataFim, when given) must fall within DtInicio_cont and
    ''' DtFim_cont; an item, when given (not 0), must stand in the contract with the service.
    ''' contratoInfo, when given, is used instead of loading the contract.
    ''' </summary>
    Public Function ContratoValidoParaAlteracaoDeItensOuAcompanhamentos(ByVal tpAlteracao As TipoAlteracao, ByVal tpAcao As Enumeradores.AcaoRegistro,
                                                                        ByVal validaAprovacao As Boolean, ByVal validaSituacao As Boolean, ByVal validaDatas As Boolean,
                                                                        ByVal data As String, ByVal empresa As Short, ByVal contrato As Integer,
                                                                        Optional ByVal contratoInfo As ContratosInfo = Nothing, Optional ByVal item As Short = 0,
                                                                        Optional ByVal servico As String = "", Optional ByVal dataFim As String = "") As ValidadeContrato
        If contratoInfo Is Nothing Then
            Dim objContratos As Contratos = ConsultarContratoPorChave(empresa, contrato)
            If objContratos.RowCount = 0 Then Return New ValidadeContrato(False, String.Format("Contrato {0} não encontrado na empresa {1}.", contrato, empresa))
            contratoInfo = objContratos.GetInfoData()
        End If

        Dim oque As String = If(tpAlteracao = TipoAlteracao.Itens, "itens", If(tpAlteracao = TipoAlteracao.Acompanhamentos, "acompanhamentos", "dados"))
        Dim acao As String = LCase(tpAcao.ToString())

        If validaAprovacao AndAlso contratoInfo.Status_cont <> EnumStatusContrato.StaAprovado Then
            Return New ValidadeContrato(False, String.Format("Não é possível {0} {1}: o contrato {2} não está aprovado.", acao, oque, contrato))
        End If
        If validaSituacao AndAlso contratoInfo.Situacao_cont <> EnumSituacaoContrato.SitAndamento Then
            Return New ValidadeContrato(False, String.Format("Não é possível {0} {1}: o contrato {2} não está em andamento.", acao, oque, contrato))
        End If
        If validaDatas Then
            For Each dt As String In New String() {data, dataFim}
                If String.IsNullOrEmpty(dt) OrElse Not IsDate(dt) Then Continue For
                If (contratoInfo.DtInicio_cont <> Nothing AndAlso CDate(dt).Date < CDate(contratoInfo.DtInicio_cont).Date) OrElse
                   (contratoInfo.DtFim_cont <> Nothing AndAlso CDate(dt).Date > CDate(contratoInfo.DtFim_cont).Date) Then
                    Return New ValidadeContrato(False, String.Format("A data {0:dd/MM/yyyy} está fora da vigência do contrato {1} ({2:dd/MM/yyyy} a {3:dd/MM/yyyy}).",
                                                                      CDate(dt), contrato, contratoInfo.DtInicio_cont, contratoInfo.DtFim_cont))
                End If
            Next
        End If

        If item <> 0 AndAlso Not ItemExistenteNoContrato(empresa, contrato, item, servico) Then
            Return New ValidadeContrato(False, String.Format("O item {0} - {1} não existe no contrato {2}.", item, servico, contrato))
        End If

        Return New ValidadeContrato(True, "")
    End Function

    ''' <summary>
    ''' Filter of the contracts the follow-up import reads, as ConsultarAcompComDescricoes builds it:
    ''' StaTodos and SitTodas take every status and situation; a user (ObrUsr), company, work and
    ''' contract narrow it only when given. Returns the join and WHERE text; the values go in parametros.
    ''' </summary>
    Private Function MontarFiltroContratos(ByVal ctStatus As EnumStatusContrato, ByVal ctSituacao As EnumSituacaoContrato, ByVal shrEmp As Short, ByVal strObr As String,
                                           ByVal intCont As Integer, ByVal strUsr As String, ByVal parametros As ListDictionary) As String
        Dim joins As String = ""
        Dim condicoes As New List(Of String)
        If ctStatus <> EnumStatusContrato.StaTodos Then
            condicoes.Add("Contratos.Status_cont = @Status_cont")
            parametros.Add(Contratos.Parameters.Status_cont, CInt(ctStatus))
        End If
        If ctSituacao <> EnumSituacaoContrato.SitTodas Then
            condicoes.Add("Contratos.Situacao_cont = @Situacao_cont")
            parametros.Add(Contratos.Parameters.Situacao_cont, CInt(ctSituacao))
        End If
        If Not String.IsNullOrEmpty(strUsr) Then
            joins = " INNER JOIN ObrUsr ON ObrUsr.Obr_uo = Contratos.Obra_cont AND ObrUsr.Emp_uo = Contratos.Empresa_cont"
            condicoes.Add("ObrUsr.Usr_uo = @Usr_uo")
            parametros.Add(ObrUsr.Parameters.Usr_uo, strUsr)
        End If
        If shrEmp <> 0 Then
            condicoes.Add("Contratos.Empresa_cont = @Empresa_cont")
            parametros.Add(Contratos.Parameters.Empresa_cont, shrEmp)
        End If
        If Not String.IsNullOrEmpty(strObr) Then
            condicoes.Add("Contratos.Obra_cont = @Obra_cont")
            parametros.Add(Contratos.Parameters.Obra_cont, strObr)
        End If
        If intCont <> 0 Then
            condicoes.Add("Contratos.Cod_cont = @Cod_cont")
            parametros.Add(Contratos.Parameters.Cod_cont, intCont)
        End If
        If condicoes.Count = 0 Then Return joins
        Return joins & " WHERE " & String.Join(" AND ", condicoes)
    End Function

    ''' <summary>
    ''' The contracts of the filter (see MontarFiltroContratos) with the name of their supplier (Nome_pes).
    ''' </summary>
    Public Function ConsultarContratoComPessoas(ByVal ctStatus As EnumStatusContrato, ByVal ctSituacao As EnumSituacaoContrato, ByVal shrEmp As Short,
                                                ByVal strObr As String, ByVal intCont As Integer, ByVal strUsr As String) As UAUADODB.Recordset
        Dim parametros As New ListDictionary
        Dim sql As String = "SELECT Contratos.*, Pessoas.Nome_pes FROM Contratos " &
                            "LEFT JOIN Pessoas ON Pessoas.Cod_pes = Contratos.CodPes_cont" &
                            MontarFiltroContratos(ctStatus, ctSituacao, shrEmp, strObr, intCont, strUsr, parametros) &
                            " ORDER BY Contratos.Empresa_cont, Contratos.Cod_cont"
        Return New Contratos().LoadSqlRecordset(sql, parametros)
    End Function

    ''' <summary>
    ''' The items of the contracts of the filter (see MontarFiltroContratos), one row per structure
    ''' line (EstruturaContrato) with its description (DescrEst), or one row with empty structure
    ''' columns for an item without structure.
    ''' </summary>
    Public Function ConsultarItensComEstrutura(ByVal ctStatus As EnumStatusContrato, ByVal ctSituacao As EnumSituacaoContrato, ByVal shrEmp As Short,
                                               ByVal strObr As String, ByVal intCont As Integer, ByVal strUsr As String) As UAUADODB.Recordset
        Dim parametros As New ListDictionary
        Dim sql As String = "SELECT ItensContrato.*, EstruturaContrato.Sequencia_est, EstruturaContrato.Tipo_est, EstruturaContrato.CodItem_est, " &
                            "ItensDeEstrutura.Desc_cger AS DescrEst, EstruturaContrato.Qtde_est FROM ItensContrato " &
                            "INNER JOIN Contratos ON Contratos.Empresa_cont = ItensContrato.Empresa_itens AND Contratos.Cod_cont = ItensContrato.Contrato_itens " &
                            "LEFT JOIN EstruturaContrato ON EstruturaContrato.Empresa_est = ItensContrato.Empresa_itens AND EstruturaContrato.Contrato_est = ItensContrato.Contrato_itens " &
                            "AND EstruturaContrato.Item_est = ItensContrato.Item_itens " &
                            "LEFT JOIN ItensDeEstrutura ON ItensDeEstrutura.Codigo_cger = EstruturaContrato.CodItem_est" &
                            MontarFiltroContratos(ctStatus, ctSituacao, shrEmp, strObr, intCont, strUsr, parametros) &
                            " ORDER BY ItensContrato.Empresa_itens, ItensContrato.Contrato_itens, ItensContrato.Item_itens, EstruturaContrato.Sequencia_est"
        Return New ItensContrato().LoadSqlRecordset(sql, parametros)
    End Function

    ''' <summary>
    ''' Loads the contracts that match the conditions already set in objContratos.Where.
    ''' </summary>
    Public Function ConsultarContratos(ByVal objContratos As Contratos) As Contratos
        objContratos.Query.Load("AND")
        Return objContratos
    End Function

    ''' <summary>
    ''' The contracts of the company in the works of codigoObras (work codes separated by commas,
    ''' quoted or not); with usuario, only in the works the user may reach (ObrUsr).
    ''' </summary>
    Public Function ConsultarContratosPorEmpresaObras(ByVal empresa As Short, ByVal codigoObras As String, ByVal usuario As String) As Contratos
        Dim objContratos As New Contratos
        Dim parametros As New ListDictionary
        Dim obras As New List(Of String)
        For Each obra As String In If(codigoObras, "").Split(","c)
            If obra.Trim().Trim("'"c).Trim() <> "" Then obras.Add(obra.Trim().Trim("'"c).Trim())
        Next
        parametros.Add(Contratos.Parameters.Empresa_cont, empresa)
        Dim sql As String = "SELECT Contratos.* FROM Contratos"
        If Not String.IsNullOrEmpty(usuario) Then
            sql &= " INNER JOIN ObrUsr ON ObrUsr.Obr_uo = Contratos.Obra_cont AND ObrUsr.Emp_uo = Contratos.Empresa_cont AND ObrUsr.Usr_uo = @Usr_uo"
            parametros.Add(ObrUsr.Parameters.Usr_uo, usuario)
        End If
        sql &= " WHERE Contratos.Empresa_cont = @Empresa_cont AND " &
               MetodosGerais.CondicaoEmLista("Contratos.Obra_cont", "Obra_cont", obras, SqlDbType.VarChar, 5, parametros) &
               " ORDER BY Contratos.Obra_cont, Contratos.Cod_cont"
        objContratos.LoadFromSql(sql, parametros)
        Return objContratos
    End Function

    ''' <summary>
    ''' The approved contracts (Status_cont StaAprovado) of the works of empresaObra, the list of
    ''' "empresa|obra" keys separated by commas that fn_ListEmpObr reads.
    ''' </summary>
    Public Function ConsultarContratosAprovadosPorChave(ByVal empresaObra As String) As UAUADODB.Recordset
        Dim parametros As New ListDictionary
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@EmpresaObra", SqlDbType.VarChar, 8000), empresaObra)
        parametros.Add(Contratos.Parameters.Status_cont, CInt(EnumStatusContrato.StaAprovado))
        Return New Contratos().LoadSqlRecordset("SELECT Contratos.* FROM Contratos " &
                                                "INNER JOIN fn_ListEmpObr(@EmpresaObra, ',') AS ListaObra ON ListaObra.Empresa = Contratos.Empresa_cont AND ListaObra.Obra = Contratos.Obra_cont " &
                                                "WHERE Contratos.Status_cont = @Status_cont ORDER BY Contratos.Empresa_cont, Contratos.Cod_cont", parametros)
    End Function

    ''' <summary>
    ''' Sucesso is True, with the reason in Mensagem, when entries on the contract must be blocked:
    ''' the contract has a grace period for the block (CarenciaBloqueioPrazo_cont, in days; none when
    ''' empty or negative) and today is past its end date (DtFim_cont) plus that period.
    ''' </summary>
    Public Function BloquearLancamentosEmContratosComPrazosVencidos(ByVal empresa As Short, ByVal contrato As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim objContratos As Contratos = ConsultarContratoPorChave(empresa, contrato)
        resultado.Sucesso = False
        If objContratos.RowCount = 0 OrElse objContratos.IsColumnNull(Contratos.ColumnNames.DtFim_cont) OrElse
           objContratos.IsColumnNull(Contratos.ColumnNames.CarenciaBloqueioPrazo_cont) OrElse objContratos.CarenciaBloqueioPrazo_cont < 0 Then
            Return resultado
        End If
        Dim dataLimite As Date = CDate(objContratos.DtFim_cont).Date.AddDays(objContratos.CarenciaBloqueioPrazo_cont)
        If Date.Today > dataLimite Then
            resultado.Sucesso = True
            resultado.Mensagem = String.Format("O prazo do contrato {0} da empresa {1} venceu em {2:dd/MM/yyyy} e a carência de {3} dia(s) terminou em {4:dd/MM/yyyy}.",
                                               contrato, empresa, CDate(objContratos.DtFim_cont), objContratos.CarenciaBloqueioPrazo_cont, dataLimite)
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' The quantity of the item of the contract (Qtde_itens) with the service or material; 0 when
    ''' there is no such item.
    ''' </summary>
    Public Function ObterQtdeDoItemDoContrato(ByVal empresa As Short, ByVal numContrato As Integer, ByVal servico As String, ByVal itemCont As Integer) As Double
        Dim objItens As New ItensContrato
        With objItens.Where
            .Empresa_itens.Value = empresa
            .Contrato_itens.Value = numContrato
            .Item_itens.Value = itemCont
            .Serv_itens.Value = servico
        End With
        objItens.Query.Load("AND")
        If objItens.RowCount = 0 OrElse objItens.IsColumnNull(ItensContrato.ColumnNames.Qtde_itens) Then Return 0.0
        Return objItens.Qtde_itens
    End Function

    ''' <summary>
    ''' The quantity (Qtde_est) of the structure line of the item of the contract, by its sequence
    ''' and structure code, for the service; 0 when there is no such line.
    ''' </summary>
    Public Function ObterQtdeDaEstruturaDoContrato(ByVal empresa As Short, ByVal numContrato As Integer, ByVal servico As String, ByVal codItem As String,
                                                   ByVal sequencia As String, ByVal itemCont As Integer) As Double
        Dim objEstrutura As New EstruturaContrato
        With objEstrutura.Where
            .Empresa_est.Value = empresa
            .Contrato_est.Value = numContrato
            .Item_est.Value = itemCont
            .Sequencia_est.Value = sequencia
            .Serv_est.Value = servico
            .CodItem_est.Value = codItem
        End With
        objEstrutura.Query.Load("AND")
        If objEstrutura.RowCount = 0 OrElse objEstrutura.IsColumnNull(EstruturaContrato.ColumnNames.Qtde_est) Then Return 0.0
        Return objEstrutura.Qtde_est
    End Function

End Class
