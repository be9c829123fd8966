' Reads and stores a user's selection of companies (empresas) and works (obras). Query methods
' build SQL text, run it through repository objects and hand back recordsets, often wrapped in
' DadosEmpresaObra next to the active work-group list. The saved default and last-used selections
' are comma-separated "empresa|obra" strings kept through the base class's per-user configuration
' helpers. On read, those lists are filtered against the user's current ObrUsr access. The
' maintenance routines rewrite the stored defaults when access to a work or a whole company is
' removed, using ConverteObrasEmLista and ConverteObrasEmString to move between string and list.
Imports System.Text
Imports Talledex.UAU.Comp.UAUControls.Layout
Imports Talledex.UAU.Dal.Contracts
Imports UAUADODB


Namespace UAUControls

  ''' <summary>
  ''' Exposed to COM, so the public members are reachable from COM clients as well as through
  ''' IUAUControlsService.
  ''' </summary>
  <Microsoft.VisualBasic.ComClass()>
  Public Class SelecaoEmpresaObraService

    Inherits UAUControlsServiceBase
    Implements IUAUControlsService


#Region " Enumeradores "

    ''' <summary>
    ''' The member names act as parameter keys for ObtenhaDados(usuario, parametros), which compares
    ''' their upper-cased ToString against each parameter's Chave.
    ''' </summary>
    Private Enum SelecionaObras

      intConsulta
      strConsulta

    End Enum

#End Region

#Region " Constantes "

    ''' <summary>
    ''' Configuration key, stored per user, that holds the automatic-loading mode; the save method
    ''' and both read methods use it as the first part of the primary key.
    ''' </summary>
    Const CONFIGURACAO_CARREGAMENTO_AUTOMATICO As String = "WCarregarObraAutomatico"
    ''' <summary>
    ''' Joins and splits the "empresa|obra" lists; ObtenhaTodas, ConverteObrasEmString and
    ''' ConverteObrasEmLista all depend on it.
    ''' </summary>
    Const SEPARADOR = ","C

#End Region

#Region " Métodos Públicos "

    ''' <summary>
    ''' Returns only active groups (atinat_cger = 0) plus a synthetic '*' row unioned in, so the
    ''' caller gets an extra all-groups entry; its parentid is an empty string, like every group
    ''' row.
    ''' </summary>
    Private Function ObtenhaGruposDeObras() As Recordset
      Dim entGrupos As New Repositorio.GruposDeObra
      Dim sql As New StringBuilder

      Try
        sql.Append(" Select  id = codigo_cger , cast('' as varchar(30) ) parentid  ,  codigo_cger as codigo, desc_cger as descricao ")
        sql.Append(" From gruposdeobra Where atinat_cger = 0")
        sql.Append(" union SELECT '*' AS codigo,'' ,'*', 'Todas' AS descricao ")
        sql.Append(" ORDER BY 1")

        ' The whole statement is lowercased before it runs, which also turns the literal
        ' description of the '*' row into lowercase.
        Return entGrupos.LoadSqlRecordset(sql.ToString().ToLower, Nothing, CommandTypeEnum.adCmdText)
      Catch ex As Exception
        ' The exception is logged first and then the SQL text as a warning, so the failing
        ' statement can be read from the log; the bare Throw keeps the original stack.
        RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
        RegistrarLogEventos.GravarAtencaoWindows(sql.ToString, "Sistema UAU")
        Throw
      End Try
    End Function

    ''' <summary>
    ''' Passing 0 means no company filter, because MontarConsultaObrasDoUsuario only adds one when
    ''' empresaAtiva &gt; 0.
    ''' </summary>
    Private Function ObtenhaObrasDoUsuario(usuario As String) As Recordset
      Return ObtenhaObrasDoUsuario(usuario, 0)
    End Function

    ''' <summary>
    ''' Runs the query from MontarConsultaObrasDoUsuario and returns the raw recordset; on failure
    ''' it logs the exception and the SQL, then rethrows.
    ''' </summary>
    Public Function ObtenhaObrasDoUsuario(usuario As String, empresaAtiva As Short) As Recordset

      Dim entUO As New Repositorio.Obras
      Dim sql = MontarConsultaObrasDoUsuario(usuario, empresaAtiva)

      Try
        Return entUO.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdText)
      Catch ex As Exception
        RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
        RegistrarLogEventos.GravarAtencaoWindows(sql.ToString, "Sistema UAU")
        Throw
      End Try
    End Function

    ''' <summary>
    ''' The codigo column uses the same "empresa|obra" shape as the stored lists, and obraPadrao is
    ''' a constant false bit. DISTINCT removes duplicates coming from the ObrUsr join, and the user
    ''' name has its quotes doubled. The whole string, user value included, is lowercased.
    ''' </summary>
    Private Function MontarConsultaObrasDoUsuario(usuario As String, empresaAtiva As Short) As String
      Try
        Dim sql As New StringBuilder
        sql.Append("SELECT DISTINCT Obras.Empresa_obr, Empresas.Desc_emp, ")
        sql.Append("Obras.cod_obr, obras.descr_obr, ")
        sql.Append("CAST(Empresas.Codigo_emp AS NVARCHAR) + '|' + Obras.cod_obr AS codigo, Obras.CodGrupo_obr, ")
        sql.Append("CAST(0 AS BIT) AS obraPadrao ")
        sql.Append("FROM Obras ")
        sql.Append("INNER JOIN Empresas ON Empresas.Codigo_emp = Obras.Empresa_obr ")
        ' The company filter is added to the Empresas join condition, not the WHERE. For example,
        ' empresaAtiva 5 adds "and obras.empresa_obr = 5", so only works of company 5 pass the
        ' inner join.
        If empresaAtiva > 0 Then
          sql.Append($"AND Obras.Empresa_obr =  {empresaAtiva} ")
        End If
        sql.Append("INNER JOIN ObrUsr ON Obras.Empresa_obr= ObrUsr.emp_uo ")
        sql.Append("AND Obras.cod_obr = ObrUsr.obr_uo ")
        ' Keeps works whose status_obr is below 1 or exactly 3.
        sql.Append("WHERE (Obras.status_obr < 1 OR Obras.status_obr = 3) ")
        sql.Append($"AND ObrUsr.usr_uo = '{Replace(usuario, "'", "''")}' ")
        sql.Append("ORDER BY Obras.Empresa_obr, cod_obr")

        Return sql.ToString().ToLower
      Catch exc As Exception
        Throw
      End Try

    End Function

    ''' <summary>
    ''' Same query as ObtenhaObrasDoUsuario, but it is loaded into the Obras repository's default
    ''' view and the entity is returned, so callers such as ObtenhaTodas can reach its DataSet.
    ''' </summary>
    Public Function ObterObrasDoUsuario(usuario As String, empresaAtiva As Short) As Repositorio.Obras

      Dim entUO As New Repositorio.Obras
      Dim sql = MontarConsultaObrasDoUsuario(usuario, empresaAtiva)

      Try
        entUO.loadDefaultView(sql)

        Return entUO
      Catch ex As Exception
        RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
        RegistrarLogEventos.GravarAtencaoWindows(sql.ToString, "Sistema UAU")
        Throw
      End Try
    End Function

    ''' <summary>
    ''' Upsert: if a row with this key and user already exists it is altered, otherwise a new one is
    ''' inserted, so each user keeps at most one mode row.
    ''' </summary>
    Protected Sub SalveConfiguracaoCarregamentoAutomatico(usuario As String, configuracao As EnumUAUControls.CarregamentoAutomatico) Implements IUAUControlsService.SalveConfiguracaoCarregamentoAutomatico

      Dim config As New Repositorio.ConfigUsuarios

      Try

        Dim configuracaoInfo As New Repositorio.ConfigUsuariosInfo(usuario, CONFIGURACAO_CARREGAMENTO_AUTOMATICO, configuracao)
        If config.LoadByPrimaryKey(CONFIGURACAO_CARREGAMENTO_AUTOMATICO, usuario) Then
          config.Alter(configuracaoInfo)
        Else
          config.Insert(configuracaoInfo)
        End If

      Catch ex As Exception
        RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
        Throw
      End Try

    End Sub

    ''' <summary>
    ''' Stores the whole string as the default list through the base helper. An empty string is
    ''' saved as is, which lets ExcluirObraPadraoPorUsuario clear the last remaining entry.
    ''' </summary>
    Protected Sub SalvePadrao(dadosPadrao As String, usuario As String) Implements IUAUControlsService.SalvePadrao
      Try
        SalvarConfiguracoesUsuario(usuario, EnumUAUControls.UserControls.SelecaoEmpresaObra,
                                   EnumUAUControls.CarregamentoAutomatico.Padrao, dadosPadrao)
      Catch ex As Exception
        RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
        Throw
      End Try
    End Sub

    Protected Sub SalveUltimasUtilizadas(ultimasUtilizadas As String, usuario As String) Implements IUAUControlsService.SalveUltimasUtilizadas
      Try
        ' A null or empty list is skipped, so a previously saved last-used list is kept.
        If Not String.IsNullOrEmpty(ultimasUtilizadas) Then
          SalvarConfiguracoesUsuario(usuario, EnumUAUControls.UserControls.SelecaoEmpresaObra,
                                     EnumUAUControls.CarregamentoAutomatico.UltimoUtilizado, ultimasUtilizadas)
        End If
      Catch ex As Exception
        RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
        Throw
      End Try
    End Sub

    ''' <summary>
    ''' The stored list is joined with commas and split back into rows by dbo.fn_ListEmpObr. The
    ''' join with ObrUsr keeps only pairs the user can still reach. FOR XML PATH concatenates
    ''' ",emp|obr" pieces, STUFF drops the leading comma, and ISNULL gives '' when nothing matches.
    ''' Example: stored "1|A,2|B" with access only to 1|A returns "1|A".
    ''' </summary>
    Protected Function ObtenhaUltimasUtilizadas(usuario) As String Implements IUAUControlsService.ObtenhaUltimasUtilizadas
      Try
        Dim obrasUltimasUtilizadas As List(Of String) = ObtenhaListaConfiguracao(usuario,
                                                                                 EnumUAUControls.UserControls.SelecaoEmpresaObra,
                                                                                 EnumUAUControls.CarregamentoAutomatico.UltimoUtilizado)

        Dim obrasUltimasFormatadas = String.Join(",", obrasUltimasUtilizadas)

        Dim sql As New StringBuilder
        Dim entUO As New Repositorio.ObrUsrPerm()

        sql.AppendLine("SELECT ISNULL(")
        sql.AppendLine("    STUFF((")
        sql.AppendLine("            SELECT ',' + Cast(Emp_uo As VARCHAR) + '|' + Obr_uo")
        sql.AppendLine("            FROM ObrUsr")
        sql.AppendLine($"           INNER JOIN dbo.fn_ListEmpObr('{Replace(obrasUltimasFormatadas, "'", "''")}', ',') AS EMP")
        sql.AppendLine("                ON Emp_uo = EMP.Empresa")
        sql.AppendLine("                AND Obr_uo = EMP.obra ")
        sql.AppendLine($"               AND Usr_uo = '{Replace(CStr(usuario), "'", "''")}'")
        sql.AppendLine("    FOR XML PATH(''), TYPE).value('.', 'VARCHAR(MAX)'),")
        sql.AppendLine("    1, 1, ''")
        sql.AppendLine("), '') AS EmpresasObras;")


        ' The result is the single value in the first field of the first row.
        Return entUO.ExecuteSql(sql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0).Fields(0).Value.ToString()

      Catch ex As Exception
        RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
        Throw
      End Try
    End Function

    ''' <summary>
    ''' Loads every reachable work with no company filter and joins "Empresa_obr|Cod_obr" pairs with
    ''' SEPARADOR. Example: rows (1,"A") and (1,"B") give "1|A,1|B".
    ''' </summary>
    Protected Function ObtenhaTodas(usuario) As String Implements IUAUControlsService.ObtenhaTodas
      Dim linqObras = From item In ObterObrasDoUsuario(usuario, 0).GetDataSet.Tables(0)
            Select New Obra With
        {
          .Empresa_obr = item("Empresa_obr"),
          .Cod_obr = item("Cod_obr")
        }

      Dim todos = linqObras.ToList
      Return String.Join(SEPARADOR, todos.Select(Function(x) $"{x.Empresa_obr}|{x.Cod_obr}"))
    End Function

    ''' <summary>
    ''' Holds only the two columns ObtenhaTodas needs to format each pair.
    ''' </summary>
    Private Structure Obra
      Public Property Empresa_obr As Integer
      Public Property Cod_obr As String
    End Structure


    ''' <summary>
    ''' Same filtering query as ObtenhaUltimasUtilizadas, applied to the saved default list, so
    ''' defaults the user has lost access to are left out of the result.
    ''' </summary>
    Protected Function ObtenhaPadrao(usuario) As String Implements IUAUControlsService.ObtenhaPadrao
      Try
        Dim obrasUltimasUtilizadas As List(Of String) = ObtenhaListaConfiguracao(usuario,
                                                                                 EnumUAUControls.UserControls.SelecaoEmpresaObra,
                                                                                 EnumUAUControls.CarregamentoAutomatico.Padrao)

        Dim obrasUltimasFormatadas = String.Join(",", obrasUltimasUtilizadas)

        Dim sql As New StringBuilder
        Dim entUO As New Repositorio.ObrUsrPerm()

        sql.AppendLine("SELECT ISNULL(")
        sql.AppendLine("    STUFF((")
        sql.AppendLine("            SELECT ',' + Cast(Emp_uo As VARCHAR) + '|' + Obr_uo")
        sql.AppendLine("            FROM ObrUsr")
        sql.AppendLine($"           INNER JOIN dbo.fn_ListEmpObr('{Replace(obrasUltimasFormatadas, "'", "''")}', ',') AS EMP")
        sql.AppendLine("                ON Emp_uo = EMP.Empresa")
        sql.AppendLine("                AND Obr_uo = EMP.obra ")
        sql.AppendLine($"               AND Usr_uo = '{Replace(CStr(usuario), "'", "''")}'")
        sql.AppendLine("    FOR XML PATH(''), TYPE).value('.', 'VARCHAR(MAX)'),")
        sql.AppendLine("    1, 1, ''")
        sql.AppendLine("), '') AS EmpresasObras;")


        Return entUO.ExecuteSql(sql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0).Fields(0).Value.ToString()

      Catch ex As Exception
        RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
        Throw
      End Try

    End Function

    Protected Function ObtenhaDados(usuario As String) As Object Implements IUAUControlsService.ObtenhaDados
      ' Zero means no company filter, same as ObtenhaObrasDoUsuario(usuario).
      Return ObtenhaDados(usuario, Short.Parse(0))
    End Function

    ''' <summary>
    ''' Combines the group list and the user's works into one DadosEmpresaObra. Both branches reach
    ''' the same query, since the one-argument overload passes 0.
    ''' </summary>
    Public Function ObtenhaDados(usuario As String, empresaAtiva As Short) As Object Implements IUAUControlsService.ObtenhaDados
      Try
        Dim dadosEmpresaObra As New DadosEmpresaObra

        dadosEmpresaObra.recordsetGrupos = ObtenhaGruposDeObras()

        If empresaAtiva > 0 Then
          dadosEmpresaObra.recordsetEmpresasObras = ObtenhaObrasDoUsuario(usuario, empresaAtiva)
        Else
          dadosEmpresaObra.recordsetEmpresasObras = ObtenhaObrasDoUsuario(usuario)
        End If

        Return dadosEmpresaObra

      Catch ex As Exception
        RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
        Throw
      End Try
    End Function

    ''' <summary>
    ''' Returns the stored mode, or Nenhum when the user has no configuration row.
    ''' </summary>
    Protected Function ObtenhaConfiguracaoCarregamentoAutomatico(usuario As String) As EnumUAUControls.CarregamentoAutomatico Implements IUAUControlsService.ObtenhaConfiguracaoCarregamentoAutomatico
      Dim Config As New Repositorio.ConfigUsuarios
      Try
        If Config.LoadByPrimaryKey(CONFIGURACAO_CARREGAMENTO_AUTOMATICO, usuario) Then
          Return Config.GetInfoData.Valor_cfg
        Else
          Return EnumUAUControls.CarregamentoAutomatico.Nenhum
        End If
      Catch ex As Exception
        RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
        Throw
      End Try
    End Function

    ''' <summary>
    ''' Same stored value, returned as an Integer, with 0 when no row exists.
    ''' </summary>
    Protected Function ObtenhaConfiguracaoCarregamentoAutomaticoObra(usuario As String) As Integer Implements IUAUControlsService.ObtenhaConfiguracaoCarregamentoAutomaticoObra
      Dim config As New Repositorio.ConfigUsuarios
      Try
        If config.LoadByPrimaryKey(CONFIGURACAO_CARREGAMENTO_AUTOMATICO, usuario) Then
          Return config.GetInfoData.Valor_cfg
        Else
          Return 0
        End If
      Catch exc As Exception
        RegistrarLogEventos.GravarLogWindows(exc, "Sistema UAU")
        Throw
      End Try
    End Function


    ''' <summary>
    ''' Apaga uma obra das configurações padrão quando é excluído um acesso de usuário para essa obra
    ''' </summary>
    ''' <param name="empresa">Empresa da obra a ter o acesso excluído.</param>
    ''' <param name="obra">Obra a ter o acesso excluído.</param>
    ''' <param name="usuario">Usuário a ter o acesso excluído.</param>
    Public Sub ExcluirObraPadraoPorUsuario(empresa As Short, obra As String, usuario As String)
      ' Removes the exact "empresa|obra" entry (only its first occurrence) and saves the list
      ' back. If the entry is missing, the list is saved unchanged.
      Try
        Dim obras = ObtenhaListaConfiguracao(usuario, EnumUAUControls.UserControls.SelecaoEmpresaObra,
                                             EnumUAUControls.CarregamentoAutomatico.Padrao)

        obras.Remove($"{empresa}|{obra}")

        SalvePadrao(ConverteObrasEmString(obras), usuario)
      Catch exc As Exception
        RegistrarLogEventos.GravarLogWindows(exc, "Sistema UAU")
        Throw
      End Try
    End Sub

    ''' <summary>
    ''' Apaga uma obra das configurações padrão quando é excluído um acesso de usuário para essa obra
    ''' </summary>
    ''' <param name="empresa">Empresa da obra a ter o acesso excluído.</param>
    ''' <param name="obra">Obra a ter o acesso excluído.</param>
    Public Sub ExcluirObraPadraoDosUsuarios(empresa As Short, obra As String)
      ' Loads every user's default-list row for this control, with both Where conditions combined
      ' by AND, and rewrites each one without the given pair.
      Dim configuracoes As New Repositorio.ConfigPadroesUsuario()
      Try
        configuracoes.Where.UserControl_cfg.Value = EnumUAUControls.UserControls.SelecaoEmpresaObra
        configuracoes.Where.FlagPadrao_cfg.Value = EnumUAUControls.CarregamentoAutomatico.Padrao

        configuracoes.Query.Load("AND")

        While Not configuracoes.DefaultView.EOF
          Dim dados = configuracoes.GetInfoData()
          Dim listaObras = ConverteObrasEmLista(dados.Valor_cfg)
          listaObras.Remove($"{empresa}|{obra}")
          dados.Valor_cfg = ConverteObrasEmString(listaObras)

          ' Each row is altered even when nothing was removed, so rows without the pair are
          ' written back unchanged.
          configuracoes.Alter(dados)
          ' Must follow Alter, so the current row is saved before the cursor moves; without it the
          ' loop never reaches EOF.
          configuracoes.DefaultView.MoveNext()
        End While
      Catch exc As Exception
        RegistrarLogEventos.GravarLogWindows(exc, "Sistema UAU")
        Throw
      End Try
    End Sub

    ''' <summary>
    ''' Apaga as obras padrões de todos os usuários associadas a uma empresa, normalmente executado na hora de excluir acesso ao empresa
    ''' </summary>
    ''' <param name="empresa">Empresa a qual as obras pertencem</param>
    Public Sub ExcluirObrasPadraoPorEmpresa(empresa As Short)
      Dim configuracoes As New Repositorio.ConfigPadroesUsuario()
      Try
        configuracoes.Where.UserControl_cfg.Value = EnumUAUControls.UserControls.SelecaoEmpresaObra
        configuracoes.Where.FlagPadrao_cfg.Value = EnumUAUControls.CarregamentoAutomatico.Padrao

        configuracoes.Query.Load("AND")

        While Not configuracoes.DefaultView.EOF

          Dim dadosConfiguracao = configuracoes.GetInfoData()
          ' Matching on the "empresa|" prefix, pipe included, keeps other companies safe. For
          ' example, empresa 1 removes "1|A" but keeps "12|B".
          Dim listaObras = (From dados As String In ConverteObrasEmLista(dadosConfiguracao.Valor_cfg) Where Not dados.StartsWith(empresa & "|")).ToList()
          dadosConfiguracao.Valor_cfg = ConverteObrasEmString(listaObras)

          configuracoes.Alter(dadosConfiguracao)
          configuracoes.DefaultView.MoveNext()
        End While
      Catch ex As Exception
        RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
        Throw
      End Try
    End Sub

    ''' <summary>
    ''' Appends a separator after each item and then trims the trailing ones. An empty list gives
    ''' "", and ["1|A","2|B"] gives "1|A,2|B".
    ''' </summary>
    Private Function ConverteObrasEmString(listaDeContas As IList(Of String)) As String
      Dim strContasAssoc As String = String.Empty

      For Each itemEmpresaObra In listaDeContas
        strContasAssoc &= itemEmpresaObra & SEPARADOR
      Next
      Return strContasAssoc.TrimEnd(SEPARADOR)
    End Function

    ''' <summary>
    ''' Null or empty input gives an empty list. Otherwise Split keeps empty pieces, so "1|A,,2|B"
    ''' yields three items, the middle one empty.
    ''' </summary>
    Private Function ConverteObrasEmLista(obras As String) As IList(Of String)
      Dim listaObras As IList(Of String) = New List(Of String)

      If String.IsNullOrEmpty(obras) Then
        Return listaObras
      End If

      Dim arrObras As String() = obras.Split(SEPARADOR)

      For institucional As Int32 = 0 To arrObras.Length - 1
        listaObras.Add(arrObras(institucional))
      Next

      Return listaObras

    End Function

    ''' <summary>
    ''' Each parameter is read late-bound through Chave and Valor, with keys matched by upper case.
    ''' A non-empty strConsulta replaces the whole query. Otherwise intSelecao picks a query
    ''' template, and only the listed selection values build one.
    ''' </summary>
    Public Function ObtenhaDados(usuario As String, parametros As Object) As Object Implements IUAUControlsService.ObtenhaDados
      Dim sqlCommandUAU As New System.Text.StringBuilder
      Dim strReturnFields As String = ""
      Dim strQuery As String = ""
      Dim strWhere As String = ""
      Dim strComp As String = ""
      Dim strBuscarTodas As String = ""
      Dim intSelecao As Int32 = 0
      Dim strWherePermUsr As String = ""
      Dim strFilCodEmpresas As String = ""
      Dim strOrderBy As String = ""
      Dim strEmpSelecionada As String = ""
      Dim strCodGrupoObr As String = ""
      Dim strSqlPrograma As String = ""
      Dim bUsaFolha As Boolean
      Dim bEmpRH As Boolean


      Dim dadosEmpresaObra As New DadosEmpresaObra
      Dim entEmp As New Repositorio.Empresas()

      Try
        dadosEmpresaObra.recordsetGrupos = ObtenhaGruposDeObras()

        ' Montando a SQL do SELECT de retorno de dados e da tabela principal
        For Each par In parametros
          Select Case par.Chave.ToUpper()
            Case SelecionaObras.intConsulta.ToString.ToUpper
              ' Valor is converted implicitly to the local's type, so it must hold a value
              ' convertible to Int32.
              If par.Valor IsNot Nothing Then intSelecao = par.Valor
            Case "blnUsaFolha".ToUpper
              If par.Valor IsNot Nothing Then bUsaFolha = par.Valor
            Case SelecionaObras.strConsulta.ToString.ToUpper
              If par.Valor IsNot Nothing Then strBuscarTodas = par.Valor
            Case Empresas.CamposTabela.blnEmpRH.ToString.ToUpper
              If par.Valor IsNot Nothing Then bEmpRH = par.Valor

            Case Obras.CamposTabela.FiltroCodEmpresas.ToString.ToUpper
              ' The company codes are pasted verbatim into an IN (...) list, so the value must
              ' already be a comma-separated list of numbers.
              If Not String.IsNullOrEmpty(par.Valor) Then strFilCodEmpresas = par.Valor

            Case Empresas.CamposTabela.strEmpSelecionada.ToString.ToUpper
              If Not String.IsNullOrEmpty(par.Valor) Then strEmpSelecionada = par.Valor

            Case Empresas.CamposTabela.strCodGrupo.ToString.ToUpper
              If Not String.IsNullOrEmpty(par.Valor) Then strCodGrupoObr = par.Valor

            Case Empresas.CamposTabela.strPrograma.ToString.ToUpper
              If Not String.IsNullOrEmpty(par.Valor) Then strSqlPrograma = par.Valor

          End Select
        Next

        ' Montando o WHERE da consulta
        If Not String.IsNullOrEmpty(strBuscarTodas) Then    ' Se vier preenchido deve ser padrao de consulta.
          sqlCommandUAU.Append(strBuscarTodas.ToLower)
        Else
          Select Case intSelecao
            Case 0, 5, 6, 7, 8, 9, 12, 13

              sqlCommandUAU.Append("SELECT ")
              ' DISTINCT is added only when bUsaFolha is set.
              If bUsaFolha Then sqlCommandUAU.Append(" DISTINCT ")

              strComp = " Obras.Empresa_obr, Empresas.Desc_emp, Obras.Cod_obr, Obras.descr_obr, " & vbCrLf &
            "CAST(Obras.Empresa_obr AS NVARCHAR) + '|' + Obras.cod_obr AS codigo, " & vbCrLf &
            "Obras.CodGrupo_obr, Obras.dtini_obr, Obras.dtfim_obr, obras.uf_obr, CAST(0 As BIT) As obraPadrao " & vbCrLf

              strQuery = " FROM Empresas " & vbCrLf

              ' Montando a Inner do ObrUsr
              If intSelecao = 9 Then
                ' Selection 9 joins Obras directly to Empresas and skips ObrUsr, so the result is
                ' not restricted to the user and has no usr_uo column.
                strQuery = strQuery & " INNER JOIN Obras On Empresas.Codigo_emp = Obras.Empresa_obr " & vbCrLf
              Else
                strQuery = strQuery & " INNER JOIN ObrUsr On Empresas.Codigo_emp = ObrUsr.emp_uo" & vbCrLf
                strQuery = strQuery & " INNER JOIN Obras On ObrUsr.obr_uo = Obras.cod_obr And ObrUsr.emp_uo = Obras.empresa_obr" & vbCrLf
              End If

              If bEmpRH Then
                ' Keeps only companies that have an EmpRH row whose DataMesFolha_erh is not null.
                strQuery = strQuery & " INNER JOIN EmpRH On EmpRH.Empresa_erh = Obras.Empresa_obr And EmpRH.DataMesFolha_erh Is Not NULL " & vbCrLf
              End If

              ' Selections 7, 8 and 13 each use their own status filter, and every other allowed
              ' value uses "below 1 or 3".
              Select Case intSelecao
                Case 7
                  strWhere = " WHERE (Obras.status_obr In (0,2))" & vbCrLf
                Case 8
                  strWhere = " WHERE (Obras.status_obr <> 4)" & vbCrLf
                Case 13
                  strWhere = " WHERE (Obras.status_obr = 0)" & vbCrLf
                Case Else
                  strWhere = " WHERE (Obras.status_obr < 1 Or Obras.status_obr = 3)" & vbCrLf
              End Select

              ' Filtro de usuário, solicitado para acelerar o desempenho da tela de seleção de obras.
              If intSelecao = 9 Then
                sqlCommandUAU.Append(strComp & strQuery & strWhere)
              Else
                ' usr_uo is put first in the column list only on this path, because ObrUsr is
                ' joined only here.
                strComp = " ObrUsr.usr_uo, " & strComp
                sqlCommandUAU.Append(strComp & strQuery & strWhere &
                                     " And ObrUsr.usr_uo = '" & Replace(Trim(usuario), "'", "''") & "'")
              End If

              ' Filtro para descartar empresas e dar performance a este método
              If strFilCodEmpresas.Trim <> "" Then
                sqlCommandUAU.Append(" AND Empresas.Codigo_emp IN ( " & strFilCodEmpresas & ")" & vbCrLf)
              End If

              ' Filtro de código de grupo
              If strCodGrupoObr <> "" Then
                ' Matches the group code exactly or as a dotted prefix: "01" matches "01" and
                ' "01.02" but not "010".
                sqlCommandUAU.Append(" AND  (Obras.CodGrupo_obr = '" & Replace(strCodGrupoObr, "'", "''") & "' OR Obras.CodGrupo_obr LIKE '" & Replace(strCodGrupoObr, "'", "''") & ".%') ")
              End If

              ' Verifica se tem consulta de obras sem acesso, exemplo: GetAcessoClientesWeb
              If Trim(strSqlPrograma) <> "" Then
                ' Adds an AND NOT EXISTS clause that drops works for which the user has a level-1
                ' ObrUsrPerm row for the given program.
                strWherePermUsr = PermissaoObraSemAcesso(usuario, "Obras", "Empresa_obr", "Cod_obr", strSqlPrograma)
              End If

              ' Always appended; it is empty when no program was given.
              sqlCommandUAU.Append(vbCrLf & strWherePermUsr)

              sqlCommandUAU.Append(" ORDER BY empresa_obr, cod_obr")

          End Select
        End If

        ' Carga dos dados
        dadosEmpresaObra.recordsetEmpresasObras = entEmp.LoadSqlRecordset(sqlCommandUAU.ToString().ToLower, Nothing, CommandTypeEnum.adCmdText)

        Return dadosEmpresaObra


      Catch ex As Exception
        RegistrarLogEventos.GravarLogWindows(ex, "Sistema UAU")
        RegistrarLogEventos.GravarAtencaoWindows(sqlCommandUAU.ToString, "Sistema UAU")
        Throw
      End Try
    End Function

    ''' <summary>
    ''' The table and field names are concatenated unquoted, so they must be plain identifiers; only
    ''' the user and program values get their quotes doubled. With "Obras", "Empresa_obr" and
    ''' "Cod_obr", the subquery is correlated to the outer row through Obras.Empresa_obr and
    ''' Obras.Cod_obr.
    ''' </summary>
    Private Function PermissaoObraSemAcesso(strUsuario As String, _
                                   strTabela As String, _
                                   strFieldEmpresa As String, _
                                   strFieldObra As String, _
                                   strPrograma As String, _
                                   Optional blnRetornaAND As Boolean = True) As String


      Dim sqlUAU As New StringBuilder

      With sqlUAU
        .Append("(NOT EXISTS (SELECT Emp_po, Obra_po " & vbCrLf)
        .Append("                     FROM ObrUsrPerm " & vbCrLf)
        .Append("                     WHERE (Usr_po = '" + Replace(strUsuario, "'", "''") + "') " & vbCrLf)
        .Append("                        AND (Prg_po = '" + Replace(strPrograma, "'", "''") + "') " & vbCrLf)
        .Append("                        AND (Nivel_po = 1) " & vbCrLf)
        .Append("                        AND " + strTabela + "." + strFieldEmpresa + " =  ObrUsrPerm.Emp_po" & vbCrLf)
        .Append("                        AND " + strTabela + "." + strFieldObra + " = ObrUsrPerm.Obra_po))")

      End With

      ' With blnRetornaAND set, which is the default, the clause is prefixed with "AND" so it can
      ' be appended straight after an existing WHERE.
      Return IIf(blnRetornaAND, "   AND ", "") & sqlUAU.ToString

    End Function

#End Region

    ''' <summary>
    ''' Delegates to the base class, which keeps the layout per control, form and user.
    ''' </summary>
    Public Sub GravarLayoutTelaDesktop(altura As Integer, largura As Integer, nomeDoControle As String, nomeDoFormulario As String, usuario As String) Implements IUAUControlsService.GravarLayoutTelaDesktop
      MyBase.GravaLayoutTelaDesktop(altura, largura, nomeDoControle, nomeDoFormulario, usuario)
    End Sub

    ''' <summary>
    ''' Implements the interface's ObtenhaLayoutTelaDesktop under a different public name, and
    ''' simply returns the layout string the base class reads.
    ''' </summary>
    Public Function ObtenhaLayoutTela(nomeDoControle As String, nomeDoFormulario As String, usuario As String) As String Implements IUAUControlsService.ObtenhaLayoutTelaDesktop
      Return MyBase.ObtenhaLayoutTelaDesktop(nomeDoControle, nomeDoFormulario, usuario)
    End Function

  End Class
End Namespace
