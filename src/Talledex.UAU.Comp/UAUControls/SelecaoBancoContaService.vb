Imports Talledex.UAU

Namespace UAUControls
   ''' <summary>
   ''' Serviço de acesso aos dados da seleção de banco conta e configurações do mesmo
   ''' </summary>
   Partial Public Class SelecaoBancoContaService
      Inherits UAUControlsServiceBase
      Implements IUAUControlsService

      ''' <summary>
      ''' Key for the per-user auto-load setting; saving and reading (LoadByPrimaryKey) must use the
      ''' same key.
      ''' </summary>
      Private Const CONFIGURACAO_CARREGAMENTO_AUTOMATICO As String = "WCarregarContaAutomatico"
      ''' <summary>
      ''' Separator used to join and split account lists, and the split character passed to
      ''' fn_SplitForTable in ObtenhaDados.
      ''' </summary>
      Private Const SEPARADOR As Char = ","c

      ''' <summary>
      ''' Joins items with commas, so {"a","b"} gives "a,b". A null or empty list gives an empty
      ''' string.
      ''' </summary>
      Private Function ConverteContasEmString(ByVal listaDeContas As IList(Of String)) As String
         Dim resultado As String
         Dim contas As String = String.Empty
         If listaDeContas Is Nothing OrElse listaDeContas.Count <= 0 Then
            Return String.Empty
         End If
         For Each item As String In listaDeContas
            contas &= item & SEPARADOR
         Next
         ' Trailing commas are trimmed, so empty trailing items are lost: {"a",""} becomes "a,"
         ' and then "a".
         resultado = contas.TrimEnd(SEPARADOR)
         Return resultado
      End Function

      Private Function AdicioneParametroFiltro(ByVal paramValues As Collections.Specialized.ListDictionary, ByVal valor As String) As String
         Dim texto As String = If(valor, String.Empty)
         Dim parameter As UAUADODB.Parameter = DAL.UAUADODBUtil.CriaADODBAParameter("@Filtro" & paramValues.Count, SqlDbType.VarChar, Math.Max(texto.Length, 1))
         paramValues.Add(parameter, texto)
         Return parameter.Name
      End Function

      ''' <summary>
      ''' Splits on commas without trimming and keeps empty segments, so "a,,b" gives three items.
      ''' Null or empty input gives an empty list.
      ''' </summary>
      Private Function ConverteContasEmLista(ByVal contas As String) As IList(Of String)
         ' Inicializa a lista resultado
         Dim resultado As IList(Of String) = New List(Of String)
         If String.IsNullOrEmpty(contas) Then
            'Se não houver informação para ser retornada, retornamos a lista vazia
            Return resultado
         End If
         'Transforma a string em um array
         Dim arrayDeContas As String() = contas.Split(SEPARADOR)
         For indice As Integer = 0 To arrayDeContas.Length - 1
            'Carrega o array na lista resultado
            resultado.Add(arrayDeContas(indice))
         Next
         Return resultado
      End Function

      ''' <summary>
      ''' Only a non-empty value is saved; an empty string leaves the stored last-used accounts as
      ''' they are. Errors are logged to the Windows event log and rethrown.
      ''' </summary>
      Public Sub SalveUltimasUtilizadas(ultimasUtilizadas As String, usuario As String) Implements IUAUControlsService.SalveUltimasUtilizadas
         Try
            If String.IsNullOrEmpty(ultimasUtilizadas) = False Then
               SalvarConfiguracoesUsuario(usuario, EnumUAUControls.UserControls.SelecaoBancoConta, EnumUAUControls.CarregamentoAutomatico.UltimoUtilizado, ultimasUtilizadas)
            End If
         Catch ex As Exception
            Talledex.UAU.Comp.RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
            Throw
         End Try
      End Sub

      ''' <summary>
      ''' Unlike SalveUltimasUtilizadas, an empty value is passed on and saved.
      ''' </summary>
      Public Sub SalvePadrao(dadosPadrao As String, usuario As String) Implements IUAUControlsService.SalvePadrao
         Try
            SalvarConfiguracoesUsuario(usuario, EnumUAUControls.UserControls.SelecaoBancoConta, EnumUAUControls.CarregamentoAutomatico.Padrao, dadosPadrao)
         Catch ex As Exception
            Talledex.UAU.Comp.RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
            Throw
         End Try
      End Sub

      ''' <summary>
      ''' ObtenhaConfiguracaoCarregamentoAutomatico reads this value back under the same key.
      ''' </summary>
      Public Sub SalveConfiguracaoCarregamentoAutomatico(usuario As String, configuracao As EnumUAUControls.CarregamentoAutomatico) Implements IUAUControlsService.SalveConfiguracaoCarregamentoAutomatico
         SalveConfiguracaoComponente(CONFIGURACAO_CARREGAMENTO_AUTOMATICO, usuario, configuracao)
      End Sub

      ''' <summary>
      ''' Obtém as contas calculadas como as últimas utilizadas pelo usuário
      ''' </summary>
      ''' <param name="usuario">login do usuário que solicitou a tarefa</param>
      ''' <returns>string que representa as contas padrão, com cada conta separada por vírgula</returns>
      Public Function ObtenhaUltimasUtilizadas(usuario) As String Implements IUAUControlsService.ObtenhaUltimasUtilizadas
         Try
            'Carrega a lista e converte para string
            Return ConverteContasEmString(ObtenhaListaConfiguracao(usuario, EnumUAUControls.UserControls.SelecaoBancoConta, EnumUAUControls.CarregamentoAutomatico.UltimoUtilizado))
         Catch exce As Exception
            Talledex.UAU.Comp.RegistrarLogEventos.GravarLogWindows(exce, "Sistema UAU")
            Throw
         End Try
      End Function

      ''' <summary>
      ''' Obtém as contas marcadas como padrão do usuário
      ''' </summary>
      ''' <param name="usuario">login do usuário que solicitou a tarefa</param>
      ''' <returns>string que representa as contas padrão, com cada conta separada por vírgula</returns>
      Public Function ObtenhaPadrao(usuario) As String Implements IUAUControlsService.ObtenhaPadrao
         Try
            'Carrega a lista e converte para string
            Return ConverteContasEmString(ObtenhaListaConfiguracao(usuario, EnumUAUControls.UserControls.SelecaoBancoConta, EnumUAUControls.CarregamentoAutomatico.Padrao))
         Catch exce As Exception
            Talledex.UAU.Comp.RegistrarLogEventos.GravarLogWindows(exce, "Sistema UAU")
            Throw
         End Try
      End Function

      ''' <summary>
      ''' Obtém os dados da seleção de banco conta com o filtro informado
      ''' </summary>
      ''' <param name="usuario">login do usuário que solicitou a tarefa</param>
      ''' <param name="parametros">filtro que poderá ser setado com uma coleção ou uma string. exemplo de coleção: list(of string) criada da seguinte forma:
      '''1) Exemplo dos filtros que podem ser passados na coleção de parametros:
      '''         1.1) Para carregar uma conta determinada( carrega a conta que vier no conjunto enviado) 
      '''                ex.: Dim bancoContas as New list(of string) From {“01 / 01 1”,”91 / 01 1”};
      '''         1.2) Para filtrar por uma das empresas ativas na OBRUSR do usuário
      '''                ex.: Dim empresas as new list(of string) from{“04”,”91”};
      '''              Obs: Caso esta coleção não seja preenchida, será montada, com todas as empresas na tabela obrausr, gad e setar na transação caso a configuração seja exibir contas filtradas pela empresa ativa.
      '''         1.3) para filtrar por tipo de conta:
      '''                ex.: collection(of Boolean) 
      '''                        tipoContas(0)=contaCorrente        -->  Obrigatoriamente deve ser o primeiro elemento da lista
      '''                        tipoContas(1)=contaAplicacao        -->  Obrigatoriamente deve ser o segundo elemento da lista
      '''                        tipoContas(2)=contaEmprestimo     -->  Obrigatoriamente deve ser o terceiro elemento da lista
      '''                        tipoContas(3)=contaControle   -->  Obrigatoriamente deve ser o quarto elemento da lista
      '''         1.4) Verificar se a conta possui local de arquivo relacionado JOIN LocalArquivoBancario a partir da ccorrenteLocalArquivo
      '''              Ex: JOIN LocalArquivoBancario ON numLocArqBancario_clab = numLocArqBancario_cla
      '''         1.4) Filtro por número do banco e conta (afeta ambos os contas combo e lista) (Mascarar a conta antes de filtrar)
      ''' </param>
      ''' <returns>dataSet com as informações</returns>
      Public Function ObtenhaDados(usuario As String, ByVal parametros As Object) As Object Implements IUAUControlsService.ObtenhaDados
         Dim dados As New Repositorio.CCorrente
         Dim paramValues As New Collections.Specialized.ListDictionary
         Dim paramNames As New Collections.Specialized.ListDictionary
         Dim sbSQL As New Text.StringBuilder
         Try
            'Carrega os dados com o filtro informado de seleção de empresa
            paramValues.Add(Repositorio._ObrUsr.Parameters.Usr_uo, usuario)

            ' codigo has the form empresa|banco/conta. Empresa 4, banco 1 and conta 0001 give
            ' "4|1/0001". The string filter below matches the same format.
            sbSQL.Append("   SELECT CAST(Empresa_banco AS NVARCHAR) + '|' + CAST(CCorrente.Numero_banco AS NVARCHAR) + '/' + Conta_banco AS codigo, ")
            sbSQL.Append("      Empresa_banco, CCorrente.Numero_banco, Nome_banco, Conta_banco, Descri_banco, ")
            sbSQL.Append("      Tipo_banco, Agencia_banco, AtInat_Banco, ")
            sbSQL.Append("      CASE Tipo_banco ")
            sbSQL.Append("         WHEN 1 THEN 'Conta Corrente' ")
            sbSQL.Append("         WHEN 2 THEN 'Conta Aplicação' ")
            sbSQL.Append("         WHEN 3 THEN 'Conta Empréstimo' ")
            sbSQL.Append("         ELSE 'Conta Controle' ")
            sbSQL.Append("      END AS TIPO, ")
            sbSQL.Append("      CASE AtInat_Banco ")
            sbSQL.Append("         WHEN 0 THEN '0-Ativo' ")
            sbSQL.Append("         ELSE '1-Inativo' ")
            sbSQL.Append("      END AS Status_banco, ")
            ' contaPadrao is returned as 0 for every row; no step in this query sets it.
            sbSQL.Append("      CAST(0 AS BIT) AS contaPadrao ")
            sbSQL.Append("   FROM CCorrente ")
            sbSQL.Append("   INNER JOIN Bancos ")
            sbSQL.Append("    ON Bancos.Numero_banco = CCorrente.Numero_banco ")

            ' Limits accounts to companies linked to the user in ObrUsr. DISTINCT keeps one row
            ' per company so the join does not repeat accounts.
            sbSQL.Append("   INNER JOIN ( ")
            sbSQL.Append("               SELECT DISTINCT Emp_uo ")
            sbSQL.Append("               FROM ObrUsr ")
            sbSQL.Append("               WHERE ObrUsr.Usr_uo = " & Repositorio._ObrUsr.Parameters.Usr_uo.Name)

            sbSQL.Append("   ) AS EmpObr ")
            sbSQL.Append("      ON CCorrente.Empresa_banco = EmpObr.Emp_uo ")

            ' Every filter appended below starts with AND, so each one extends the condition
            ' returned by PermissaoBancoContaUsuario.
            sbSQL.Append("   WHERE ")

            Using permissao As New GerPermissoes()
               sbSQL.Append(permissao.PermissaoBancoContaUsuario(usuario, "CCorrente", "Empresa_banco", "Numero_banco", "Conta_banco", False, True))
            End Using

            ' Nothing adds no extra filter. A list is read as items with Chave and Valor. Any
            ' other object is read as a comma-separated list of codigo values.
            If parametros IsNot Nothing Then
               If TypeOf parametros Is IList Then
                  For Each filtro In DirectCast(parametros, IList)
                     ' Chave and Valor are resolved late-bound at run time. Keys compare
                     ' case-insensitively, and unknown keys are ignored.
                     Select Case filtro.Chave.ToUpper()
                        Case "Empresa_banco".ToUpper()
                           If filtro.Valor IsNot Nothing AndAlso filtro.Valor.Trim <> "" AndAlso paramNames.Contains(Repositorio._ObrUsr.Parameters.Emp_uo.Name) = False Then
                              ' Valor is a comma-separated list split by fn_SplitForTable, so
                              ' "04,91" allows companies 4 and 91.
                              sbSQL.Append("      AND Empresa_banco IN(SELECT * FROM fn_SplitForTable(" & AdicioneParametroFiltro(paramValues, Convert.ToString(filtro.Valor)) & ", ',')) ")
                           End If
                        Case "AtInat_banco".ToUpper()
                           ' Valor is evaluated as a Boolean. True keeps only active accounts
                           ' (AtInat_banco 0); False adds no condition.
                           If filtro.Valor IsNot Nothing AndAlso filtro.Valor Then
                              sbSQL.Append("      AND AtInat_banco = 0 ")
                           End If
                        Case "Tipo_banco".ToUpper()
                           If filtro.Valor IsNot Nothing AndAlso filtro.Valor.Trim <> "" AndAlso paramNames.Contains(Repositorio._CCorrente.Parameters.Tipo_banco.Name) = False Then
                              sbSQL.Append("      AND Tipo_banco IN(SELECT * FROM fn_SplitForTable(" & AdicioneParametroFiltro(paramValues, Convert.ToString(filtro.Valor)) & ", ',')) ")
                           End If
                        Case "Numero_banco".ToUpper()
                           If filtro.Valor IsNot Nothing AndAlso filtro.Valor.Trim <> "" AndAlso paramNames.Contains(Repositorio._CCorrente.Parameters.Numero_banco.Name) = False Then
                              sbSQL.Append("      AND CCorrente.Numero_banco IN(SELECT * FROM fn_SplitForTable(" & AdicioneParametroFiltro(paramValues, Convert.ToString(filtro.Valor)) & ", ',')) ")
                           End If
                        Case "Conta_banco".ToUpper()
                           ' The whole value is bound as one parameter, so the IN list holds a
                           ' single element and matches one account text exactly.
                           sbSQL.Append("      AND Conta_banco IN(" & AdicioneParametroFiltro(paramValues, Convert.ToString(filtro.Valor)) & ") ")
                        Case "TipoArq_clab".ToUpper()
                           ' Only values of 0 or more apply, so -1 turns this filter off. It
                           ' excludes accounts already linked to a file location of this type.
                           If filtro.Valor IsNot Nothing AndAlso filtro.Valor > -1 AndAlso paramNames.Contains(Repositorio._LocalArquivoBancario.Parameters.TipoArq_clab.Name) = False Then
                              ' Recording the name in paramNames keeps a repeated TipoArq_clab
                              ' item from adding the clause and parameter again.
                              paramNames.Add(Repositorio._LocalArquivoBancario.Parameters.TipoArq_clab.Name, filtro.Valor)
                              paramValues.Add(Repositorio._LocalArquivoBancario.Parameters.TipoArq_clab, filtro.Valor)
                              sbSQL.Append(" AND CCorrente.Conta_banco NOT IN (SELECT Conta_cla ")
                              sbSQL.Append(" FROM   CCorrenteLocalArquivo ")
                              sbSQL.Append("  INNER JOIN LocalArquivoBancario ")
                              sbSQL.Append("     ON LocalArquivoBancario.NumLocArqBancario_clab = CCorrenteLocalArquivo.NumLocArqBancario_cla")
                              sbSQL.Append(" WHERE  CCorrenteLocalArquivo.Empresa_cla = CCorrente.Empresa_banco ")
                              sbSQL.Append(" AND LocalArquivoBancario.TipoArq_clab = " & Repositorio._LocalArquivoBancario.Parameters.TipoArq_clab.Name & ")")
                           End If
                     End Select
                  Next
               Else
                  ' The VarChar parameter holds at most 8000 characters; a longer list goes
                  ' directly into the SQL text.
                  If parametros.ToString.Length < 8001 Then

                     Dim parameter As UAUADODB.Parameter = DAL.UAUADODBUtil.CriaADODBAParameter("@BancoContas", SqlDbType.VarChar, 8000)
                     paramValues.Add(parameter, parametros.ToString)
                     sbSQL.Append(" AND CAST(CCorrente.Empresa_banco AS VARCHAR) + '|' +  CAST(CCorrente.Numero_banco AS VARCHAR) + '/' +  CCorrente.Conta_banco IN (SELECT * FROM   fn_SplitForTable(" & parameter.Name & ", ','))")
                  Else
                     ' Single quotes are doubled so the whole list stays one SQL string literal.
                     sbSQL.Append(" AND CAST(CCorrente.Empresa_banco AS VARCHAR) + '|' +  CAST(CCorrente.Numero_banco AS VARCHAR) + '/' +  CCorrente.Conta_banco IN (SELECT * FROM   fn_SplitForTable('" & parametros.ToString.Replace("'", "''") & "', ','))")
                  End If
               End If
            End If

            ' Runs as text with the parameters collected above. On failure the exception and the
            ' SQL text are both logged before rethrowing.
            Return dados.LoadSqlRecordset(sbSQL.ToString(), paramValues, UAUADODB.CommandTypeEnum.adCmdText)
         Catch exce As Exception
            Talledex.UAU.Comp.RegistrarLogEventos.GravarLogWindows(exce, "Sistema UAU")
            Talledex.UAU.Comp.RegistrarLogEventos.GravarAtencaoWindows(sbSQL.ToString(), "Sistema UAU")

            Throw
         End Try
      End Function

      ''' <summary>
      ''' Obtém a configuração de carregamento automático do usuário
      ''' </summary>
      ''' <param name="usuario">login do usuário</param>
      ''' <returns>Configuração de carregamento automático do usuário</returns>
      ''' <remarks>Quando não há configuração, retorna Nothing</remarks>
      Public Function ObtenhaConfiguracaoCarregamentoAutomatico(usuario As String) As EnumUAUControls.CarregamentoAutomatico Implements IUAUControlsService.ObtenhaConfiguracaoCarregamentoAutomatico
         Dim itemConfig As New Repositorio.ConfigUsuarios
         Try
            ' The stored value is cast to the enum. With no stored row the result is Nenhum (0).
            If itemConfig.LoadByPrimaryKey(CONFIGURACAO_CARREGAMENTO_AUTOMATICO, usuario) Then
               Return CType(itemConfig.GetInfoData.Valor_cfg, EnumUAUControls.CarregamentoAutomatico)
            End If
            Return EnumUAUControls.CarregamentoAutomatico.Nenhum
         Catch exce As Exception
            Talledex.UAU.Comp.RegistrarLogEventos.GravarLogWindows(exce, "Sistema UAU")
            Throw
         End Try
      End Function

      Public Sub GravarLayoutTelaDesktop(altura As Integer, largura As Integer, nomeDoControle As String, nomeDoFormulario As String, usuario As String) Implements IUAUControlsService.GravarLayoutTelaDesktop
         GravaLayoutTelaDesktop(altura, largura, nomeDoControle, nomeDoFormulario, usuario)
      End Sub

      Public Overloads Function ObtenhaLayoutTelaDesktop(nomeDoControle As String, nomeDoFormulario As String, usuario As String) As String Implements IUAUControlsService.ObtenhaLayoutTelaDesktop
         Return MyBase.ObtenhaLayoutTelaDesktop(nomeDoControle, nomeDoFormulario, usuario)
      End Function

      ''' <summary>
      ''' Todas as contas do usuário, sem filtro.
      ''' </summary>
      Public Function ObtenhaDados(usuario As String) As Object Implements IUAUControlsService.ObtenhaDados
         Return ObtenhaDados(usuario, CObj(Nothing))
      End Function

      ''' <summary>
      ''' A seleção de banco conta não filtra pela empresa ativa por este caminho: devolve as
      ''' contas do usuário como ObtenhaDados(usuario).
      ''' </summary>
      Public Function ObtenhaDados(usuario As String, empresaAtiva As Short) As Object Implements IUAUControlsService.ObtenhaDados
         Return ObtenhaDados(usuario)
      End Function

      ''' <summary>
      ''' Códigos (empresa|banco/conta) de todas as contas do usuário, separados por SEPARADOR.
      ''' </summary>
      Public Function ObtenhaTodas(usuario As Object) As String Implements IUAUControlsService.ObtenhaTodas
         Dim contas As UAUADODB.Recordset = ObtenhaDados(CStr(usuario))
         Dim codigos As New List(Of String)
         Do While Not contas.EOF
            codigos.Add(CStr(contas.Fields("codigo").Value))
            contas.MoveNext()
         Loop
         Return ConverteContasEmString(codigos)
      End Function

      ''' <summary>
      ''' O carregamento automático de obras não se aplica à seleção de banco conta.
      ''' </summary>
      Public Function ObtenhaConfiguracaoCarregamentoAutomaticoObra(usuario As String) As Integer Implements IUAUControlsService.ObtenhaConfiguracaoCarregamentoAutomaticoObra
         Return 0
      End Function

   End Class
End Namespace
