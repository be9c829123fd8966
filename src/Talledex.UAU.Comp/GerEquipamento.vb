' Handles equipment records, each tied to a patrimony (asset) row through its number: lookups,
' delete and save checks, saving, fuel-type links and file attachments. Patrimony queries share
' MontarRelacionamentos for their joins and columns, and most also use
' MontarSubConsultaEquipamento to keep only numbers that have an equipment row.
' GravarDadosEquipamento decides between insert and update, validates, clears empty values, and
' writes inside the thread's transaction. Fuel-type links are synced by comparing the stored links
' with the requested list. ExcluirEquipamento runs the delete checks, then removes fuel links,
' attachments and finally the equipment row, in that order.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary> 
''' GerEquipamento
''' </summary>
<ComClass()> _
Public Class GerEquipamento
Implements IDisposable


#Region "Constantes"
''' <summary>
''' Permission code checked both when saving (inclusion or alteration) and when deleting an
''' equipment.
''' </summary>
Private Const PermissaoVeiculoEquipamento As String = "PTCADVEICEQUI"
#End Region
#Region "Consultas"
'*************************************************************************************
'Método responsável por montar subconsulta de Equipamento.
'*************************************************************************************
Private Function MontarSubConsultaEquipamento() As String
  ' Only generates the SQL text selecting NumPat_Equ; nothing is loaded. The string is still valid
  ' after the repository is disposed, and callers pass it as the value of an IN filter on Num_Pat,
  ' so only patrimonies that have an equipment row are returned.
  Try
    Using repEquipamento As New Equipamento
      With repEquipamento.Query
        .AddResultColumn(_Equipamento.ColumnNames.NumPat_Equ)

        Return .GenerateSQL()
      End With
    End Using
  Catch ex As Exception
    Throw
  End Try
End Function

'*************************************************************************************
'Método responsável por consultar Patrimônio de Equipamento por Empresa, Obra e Descrição do Patrimônio. 
'*************************************************************************************
Public Function ConsultarPatrimonioEquipamentoPorEmpresaObraEDescricaoPatrimonio(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal DescricaoPatrimonio As String) As Patrimonio
  ' The repository is returned to the caller and is not disposed here; the caller owns it after
  ' Load.
  Dim objPatrimonio As New Patrimonio()

  Try
    ' True adds the equipment table's columns and its join, so equipment fields come back
    ' alongside the patrimony.
    MontarRelacionamentos(objPatrimonio, True)

    With objPatrimonio
      .Where.Empresa_Pat.Value = CodigoEmpresa
      .Where.Obra_Pat.Value = CodigoObra
      ' The description is used as the LIKE pattern exactly as given; unlike the next method no %
      ' is added, so any wildcards must come from the caller.
      .Where.Complemento_Pat.Operator = WhereParameter.Operand.Like
      .Where.Complemento_Pat.Value = DescricaoPatrimonio

      .Query.Load()

      Return objPatrimonio
    End With
  Catch ex As Exception
    Throw
  End Try
End Function

'*************************************************************************************
'Método responsável por consultar Patrimônio por Empresa, Obra e Descrição do Patrimônio. 
'*************************************************************************************
Public Function ConsultarPatrimonioPorEmpresaObraEDescricaoPatrimonio(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal DescricaoPatrimonio As String) As Patrimonio
  Dim objPatrimonio As New Patrimonio()

  Try
    ' Called without the equipment join, so equipment-only rows are selected through the Num_Pat
    ' subquery further down instead.
    MontarRelacionamentos(objPatrimonio)

    With objPatrimonio
      .Where.Empresa_Pat.Value = CodigoEmpresa
      .Where.Obra_Pat.Value = CodigoObra
      ' An empty or Nothing description drops the text filter; otherwise it matches anywhere in
      ' the complement, e.g. "trator" becomes "%trator%".
      If Not String.IsNullOrEmpty(DescricaoPatrimonio) Then
        .Where.Complemento_Pat.Operator = WhereParameter.Operand.Like
        .Where.Complemento_Pat.Value = "%" & DescricaoPatrimonio & "%"
      End If
      ' Restricts the status to the codes 3, 4 and 7 through an IN list passed as one
      ' comma-separated string.
      .Where.Status_Pat.Operator = WhereParameter.Operand.In
      .Where.Status_Pat.Value = "3,4,7"
      .Where.Num_Pat.Operator = WhereParameter.Operand.In
      ' The subquery SQL from MontarSubConsultaEquipamento is the IN operand, keeping only
      ' patrimony numbers present in the equipment table.
      .Where.Num_Pat.Value = Me.MontarSubConsultaEquipamento
      .Query.Load()
      Return objPatrimonio
    End With
  Catch ex As Exception
    Throw
  End Try
End Function

'*************************************************************************************
'' <summary>
'' Consulta as informações de Patrimonio do tipo Equipamento, filtrando-os por Empresa e Obra
'' </summary>    
''  <param name="relacionarEquipamento"> Indica se deve relacionar informações de equipamento </param>
'*************************************************************************************
Public Function ConsultarPatrimonioEquipamentoPorEmpresaEObra(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, Optional relacionarEquipamento As Boolean = False) As Patrimonio
  Dim objPatrimonio As New Patrimonio()

  Try
    ' The same flag controls both the equipment join and, below, whether the status and subquery
    ' filters are applied.
    MontarRelacionamentos(objPatrimonio, relacionarEquipamento)

    With objPatrimonio
      .Where.Empresa_Pat.Value = CodigoEmpresa
      .Where.Obra_Pat.Value = CodigoObra
      ' With relacionarEquipamento True the status and subquery filters are skipped; only company,
      ' work and the equipment join narrow the result.
      If Not relacionarEquipamento Then
        .Where.Status_Pat.Operator = WhereParameter.Operand.In
        .Where.Status_Pat.Value = "3,4,7"
        .Where.Num_Pat.Operator = WhereParameter.Operand.In
        .Where.Num_Pat.Value = Me.MontarSubConsultaEquipamento
      End If
      .Query.Load()

      Return objPatrimonio
    End With
  Catch ex As Exception
    Throw
  End Try
End Function

'*************************************************************************************
'Método responsável por consultar os dados de instalação do equipamento,
'por código do equipamento.
'*************************************************************************************
Public Function ConsultarEquipamentoPorCodigoEquipamento(ByVal codigoEquipamento As Integer) As Equipamento
  ' Loads the equipment rows whose NumPat_Equ equals the code. GravarDadosEquipamento reads
  ' RowCount from this result: zero means the record is new and must be inserted.
  Dim objRepEquipamento As New Equipamento()

  Try
    With objRepEquipamento
      .Where.NumPat_Equ.Value = codigoEquipamento

      .Query.Load()

      Return objRepEquipamento
    End With

  Catch ex As Exception
    Throw
  End Try
End Function

'*************************************************************************************
'Método responsável por consultar as informações de Patrimonio do tipo Equipamento,
'filtrando-os por Número do Patrimônio.
'*************************************************************************************
Public Function ConsultarPatrimonioEquipamentoPorCodigoEquipamento(ByVal CodigoEquipamento As Integer, Optional relacionarEquipamento As Boolean = False) As Patrimonio
  Dim objPatrimonio As New Patrimonio()

  Try
    MontarRelacionamentos(objPatrimonio, relacionarEquipamento)

    With objPatrimonio
      ' Filters only by patrimony number; no status or equipment subquery filter is applied, so
      ' any patrimony with that number is returned.
      .Where.Num_Pat.Value = CodigoEquipamento

      .Query.Load()

      Return objPatrimonio
    End With
  Catch ex As Exception
    Throw
  End Try
End Function

' <summary>
' Consulta as informações de equipamento para combustivel, filtrando-os por número do equipamento
' </summary>    
''  <param name="codigoEquipamento"> Número do equipamento a ser consultado </param>
''  <param name="relacionarTipoCombustivel"> Indica se é pra relacionar informações de tipo de combustível </param>
''' <returns> Repositório com resultados da consulta</returns>
'*************************************************************************************
Public Function ConsultarCombEquipamentoPorCodigoEquipamento(ByVal codigoEquipamento As Integer, Optional ByVal relacionarTipoCombustivel As Boolean = False) As CombEquipamento
  Dim objCombEquipamento As New CombEquipamento()

  Try
    With objCombEquipamento
      ' When requested, all columns of the fuel-type table are added to the result and the table
      ' is joined on the fuel-type code stored in the link row.
      If relacionarTipoCombustivel Then
        .Query.AddResultExpression(_TipoCombustivel.TableName & ".*")

        .Joins.Add(_TipoCombustivel.TableName)
        .Joins(_TipoCombustivel.TableName).CodTComb_Cequ.JoinColumn = _TipoCombustivel.ColumnNames.Codigo_TComb
      End If
      ' Returns every fuel-type link of the equipment; the sync and unlink methods below read the
      ' CodTComb_Cequ column of this result.
      .Where.NumPatEqu_Cequ.Value = codigoEquipamento

      .Query.Load()

      Return objCombEquipamento
    End With
  Catch ex As Exception
    Throw
  End Try
End Function
'*************************************************************************************
'Método responsável por consultar as informações de Patrimonio do tipo Equipamento,
'filtrando-os por Empresa, Obra, Código Patrimônio e Descrição do Patrimônio.
'*************************************************************************************
Public Function ConsultarPatrimonioEquipamentoPorEmpresaObraCodigoEDescricaoPatrimonio(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal CodigoPatrimonio As String, ByVal DescricaoPatrimonio As String) As Patrimonio
  Dim objPatrimonio As New Patrimonio()

  Try
    MontarRelacionamentos(objPatrimonio)

    With objPatrimonio
      .Where.Empresa_Pat.Value = CodigoEmpresa
      .Where.Obra_Pat.Value = CodigoObra
      ' The asset code is used as the LIKE pattern without added wildcards, while the description
      ' below is wrapped in %, so only the description does a contains-match.
      If Not String.IsNullOrEmpty(CodigoPatrimonio) Then
        .Where.CodPat_Pat.Operator = WhereParameter.Operand.Like
        .Where.CodPat_Pat.Value = CodigoPatrimonio
      End If
      If Not String.IsNullOrEmpty(DescricaoPatrimonio) Then
        .Where.Complemento_Pat.Operator = WhereParameter.Operand.Like
        .Where.Complemento_Pat.Value = $"%{DescricaoPatrimonio}%"
      End If
      .Where.Status_Pat.Operator = WhereParameter.Operand.In
      .Where.Status_Pat.Value = "3,4,7"
      .Where.Num_Pat.Operator = WhereParameter.Operand.In
      .Where.Num_Pat.Value = Me.MontarSubConsultaEquipamento
      .Query.Load()

      Return objPatrimonio
    End With
  Catch ex As Exception
    Throw
  End Try
End Function

#End Region
#Region "Validações - Exclusão"
'*************************************************************************************
'Método responsável por realizar as validações de exclusão do equipamento.
'*************************************************************************************
Public Function ValidarExclusaoEquipamento(ByVal codigoEquip As Integer, ByVal usuarioLogado As String) As ResultadoExecucao
  Dim resultadoExecucao As New ResultadoExecucao()
  ' This instance is replaced by the result of UsuarioPossuiPermissao on the next step.
  Dim objValidadePermissao As New Seguranca.ValidadePermissao()
  Dim objPermissoes As New GerPermissoes()
  Dim objRevisaoPatrimonio As New GerRevisaoPatrimonio()
  ' Starts as failure and becomes True only after the permission passes; each failed link check
  ' below sets it back to False.
  resultadoExecucao.Sucesso = False

  Try
    ' Checks the logged user's delete permission on the vehicle/equipment screen code.
    objValidadePermissao = objPermissoes.UsuarioPossuiPermissao(usuarioLogado, PermissaoVeiculoEquipamento, EnumPermissaoUAU.Exclusao)

    If objValidadePermissao.TemPermissao Then
      resultadoExecucao.Sucesso = True


      ' Checks run in a fixed order (fueling, equipment diary, revisions) and the first link found
      ' returns at once, so only one message is ever added.
      If Me.ExisteVinculoAbastecimento(codigoEquip) Then
        resultadoExecucao.Sucesso = False
        resultadoExecucao.AddMensagem("Não foi possível excluir o veículo ou equipamento, pois existe um registro de abastecimento vinculado ao mesmo.")
        Return resultadoExecucao
      End If

      If Me.ExisteVinculoDiarioEquipamento(codigoEquip) Then
        resultadoExecucao.Sucesso = False
        resultadoExecucao.AddMensagem("Não foi possível excluir o veículo ou equipamento, pois existe um registro de diário de veículo ou equipamento vinculado ao mesmo.")
        Return resultadoExecucao
      End If

      If (objRevisaoPatrimonio.PossuiVinculoComRevisaoPatrimonio(codigoEquip)) Then
        resultadoExecucao.Sucesso = False
        resultadoExecucao.AddMensagem("Não foi possível excluir o veículo ou equipamento, pois existe(m) revisão(ões) vinculada(s) ao mesmo.")
        Return resultadoExecucao
      End If
    Else
      ' The permission layer's own message is passed through as the reason for refusal.
      resultadoExecucao.AddMensagem(objValidadePermissao.MensValidacao)
      resultadoExecucao.Sucesso = False
    End If
    Return resultadoExecucao
  Catch ex As Exception
    Throw
  End Try
End Function

#Region "Validação: Arquivos"
Public Function ExisteVinculoAbastecimento(ByVal codigoEquipamento As Integer) As Boolean
  Try
    Dim objGerAbastecimento As New GerAbastecimento

    ' Queries fueling records for this equipment with sequence 0 and reports True when the
    ' returned view has at least one record.
    Return objGerAbastecimento.ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequencia(codigoEquipamento, 0).DefaultView.RecordCount > 0
  Catch ex As Exception
    Throw
  End Try
End Function

Public Function ExisteVinculoDiarioEquipamento(ByVal codigo As Integer) As Boolean
  Try
    Dim objGerDiarioEquipamento As New GerDiarioEquipamento

    ' Same pattern as the fueling check: True when the diary query for this code with sequence 0
    ' returns any record.
    Return objGerDiarioEquipamento.ConsultarDadosPorCodigoESequencia(codigo, 0).DefaultView.RecordCount > 0
  Catch ex As Exception
    Throw
  End Try
End Function

#End Region

#End Region
#Region "Relacionamentos"

''' <summary>
''' Adds result columns and joins to a patrimony repository; it must run before Where values are set
''' and Load is called, because it changes the query those steps use.
''' </summary>
Public Sub MontarRelacionamentos(ByVal repositorioPatrimonio As Patrimonio, Optional relacionarEquipamento As Boolean = False)
  Try
    With repositorioPatrimonio
      ' Builds one comma-separated column list; with relacionarEquipamento True it starts with
      ' "<equipment table>.*," followed by the input, company, work, storage-location and
      ' conservation-state columns. The storage-location column is not table-qualified and the
      ' conservation table is referenced by the literal name EstadoConservPat.
      .Query.AddResultExpression($"{IIf(relacionarEquipamento, $"{_Equipamento.TableName}.*,", "")}{_InsumosGeral.TableName}.{_InsumosGeral.ColumnNames.Descr_ins},{_Empresas.TableName}.{_Empresas.ColumnNames.Desc_emp},{_Obras.TableName}.{_Obras.ColumnNames.descr_obr},{_LocalArmazenamento.ColumnNames.Descricao_LocArm},EstadoConservPat.{_EstadoConservPat.ColumnNames.Cod_EstCons},EstadoConservPat.{_EstadoConservPat.ColumnNames.Descricao_EstCons}")

      If relacionarEquipamento Then
        ' The equipment join is added without an explicit join type and links Num_Pat to
        ' NumPat_Equ.
        .Joins.Add(_Equipamento.TableName)
        .Joins(_Equipamento.TableName).Num_Pat.JoinColumn = _Equipamento.ColumnNames.NumPat_Equ
      End If

      ' Left outer joins for input, storage location and conservation state keep patrimonies that
      ' have no matching row in those tables, returning their columns as null.
      .Joins.Add(_InsumosGeral.TableName, JoinParameter.enumJoinType.LeftOuterJoin)
      .Joins(_InsumosGeral.TableName).CodIns_Pat.JoinColumn = _InsumosGeral.ColumnNames.Cod_ins

      .Joins.Add(_Obras.TableName)
      ' The work is matched on both its code and its company, since a work code is paired with a
      ' company here.
      .Joins(_Obras.TableName).Obra_Pat.JoinColumn = _Obras.ColumnNames.Cod_obr
      .Joins(_Obras.TableName).Empresa_Pat.JoinColumn = _Obras.ColumnNames.Empresa_obr

      .Joins.Add(_Empresas.TableName)
      ' The company join hangs off the work join, using the work's company column instead of the
      ' patrimony's own company column.
      .Joins(_Empresas.TableName).AddJoinCondition(.Joins(_Obras.TableName), _Obras.Parameters.Empresa_obr).JoinColumn = _Empresas.ColumnNames.Codigo_emp

      .Joins.Add(_LocalArmazenamento.TableName, JoinParameter.enumJoinType.LeftOuterJoin)
      .Joins(_LocalArmazenamento.TableName).CodLocArm_Pat.JoinColumn = _LocalArmazenamento.ColumnNames.Cod_LocArm

      .Joins.Add("EstadoConservPat", JoinParameter.enumJoinType.LeftOuterJoin)
      .Joins("EstadoConservPat").CodEstCons_Pat.JoinColumn = _EstadoConservPat.ColumnNames.Cod_EstCons
    End With
  Catch ex As Exception
    Throw
  End Try
End Sub

'*************************************************************************************
'Método responsável por inserir Tipos de Combustível do Equipamento.
'*************************************************************************************
Private Sub InserirCombEquipamento(ByVal infoCombEquipamento As CombEquipamentoInfo)
  Try
    Using objRepCombEquipamento As New CombEquipamento
      With objRepCombEquipamento
        ' Each call opens and disposes its own repository to insert one equipment/fuel-type link.
        .Insert(infoCombEquipamento)
      End With
    End Using
  Catch ex As Exception
    Throw
  End Try
End Sub

#End Region
#Region "Validações - Gravar"

'*************************************************************************************
'Método responsável por Validar Gravação
'*************************************************************************************
Private Function ValidarGravacaoEquipamento(ByVal infoEquipamento As EquipamentoInfo, ByVal inclusao As Boolean) As ResultadoExecucao
  Dim resultadoExecucao As New ResultadoExecucao()
  Dim objValidadePermissao As New Seguranca.ValidadePermissao()
  Dim objPermissoes As New GerPermissoes()
  ' Starts as failure; only the end of the Try sets it to True, after both checks pass.
  resultadoExecucao.Sucesso = False

  Try
    ' The user is taken from UsrAlt_Equ, and the permission kind is Inclusao for new records and
    ' Alteracao for existing ones.
    objValidadePermissao = objPermissoes.UsuarioPossuiPermissao(infoEquipamento.UsrAlt_Equ, PermissaoVeiculoEquipamento, IIf(inclusao, EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Alteracao))

    If objValidadePermissao.TemPermissao Then
      ' A zero equipment number is refused with Sucesso still False; this check runs only when the
      ' permission was granted.
      If infoEquipamento.NumPat_Equ = 0 Then
        resultadoExecucao.AddMensagem("O código do veículo ou equipamento não pode ficar em branco!")
        Return resultadoExecucao
      End If
    Else
      resultadoExecucao.AddMensagem(objValidadePermissao.MensValidacao)
      resultadoExecucao.Sucesso = False
      Return resultadoExecucao
    End If
    resultadoExecucao.Sucesso = True
  Catch ex As Exception
    Throw
  End Try
  Return resultadoExecucao
End Function


#End Region
#Region "Manutenção"
'*************************************************************************************
'Método responsável por gravar os dados do Equipamento.
'*************************************************************************************
Public Function GravarDadosEquipamento(ByVal infoEquipamento As EquipamentoInfo, ByVal listaTipoCombustivel As List(Of TipoCombustivelInfo)) As ResultadoExecucao

  ' Uses the transaction manager bound to the current thread, so repository writes made on this
  ' thread between Begin and Commit share one transaction.
  Dim objTransactionMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr

  Try
    Dim resultadoExecucao As New ResultadoExecucao()
    ' Insert versus update is decided by whether the number already exists, e.g. NumPat_Equ 15
    ' with no equipment row gives inclusao True.
    Dim inclusao As Boolean = Me.ConsultarEquipamentoPorCodigoEquipamento(infoEquipamento.NumPat_Equ).RowCount = 0
    resultadoExecucao = Me.ValidarGravacaoEquipamento(infoEquipamento, inclusao)

    ' Runs before the validation result is checked, so the caller's info object has its empty
    ' values nulled even when the save is refused.
    TratarValoresNulos(infoEquipamento)

    If resultadoExecucao.Sucesso Then
      objTransactionMgr.BeginTransaction()

      ' The change timestamp is set here, overwriting any value the caller sent.
      infoEquipamento.DataAlt_Equ = Date.Now()

      If inclusao Then
        Me.InserirEquipamento(infoEquipamento)

        ' Fuel-type links are synced only on insert; on an update the list passed in is not
        ' applied.
        VincularOuDesvincularTipoCombustivelAoEquipamento(infoEquipamento.NumPat_Equ, listaTipoCombustivel)
      Else
        Me.AlterarEquipamento(infoEquipamento)
      End If

      objTransactionMgr.CommitTransaction()
    End If
    Return resultadoExecucao
  Catch ex As Exception
    ' Any exception rolls the thread transaction back and is rethrown to the caller.
    objTransactionMgr.RollbackTransaction()
    Throw
  End Try
End Function

'*************************************************************************************
'Método responsável por inserir um novo Equipamento.
'*************************************************************************************
Private Sub InserirEquipamento(ByVal InfoEquipamento As EquipamentoInfo)
  Try
    Using objRepEquipamento As New Equipamento
      With objRepEquipamento
        .Insert(InfoEquipamento)
      End With
    End Using
  Catch ex As Exception
    Throw
  End Try
End Sub

'*************************************************************************************
'Método responsável por alterar Equipamento.
'*************************************************************************************
Private Sub AlterarEquipamento(ByVal InfoEquipamento As EquipamentoInfo)
  Try
    Using objRepEquipamento As New Equipamento
      With objRepEquipamento
        .Alter(InfoEquipamento)
      End With
    End Using
  Catch ex As Exception
    Throw
  End Try
End Sub

'*************************************************************************************
'Método responsável por excluir um Equipamento.
'*************************************************************************************
Public Function ExcluirEquipamento(ByVal infoEquipamento As EquipamentoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
  Dim resultadoExecucao As New ResultadoExecucao()
  resultadoExecucao.Sucesso = False

  Try

    ' Permission and link checks come first; nothing is deleted unless they pass.
    resultadoExecucao = Me.ValidarExclusaoEquipamento(infoEquipamento.NumPat_Equ, usuarioLogado)

    If resultadoExecucao.Sucesso Then

      ' Fuel-type links are removed before the equipment row is deleted, so no link rows are left
      ' pointing at the removed equipment. This step runs outside any transaction started here.
      If (Me.DesfazerVinculoTipoCombustivelCombEquipamentoAtravesCodigoEquipamento(infoEquipamento.NumPat_Equ)) Then
        Using objGerAnexo As New GerAnexo
          ' Attachments are looked up by the text "Equipamento " followed by the number, e.g.
          ' "Equipamento 15".
          objGerAnexo.ExcluirAnexos("Equipamento " & infoEquipamento.NumPat_Equ, 0, True)
        End Using

        Using repEquipamento As New Equipamento
          repEquipamento.Delete(infoEquipamento.NumPat_Equ)
        End Using

        resultadoExecucao.Sucesso = True
      Else
        resultadoExecucao.AddMensagem("Houve erro ao tentar desfazer o vinculo entre um ou mais tipos de combustíveis e o veículo ou equipamento que está sendo excluído.")
        resultadoExecucao.Sucesso = False
      End If
    End If
  Catch ex As Exception
    Throw
  End Try
  Return resultadoExecucao
End Function

'*************************************************************************************
'Método responsável por desfazer o vinculo de tipo de combustível do Equipamento.
'*************************************************************************************
Public Sub DesfazerVinculoTipoCombustivelCombEquipamento(ByVal codigoTipoCombustivel As String, ByVal codigoEquipamento As Integer)
  Try
    Using objRepCombEquipamento As New CombEquipamento
      With objRepCombEquipamento
        ' Deletes the single link identified by the pair of fuel-type code and equipment number.
        .Delete(codigoTipoCombustivel, codigoEquipamento)
      End With
    End Using
  Catch ex As Exception
    Throw
  End Try
End Sub

'*************************************************************************************
'Método responsável por desfazer o vinculo de todos os tipos de combustível do Equipamento (antes da exclusão do mesmo).
'*************************************************************************************
Public Function DesfazerVinculoTipoCombustivelCombEquipamentoAtravesCodigoEquipamento(ByVal codigoEquipamento As Integer) As Boolean
  Try
    ' Loaded without the fuel-type join; only the link rows are needed.
    Dim objCombEquipamento = Me.ConsultarCombEquipamentoPorCodigoEquipamento(codigoEquipamento)

    If objCombEquipamento.RowCount > 0 Then
      Dim dataSet As New DataSet()
      Dim codigoTipoCombustivel As String

      ' Copies the recordset into a DataSet table named CombEquipamento so the rows can be walked
      ' as DataRows.
      Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dataSet, objCombEquipamento.DefaultView, "CombEquipamento")

      For Each row As DataRow In dataSet.Tables.Item(0).Rows
        codigoTipoCombustivel = row("CodTComb_Cequ")

        ' Each stored link is deleted one by one, by its fuel-type code and the equipment number.
        Me.DesfazerVinculoTipoCombustivelCombEquipamento(codigoTipoCombustivel, codigoEquipamento)
      Next
    End If
  Catch ex As Exception
    Throw
  End Try
  ' Reached only when no exception occurred, so the result is True whenever the method returns
  ' normally; failures arrive as exceptions.
  Return True
End Function

'*************************************************************************************
'Método responsável por incluir realizar o vinculo de uma lista de tipos de combustível do Equipamento.
'*************************************************************************************
Private Sub VincularListaTipoCombustivel(ByVal listaCombEquipamento As List(Of CombEquipamentoInfo))
  Try
    ' Inserts the links in list order, one repository per insert; an exception stops the loop with
    ' the earlier inserts already made.
    For Each infoCombEquipamentoAInserir As CombEquipamentoInfo In listaCombEquipamento
      Me.InserirCombEquipamento(infoCombEquipamentoAInserir)
    Next
  Catch ex As Exception
    Throw
  End Try
End Sub

'*************************************************************************************
'Método responsável por incluir ou excluir o vinculo tipos de combustível do Equipamento.
'*************************************************************************************
Public Sub VincularOuDesvincularTipoCombustivelAoEquipamento(ByVal codigoEquipamento As Integer, ByVal listaInfoTipoCombustivel As List(Of TipoCombustivelInfo))
  Try
    Dim dataSet As New DataSet()
    Dim listaInfoCombEquipamentoAInserir As New List(Of CombEquipamentoInfo)
    Dim listaInfoCombEquipamentoAExcluir As New List(Of CombEquipamentoInfo)

    ' Reads the links currently stored for the equipment into a DataTable, the baseline for the
    ' comparison below.
    Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dataSet, Me.ConsultarCombEquipamentoPorCodigoEquipamento(codigoEquipamento).DefaultView, "CombEquipamento")

    ' Nothing stored and nothing requested means there is nothing to sync. An empty list with
    ' stored links instead removes all of them, and the list must not be Nothing.
    If dataSet.Tables(0).Rows.Count = 0 AndAlso listaInfoTipoCombustivel.Count = 0 Then
      Exit Sub
    End If

    Dim tabelaCombEquipamento As DataTable = dataSet.Tables(0)

    ' The same helper is called twice: True yields requested codes not yet stored, False yields
    ' stored codes no longer requested. Example: stored {G, D}, requested {D, E} gives insert E
    ' and delete G.
    listaInfoCombEquipamentoAInserir = Me.MontarListaInfoCombEquipamentoAIncluirEExcluir(codigoEquipamento, tabelaCombEquipamento, listaInfoTipoCombustivel, True)

    listaInfoCombEquipamentoAExcluir = Me.MontarListaInfoCombEquipamentoAIncluirEExcluir(codigoEquipamento, tabelaCombEquipamento, listaInfoTipoCombustivel, False)

    ' Removals run before insertions.
    If listaInfoCombEquipamentoAExcluir.Count > 0 Then
      For Each infoCombEquipamentoAExcluir As CombEquipamentoInfo In listaInfoCombEquipamentoAExcluir
        Me.DesfazerVinculoTipoCombustivelCombEquipamento(infoCombEquipamentoAExcluir.CodTComb_Cequ, infoCombEquipamentoAExcluir.NumPatEqu_Cequ)
      Next
    End If

    If listaInfoCombEquipamentoAInserir.Count > 0 Then
      For Each infoCombEquipamentoAInserir As CombEquipamentoInfo In listaInfoCombEquipamentoAInserir
        Me.InserirCombEquipamento(infoCombEquipamentoAInserir)
      Next
    End If
  Catch ex As Exception
    Throw
  End Try
End Sub

'*************************************************************************************
'Método responsável por montar uma lista com as informações de tipos de combustível do equipamento.
'*************************************************************************************
Private Function MontarListaCombEquipamento(ByVal codigoEquipamento As Integer, ByVal listaInfoTipoCombustivel As List(Of TipoCombustivelInfo)) As List(Of CombEquipamentoInfo)
  Dim listaCombEquipamento As New List(Of CombEquipamentoInfo)
  Dim infoCombEquipamento As New CombEquipamentoInfo()

  Try
    ' Makes one link per fuel type in the list, all with the same equipment number, with no check
    ' against stored links; a new object is created per item so list entries do not share one
    ' instance.
    For Each infoTipoCombustivel In listaInfoTipoCombustivel
      infoCombEquipamento = New CombEquipamentoInfo()

      infoCombEquipamento.CodTComb_Cequ = infoTipoCombustivel.Codigo_TComb
      infoCombEquipamento.NumPatEqu_Cequ = codigoEquipamento

      listaCombEquipamento.Add(infoCombEquipamento)
    Next

    Return listaCombEquipamento
  Catch ex As Exception
    Throw
  End Try
End Function

Private Function MontarListaInfoCombEquipamentoAIncluirEExcluir(ByVal codigoEquipamento As Integer, ByVal tabelaCombEquipamento As DataTable, ByVal listaInfoTipoCombustivel As List(Of TipoCombustivelInfo), ByVal MontarListaInclusao As Boolean) As List(Of CombEquipamentoInfo)
  Try
    Dim CodigoTipoCombParaVerificar As String
    Dim existeVinculoComTipoCombustivelNaLista As Boolean
    Dim infoCombEquipamento As CombEquipamentoInfo
    Dim listaInfoCombEquip As New List(Of CombEquipamentoInfo)

    ' Inclusion mode: for each requested fuel type, the stored rows are scanned for the same code.
    If MontarListaInclusao Then
      CodigoTipoCombParaVerificar = 0

      For Each infoTipoCombustivelAInserir In listaInfoTipoCombustivel
        ' Despite its name, this flag stays True when the code is NOT found among stored rows, and
        ' True is what makes the code be queued for insertion.
        existeVinculoComTipoCombustivelNaLista = True

        For Each row As DataRow In tabelaCombEquipamento.Rows
          CodigoTipoCombParaVerificar = row("CodTComb_Cequ")

          If infoTipoCombustivelAInserir.Codigo_TComb = CodigoTipoCombParaVerificar Then
            existeVinculoComTipoCombustivelNaLista = False

            Exit For
          End If
        Next

        ' A code repeated in the requested list and not yet stored is queued once per repetition.
        If existeVinculoComTipoCombustivelNaLista Then
          infoCombEquipamento = New CombEquipamentoInfo

          infoCombEquipamento.NumPatEqu_Cequ = codigoEquipamento
          infoCombEquipamento.CodTComb_Cequ = infoTipoCombustivelAInserir.Codigo_TComb

          listaInfoCombEquip.Add(infoCombEquipamento)
        End If
      Next
    Else
      ' Exclusion mode: every stored code that does not appear in the requested list is queued for
      ' removal.
      For Each row As DataRow In tabelaCombEquipamento.Rows
        CodigoTipoCombParaVerificar = row("CodTComb_Cequ")

        ' Compares each item's Codigo_TComb with the stored code as text, counting matches in the
        ' requested list.
        If listaInfoTipoCombustivel.Where(Function(info) info.Codigo_TComb = CodigoTipoCombParaVerificar).ToList.Count = 0 Then
          infoCombEquipamento = New CombEquipamentoInfo

          infoCombEquipamento.CodTComb_Cequ = CodigoTipoCombParaVerificar
          infoCombEquipamento.NumPatEqu_Cequ = codigoEquipamento

          listaInfoCombEquip.Add(infoCombEquipamento)
        End If
      Next
    End If

    Return listaInfoCombEquip
  Catch ex As Exception
    Throw
  End Try
End Function

'*************************************************************************************
'Método responsável por tratar valores nulos.
'*************************************************************************************
Private Sub TratarValoresNulos(ByRef DadosEquipamento As EquipamentoInfo)
  Try
    'Validação para colunas de tipos inteiro
    For Each x As System.Reflection.PropertyInfo In DadosEquipamento.GetType.GetProperties()
      ' Columns already null skip the checks and are marked null again.
      If DadosEquipamento.IsColumnNull(x.Name) = False Then
        Dim obj As Object = x.GetValue(DadosEquipamento, Nothing)
        If IsNumeric(obj) Then
          ' Numeric values above zero are kept; Byte, Boolean and Double properties are kept even
          ' at zero or below. E.g. an Integer at 0 or -1 falls through and is nulled, while a
          ' Double at 0 is kept.
          If obj > 0 OrElse x.PropertyType Is GetType(System.Byte) OrElse x.PropertyType Is GetType(System.Boolean) OrElse x.PropertyType Is GetType(Double) Then
            Continue For
          End If
        ElseIf x.PropertyType Is GetType(DateTime) OrElse Not String.IsNullOrEmpty(obj) Then
          Continue For
        End If
      End If
      DadosEquipamento.SetColumnNull(x.Name)
    Next
  Catch ex As Exception
    Throw
  End Try
End Sub

Public Function VincularArquivosAoEquipamentoUAUWeb(ByVal arquivo() As Byte, ByVal nomeArquivo As String, ByVal CodigoEquipamento As Integer, ByVal usuario As String) As String
  Dim objGerConfiguracoesUAU As New GerConfiguracoesUAU
  Dim folderName As String, caminhoArquivo As String, arquivoGravado As String
  Dim objAnexo As New GerAnexo()

  Try
    ' Attachment group name in the form "EQUIPAMENTO 15" for equipment 15.
    folderName = "EQUIPAMENTO " & CodigoEquipamento.ToString
    With objGerConfiguracoesUAU
      ' The base folder for saved files comes from the general configuration key wcaminhofoto.
      caminhoArquivo = .ConsultarConfigGerais("ConfGeral", "wcaminhofoto")
    End With
    arquivoGravado = objAnexo.GravarArquivos(arquivo, nomeArquivo, caminhoArquivo)
    ' Strips the base folder from the returned path so only the part below it is stored, e.g.
    ' "<base>\foto.jpg" becomes "\foto.jpg".
    arquivoGravado = Replace(arquivoGravado, caminhoArquivo, String.Empty)

    ' Records the link of the saved file to the equipment's group under the given user and returns
    ' the result of that call.
    Return objAnexo.GravarCaminhoArqVinculado(folderName, arquivoGravado, usuario, 0)
  Catch ex As Exception
    Throw ex
  Finally
    ' Runs on success and on failure; it only drops the local references.
    objGerConfiguracoesUAU = Nothing
    objAnexo = Nothing
  End Try
End Function

#End Region
#Region "IDisposable Support"
''' <summary>
''' Set by the first Dispose call; later calls find it True and skip the cleanup block.
''' </summary>
Private disposedValue As Boolean ' Para detectar chamadas redundantes

' IDisposable
Protected Overridable Sub Dispose(disposing As Boolean)
  ' There are no resources to release in either branch; the only effect is setting the flag.
  If Not Me.disposedValue Then
    If disposing Then
    End If
  End If
  Me.disposedValue = True
End Sub

' Esse código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
Public Sub Dispose() Implements IDisposable.Dispose
  ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean) acima.
  Dispose(True)
  ' Finalization is suppressed because disposal has already been done explicitly.
  GC.SuppressFinalize(Me)
End Sub
#End Region
End Class
