' Saves, deletes and checks configuration records for company groups and work groups. Each save
' method loads the record by its key, then inserts when no row came back and alters otherwise, so
' one call covers both creation and update. Each delete method filters on the group column and
' removes every matching row. ExcluirGrupoDeObra clears dependent configuration before the group
' row itself. The two validation functions return an empty string when deletion is allowed and a
' message listing the blocking reasons otherwise. DesvincularGrupoObraNaEstrutura runs its update
' and delete inside the thread's transaction so both take effect together or not at all.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text

Partial Public Class GerParametrizacoesGrupo

  ''' <summary>
  ''' Upsert keyed on CodGrpEmp_cfge: LoadByPrimaryKey leaves RowCount at 0 when the group has no
  ''' fiscal record yet, which selects Insert; otherwise the loaded row is altered with the values
  ''' from infoConfigFiscal.
  ''' </summary>
  Public Sub GravarConfigFiscalGrupoEmpresa(infoConfigFiscal As ConfigFiscalGrupoDeEmpresaInfo)
    Try

      Dim config As New ConfigFiscalGrupoDeEmpresa
      config.LoadByPrimaryKey(infoConfigFiscal.CodGrpEmp_cfge)

      If config.RowCount = 0 Then
        config.Insert(infoConfigFiscal)
      Else
        config.Alter(infoConfigFiscal)
      End If

    Catch ex As Exception
      ' A bare Throw rethrows the same exception with its original stack trace, so the Try/Catch
      ' adds no handling and callers see the data layer's error unchanged.
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Returns the entity even when nothing matched, so callers must check RowCount before reading
  ''' fields.
  ''' </summary>
  Public Function ConsultarConfigFiscalGrupoEmpresaPorChave(grupoEmpresa As String) As ConfigFiscalGrupoDeEmpresa
    Try
      Dim config As New ConfigFiscalGrupoDeEmpresa
      config.LoadByPrimaryKey(grupoEmpresa)

      Return config
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Sub GravarConfigAprovacaoGrupoEmpresa(infoConfigAprovacao As ConfigAprovacaoGrupoDeEmpresaInfo)
    Try

      Dim config As New ConfigAprovacaoGrupoDeEmpresa
      config.LoadByPrimaryKey(infoConfigAprovacao.CodGrpEmp_caep)

      If config.RowCount = 0 Then
        config.Insert(infoConfigAprovacao)
      Else
        config.Alter(infoConfigAprovacao)
      End If

    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Unlike the other save methods, the key here is NumConfig_ccvge rather than the group code, so
  ''' insert versus alter depends on the configuration number. Lookups and deletes by group go
  ''' through CodGrpEmp_ccvge instead.
  ''' </summary>
  Public Sub GravarConfigCapVendaGrupoEmpresa(infoConfigCapVenda As ConfigCapVendaGrupoDeEmpresaInfo)
    Try

      Dim config As New ConfigCapVendaGrupoDeEmpresa
      config.LoadByPrimaryKey(infoConfigCapVenda.NumConfig_ccvge)

      If config.RowCount = 0 Then
        config.Insert(infoConfigCapVenda)
      Else
        config.Alter(infoConfigCapVenda)
      End If

    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Function ConsultarConfigCapVendaGrupoEmpresaPorGrupo(codigoGrupo As String) As ConfigCapVendaGrupoDeEmpresa
    Try
      Dim config As New ConfigCapVendaGrupoDeEmpresa

      ' Filters on the group column rather than the key, so Query.Load brings back every cap-venda
      ' row of the group, which may be zero, one or several.
      config.Where.CodGrpEmp_ccvge.Value = codigoGrupo
      config.Query.Load()

      Return config
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Sub GravarConfigFinanceiroGrupoEmpresa(infoConfigFinanceiro As ConfigFinanceiroGrupoDeEmpresaInfo)
    Try

      Dim config As New ConfigFinanceiroGrupoDeEmpresa
      config.LoadByPrimaryKey(infoConfigFinanceiro.CodGrpEmp_cfge)

      If config.RowCount = 0 Then
        config.Insert(infoConfigFinanceiro)
      Else
        config.Alter(infoConfigFinanceiro)
      End If

    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Sub GravarConfigObrasGrupoEmpresa(infoConfigObras As ConfigObrasGrupoDeEmpresaInfo)
    Try

      Dim config As New ConfigObrasGrupoDeEmpresa
      config.LoadByPrimaryKey(infoConfigObras.CodGrpEmp_coge)

      If config.RowCount = 0 Then
        config.Insert(infoConfigObras)
      Else
        config.Alter(infoConfigObras)
      End If

    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Sub GravarConfigSGQGrupoEmpresa(infoConfigSGQ As ConfigSGQGrupoDeEmpresaInfo)
    Try

      Dim config As New ConfigSGQGrupoDeEmpresa
      config.LoadByPrimaryKey(infoConfigSGQ.CodGrpEmp_csep)

      If config.RowCount = 0 Then
        config.Insert(infoConfigSGQ)
      Else
        config.Alter(infoConfigSGQ)
      End If

    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Sub GravarConfigSuprimentosGrupoEmpresa(infoConfigSuprimentos As ConfigSuprimentosGrupoDeEmpresaInfo)
    Try

      Dim config As New ConfigSuprimentosGrupoDeEmpresa
      ' The load only decides between insert and alter further down. The title and observation
      ' fields are cleaned after it, and the cleaned values are what get written.
      config.LoadByPrimaryKey(infoConfigSuprimentos.CodGrpEmp_csge)

      '#140527 Validações para ajustar titulos quando possuem caracteres especiais.
      If infoConfigSuprimentos.TituloPedido_csge <> "" Then
        ' Each non-empty title is passed through MetodosGerais.TrocarCaracteresEspeciais and then
        ' trimmed, while empty strings skip the call. The fields are overwritten on the caller's
        ' info object, so the caller sees the cleaned values after the save.
        infoConfigSuprimentos.TituloPedido_csge = Trim(MetodosGerais.TrocarCaracteresEspeciais(infoConfigSuprimentos.TituloPedido_csge))
      End If
      If infoConfigSuprimentos.TituloMapaCotacao_csge <> "" Then
        infoConfigSuprimentos.TituloMapaCotacao_csge = Trim(MetodosGerais.TrocarCaracteresEspeciais(infoConfigSuprimentos.TituloMapaCotacao_csge))
      End If
      If infoConfigSuprimentos.TituloOrdemCompra_csge <> "" Then
        infoConfigSuprimentos.TituloOrdemCompra_csge = Trim(MetodosGerais.TrocarCaracteresEspeciais(infoConfigSuprimentos.TituloOrdemCompra_csge))
      End If
      If infoConfigSuprimentos.TituloOrdemServico_csge <> "" Then
        infoConfigSuprimentos.TituloOrdemServico_csge = Trim(MetodosGerais.TrocarCaracteresEspeciais(infoConfigSuprimentos.TituloOrdemServico_csge))
      End If

      ' The four observation fields get the same treatment as the titles above: replace special
      ' characters, then trim, only when non-empty.
      If infoConfigSuprimentos.ObsOrdemCompraEmpresa_csge <> "" Then
        infoConfigSuprimentos.ObsOrdemCompraEmpresa_csge = Trim(MetodosGerais.TrocarCaracteresEspeciais(infoConfigSuprimentos.ObsOrdemCompraEmpresa_csge))
      End If
      If infoConfigSuprimentos.ObsOrdemCompraFornec_csge <> "" Then
        infoConfigSuprimentos.ObsOrdemCompraFornec_csge = Trim(MetodosGerais.TrocarCaracteresEspeciais(infoConfigSuprimentos.ObsOrdemCompraFornec_csge))
      End If

      If infoConfigSuprimentos.ObsOrdemServicoEmpresa_csge <> "" Then
        infoConfigSuprimentos.ObsOrdemServicoEmpresa_csge = Trim(MetodosGerais.TrocarCaracteresEspeciais(infoConfigSuprimentos.ObsOrdemServicoEmpresa_csge))
      End If
      If infoConfigSuprimentos.ObsOrdemServiceFornec_csge <> "" Then
        infoConfigSuprimentos.ObsOrdemServiceFornec_csge = Trim(MetodosGerais.TrocarCaracteresEspeciais(infoConfigSuprimentos.ObsOrdemServiceFornec_csge))
      End If

      If config.RowCount = 0 Then
        config.Insert(infoConfigSuprimentos)
      Else
        config.Alter(infoConfigSuprimentos)
      End If

    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Function ConsultarConfigSuprimentosGrupoEmpresaPorChave(codigoGrupo As String) As ConfigSuprimentosGrupoDeEmpresa
    Try
      Dim config As New ConfigSuprimentosGrupoDeEmpresa
      config.LoadByPrimaryKey(codigoGrupo)

      Return config
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Sub GravarConfigVendasGrupoEmpresa(infoConfigVendas As ConfigVendasGrupoDeEmpresaInfo)
    Try

      Dim config As New ConfigVendasGrupoDeEmpresa
      config.LoadByPrimaryKey(infoConfigVendas.CodGrpEmp_cvge)

      If config.RowCount = 0 Then
        config.Insert(infoConfigVendas)
      Else
        config.Alter(infoConfigVendas)
      End If

    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Function ConsultarConfigVendasGrupoEmpresaPorChave(grupoEmpresa As String) As ConfigVendasGrupoDeEmpresa
    Try
      Dim config As New ConfigVendasGrupoDeEmpresa
      config.LoadByPrimaryKey(grupoEmpresa)

      Return config
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Deletes every approval row whose group column equals codigoGrupo. When no row matches, nothing
  ''' is removed and no error is raised by this code.
  ''' </summary>
  Public Sub ExcluirConfigAprovacoesGrupoEmpresa(codigoGrupo As String)
    Try
      Dim config As New ConfigAprovacaoGrupoDeEmpresa

      config.Where.CodGrpEmp_caep.Value = codigoGrupo
      config.Query.DeleteFromQuery()
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Removes all cap-venda configurations of the group at once, unlike the save, which works on one
  ''' configuration number.
  ''' </summary>
  Public Sub ExcluirConfigCapVendaGrupoEmpresa(codigoGrupo As String)
    Try
      Dim config As New ConfigCapVendaGrupoDeEmpresa

      config.Where.CodGrpEmp_ccvge.Value = codigoGrupo
      config.Query.DeleteFromQuery()
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Contabil configuration has only a delete here; it follows the same filter-and-delete pattern
  ''' on CodGrpEmp_ccep.
  ''' </summary>
  Public Sub ExcluirConfigContabilGrupoEmpresa(codigoGrupo As String)
    Try
      Dim config As New ConfigContabilGrupoDeEmpresa

      config.Where.CodGrpEmp_ccep.Value = codigoGrupo
      config.Query.DeleteFromQuery()
    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Sub ExcluirConfigFinanceiroGrupoEmpresa(codigoGrupo As String)
    Try
      Dim config As New ConfigFinanceiroGrupoDeEmpresa

      config.Where.CodGrpEmp_cfge.Value = codigoGrupo
      config.Query.DeleteFromQuery()
    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Sub ExcluirConfigFiscalGrupoEmpresa(codigoGrupo As String)
    Try
      Dim config As New ConfigFiscalGrupoDeEmpresa

      config.Where.CodGrpEmp_cfge.Value = codigoGrupo
      config.Query.DeleteFromQuery()
    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Sub ExcluirConfigObrasGrupoEmpresa(codigoGrupo As String)
    Try
      Dim config As New ConfigObrasGrupoDeEmpresa

      config.Where.CodGrpEmp_coge.Value = codigoGrupo
      config.Query.DeleteFromQuery()
    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Sub ExcluirConfigSGQGrupoEmpresa(codigoGrupo As String)
    Try
      Dim config As New ConfigSGQGrupoDeEmpresa

      config.Where.CodGrpEmp_csep.Value = codigoGrupo
      config.Query.DeleteFromQuery()
    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Sub ExcluirConfigSuprimentosGrupoEmpresa(codigoGrupo As String)
    Try
      Dim config As New ConfigSuprimentosGrupoDeEmpresa

      config.Where.CodGrpEmp_csge.Value = codigoGrupo
      config.Query.DeleteFromQuery()
    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Sub ExcluirConfigVendasGrupoEmpresa(codigoGrupo As String)
    Try
      Dim config As New ConfigVendasGrupoDeEmpresa

      config.Where.CodGrpEmp_cvge.Value = codigoGrupo
      config.Query.DeleteFromQuery()
    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Sub GravarGruposDeObra(infoGruposDeObra As GruposDeObraInfo)
    Try

      Dim gruposDeObra As New GruposDeObra
      'esse método atende a inclusão e alteração dos grupos de obras
      'caso o grupo informado já exista, altera, caso contrário, cadastra

      gruposDeObra.LoadByPrimaryKey(infoGruposDeObra.Codigo_cger)

      If gruposDeObra.RowCount = 0 Then 'insert
        gruposDeObra.Insert(infoGruposDeObra)
      Else 'update
        gruposDeObra.Alter(infoGruposDeObra)
      End If

    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Runs the dependent deletions in order before removing the group row, so records tied to the
  ''' group are cleared first. Any exception stops the sequence at that point and is rethrown.
  ''' </summary>
  Public Sub ExcluirGrupoDeObra(codigoGrupo As String)
    Try
      Dim resultado As New ResultadoExecucao
      Dim grupos As New GruposDeObra
      Dim grupos_planejamento As New GruposDeObraPlanejamentos

      ' Excluindo as parametrizacoes da tab aprovacoes
      ExcluirConfigAprovacoesGrupoObra(codigoGrupo)

      'deletando as informações atreladas ao grupo de obras
      ExcluirConfigPlanGruposDeObra(codigoGrupo)
      ExcluirConfigSuprimentosGruposDeObra(codigoGrupo)
      ExcluirGruposObraPlanejamento(codigoGrupo)
      ExcluirConfigVoltaAutomaticoGruposDeObra(codigoGrupo)

      ' The filter is exact equality, so sub-groups such as "01.02" are not removed when deleting
      ' "01". ValidarExcluirGrupoObra reports such sub-items so they can block the deletion first.
      grupos.Where.Codigo_cger.Value = codigoGrupo
      grupos.Query.DeleteFromQuery()

    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Builds one line per blocking reason, each ending in vbCrLf. An empty result means the group
  ''' may be deleted. The single quotes in codigoGrupo are doubled before it goes into the SQL
  ''' literal.
  ''' </summary>
  Public Function ValidarExcluirGrupoObra(codigoGrupo As String) As String
    Try
      Dim ds As New UAUADODB.RecordsetClass
      Dim dal As New SqlClientEntity
      Dim infoObras As New GerObras
      Dim retorno As String = String.Empty

      'verificar a existência de alguma obra para este grupo de obra
      ds = dal.LoadSqlRecordset(String.Format("SELECT * FROM Obras WHERE CodGrupo_obr  = '{0}'", Replace(codigoGrupo, "'", "''")))
      ' Only whether any row came back matters here. A non-zero count means at least one obra has
      ' this group as CodGrupo_obr.
      If ds.RecordCount <> 0 Then
        retorno = "Existe(m) obra(s) cadastrada(s) para ele." & vbCrLf
      End If

      'verificar uso no cadastro de obras
      If infoObras.PossuiVinculoGruposDeObraComGrupoContabilEmObras(codigoGrupo) Then
        retorno &= "Está vínculado em grupo contábil no cadastro de obras." & vbCrLf
      End If

      'verificar a existência de sub-itens do grupo que não deve ser deletado
      ds = dal.LoadSqlRecordset(String.Format("Select * FROM GruposDeObra WHERE Codigo_cger Like '{0}.%'", Replace(codigoGrupo, "'", "''")))
      ' LIKE '{0}.%' matches codes that begin with the group code followed by a dot. For "01" it
      ' matches "01.02" and "01.02.03", but not "010" or "01" itself.
      If ds.RecordCount <> 0 Then
        retorno &= "Existem sub-itens para ele." & vbCrLf
      End If

      If Not String.IsNullOrEmpty(retorno) Then
        ' The header is prepended only when some reason was found. For "01" with obras and
        ' sub-items the result is the header line, then "Existe(m) obra(s)…" and "Existem
        ' sub-itens…", each on its own line.
        Return String.Format("O grupo <{0}> não pode ser excluído.", codigoGrupo) & vbCrLf & retorno
      Else
        Return retorno
      End If

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Same pattern as ValidarExcluirGrupoObra for company groups, without the accounting-group
  ''' check. SELECT NULL is used because only the row count is read.
  ''' </summary>
  Public Function ValidarExcluirGrupoEmpresa(codigoGrupo As String) As String
    Try
      Dim ds As New UAUADODB.RecordsetClass
      Dim dal As New SqlClientEntity
      Dim infoEmpresas As New GerEmpresas
      Dim retorno As String = String.Empty

      'verificar a existência de alguma empresa para este grupo de empresa
      ds = dal.LoadSqlRecordset(String.Format("SELECT NULL FROM empresas WHERE CodGrupo_emp = '{0}'", Replace(codigoGrupo, "'", "''")))
      If ds.RecordCount <> 0 Then
        retorno = "Existem empresas cadastradas para este grupo." & vbCrLf
      End If

      'verificar a existência de sub-itens do grupo que não deve ser deletado
      ds = dal.LoadSqlRecordset(String.Format("Select NULL FROM GruposDeEmpresa WHERE Codigo_cger Like '{0}.%'", Replace(codigoGrupo, "'", "''")))
      If ds.RecordCount <> 0 Then
        retorno &= "Existem sub-itens para este grupo." & vbCrLf
      End If

      If Not String.IsNullOrEmpty(retorno) Then
        ' Two vbCrLf leave a blank line between the header and the reasons, unlike the single
        ' break in the work-group message.
        Return String.Format("O grupo <{0}> não poderá ser excluído.", codigoGrupo) & vbCrLf & vbCrLf & retorno
      Else
        Return retorno
      End If

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Inserts the link row directly without checking for an existing one, so a duplicate link is
  ''' left to whatever the database enforces.
  ''' </summary>
  Public Sub VincularGrupoObraNaEstrutura(info As GruposDeObraPlanejamentosInfo)
    Dim entity As New GruposDeObraPlanejamentos

    Try
      entity.Insert(info)

    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Sub DesvincularGrupoObraNaEstrutura(info As GruposDeObraPlanejamentosInfo)
    ' The manager is taken from the current thread, and BeginTransaction must come before both the
    ' UPDATE and the Delete so that the final commit or rollback covers both.
    Dim mgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr
    Dim sql As New SqlClientEntity
    Dim script As New StringBuilder
    Try
      mgr.BeginTransaction()

      ' The UPDATE clears numpadrao_ppl on PlanProd rows of obras in this group that use the
      ' standard being unlinked. For group "01" and NumPpl_gop 5, only PlanProd rows with
      ' numpadrao_ppl = 5 on obras of group "01" become NULL. NumPpl_gop is embedded unquoted,
      ' while the group code has its quotes doubled.
      Dim entity As New GruposDeObraPlanejamentos

      'Preparando as atualizações
      script.Append((String.Format("UPDATE pp
                         SET numpadrao_ppl = NULL
                         FROM PlanProd pp
                         INNER JOIN Obras ON Obras.Empresa_obr = pp.Empresa_ppl
                         AND Obras.cod_obr = pp.Obra_ppl
                         INNER JOIN GruposDeObra gdo ON gdo.Codigo_cger = Obras.codGrupo_obr
                         INNER JOIN gruposdeobraplanejamentos gop ON gop.CodGrupo_gop = gdo.Codigo_cger
                         WHERE pp.numpadrao_ppl = {0}
                             AND gop.CodGrupo_gop = '{1}'", info.NumPpl_gop, Replace(info.CodGrupo_gop, "'", "''"))))
      'Executando as atualizações

      sql.ExecuteSql(script.ToString)

      ' The link row is deleted only after the UPDATE because the UPDATE joins through
      ' gruposdeobraplanejamentos on CodGrupo_gop. Deleting it first could leave that join without
      ' a matching link row.
      entity.Delete(info)

      mgr.CommitTransaction()
    Catch ex As Exception
      ' The rollback undoes both the PlanProd update and the link deletion before the exception is
      ' rethrown.
      mgr.RollbackTransaction()
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Reads WHabilitaFollowUP from the ConfGeral section. The result is True only when the returned
  ''' text, upper-cased, equals "SIM", so "sim" or "Sim" also count, while any other value gives
  ''' False.
  ''' </summary>
  Public Function ConsultarConfigGerais() As Boolean
    Dim cls As New GerConfiguracoesUAU
    Try

      If cls.ConsultarConfigGerais("ConfGeral", "WHabilitaFollowUP", "-1").ToUpper = "SIM" Then
        Return True
      Else
        Return False
      End If
    Catch ex As Exception
      Throw
    End Try
  End Function

End Class
