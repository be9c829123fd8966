Imports System
Imports System.Data
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.Persistence
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Patrimonio
  Inherits SqlClientEntity

#Region "Ínidice"

  ''' <summary>
  ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. For
  ''' example, Index 3 does Rewind plus three MoveNext calls and lands on the fourth row. Any
  ''' Index of RowCount or more steps to the last row rather than raising an error. Zero and
  ''' negative values both stay on the first row.
  ''' </summary>
  Public Sub Item(ByVal Index As Integer)
    If Index >= Me.RowCount Then
      Me.Rewind()
      For i As Integer = 0 To Me.RowCount - 2
        Me.MoveNext()
      Next i
    ElseIf Index <= 0 Then
      Me.Rewind()
    Else
      Me.Rewind()
      For i As Integer = 0 To Index - 1
        Me.MoveNext()
      Next
    End If
  End Sub

#End Region

#Region "Insert"

  Protected Overrides Function GetInsertCommand() As Command
    Dim cmd As Command = New Command
    Dim campos As New StringBuilder
    Dim valores As New StringBuilder
    cmd.CommandType = CommandTypeEnum.adCmdText
    CreateParameters(cmd)

    For Each prm As Parameter In cmd.Parameters
      ' The identity column is not inserted explicitly, because the database assigns its value.
      If prm.Name <> Parameters.Num_Pat.Name Then
        campos.Append("[")
        ' The "@" prefix is removed so the bracketed name matches the column name in the table.
        campos.Append(prm.Name.Replace("@", ""))
        campos.Append("],")
        valores.Append("?,")
      End If
    Next

    Dim p As New Parameter
    ' Num_Pat is an output parameter so the identity value chosen by the database can be read
    ' back after the insert.
    cmd.Parameters(Parameters.Num_Pat.Name).Direction = ParameterDirectionEnum.adParamOutput

    ' The placeholders bind by position, so the column list must keep the parameter order from
    ' CreateParameters. Num_Pat is left out of the columns and appended last, which makes it the
    ' final "?" that receives SCOPE_IDENTITY(). ToString(0, Length - 1) drops the trailing
    ' comma, so "[Empresa_Pat],[Obra_Pat]," becomes "[Empresa_Pat],[Obra_Pat]".
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", {Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1), "?"})
    Return cmd
  End Function

#End Region

#Region "Update"

  Protected Overrides Function GetUpdateCommand() As Command
    Dim cmd As Command = New Command
    cmd.CommandType = CommandTypeEnum.adCmdText
    CreateParameters(cmd)
    ' The parameter list is the same one the insert uses, with Num_Pat last. GetSQLUpdate builds
    ' the statement text from this list.
    cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
    Return cmd
  End Function

#End Region

#Region "Delete"

  Protected Overrides Function GetDeleteCommand() As Command
    Dim campos As New StringBuilder
    Dim cmd As Command = New Command
    cmd.CommandType = CommandTypeEnum.adCmdText
    cmd.Parameters.Append(Parameters.Num_Pat)
    ' The text returned by CriaDeclaracaoParametros comes first, and the DELETE statement is
    ' appended after it.
    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    ' The WHERE clause comes from GetWherePrimaryKey, which is built from the fields returned by
    ' GetPrimaryKeyFields. The only parameter appended is Num_Pat.
    cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
    Return cmd
  End Function

#End Region

#Region "Auxiliares"

  Private Sub CreateParameters(ByVal cmd As Command)
    cmd.Parameters.Append(Parameters.Empresa_Pat)
    cmd.Parameters.Append(Parameters.Obra_Pat)
    cmd.Parameters.Append(Parameters.NumProc_Pat)
    cmd.Parameters.Append(Parameters.CodIns_Pat)
    cmd.Parameters.Append(Parameters.CodPat_Pat)
    cmd.Parameters.Append(Parameters.DataAquis_Pat)
    cmd.Parameters.Append(Parameters.PrecoLoc_Pat)
    cmd.Parameters.Append(Parameters.CodDeprec_Pat)
    cmd.Parameters.Append(Parameters.TempoMinLoc_Pat)
    cmd.Parameters.Append(Parameters.Status_Pat)
    cmd.Parameters.Append(Parameters.Anexos_Pat)
    cmd.Parameters.Append(Parameters.UsrFurt_Pat)
    cmd.Parameters.Append(Parameters.DataCadFurt_Pat)
    cmd.Parameters.Append(Parameters.ObsFurt_Pat)
    cmd.Parameters.Append(Parameters.CodMarca_Pat)
    cmd.Parameters.Append(Parameters.CapDep_Pat)
    cmd.Parameters.Append(Parameters.DataVenda_Pat)
    cmd.Parameters.Append(Parameters.DataDescarte_Pat)
    cmd.Parameters.Append(Parameters.UsrVenda_Pat)
    cmd.Parameters.Append(Parameters.UsrDescarte_Pat)
    cmd.Parameters.Append(Parameters.CodLocArm_Pat)
    cmd.Parameters.Append(Parameters.Complemento_Pat)
    cmd.Parameters.Append(Parameters.CodEstCons_Pat)
    cmd.Parameters.Append(Parameters.ValPrecoUnit_Pat)
    cmd.Parameters.Append(Parameters.CapFinal_Pat)
    cmd.Parameters.Append(Parameters.IndUtilizacaoBem_pat)
    cmd.Parameters.Append(Parameters.PrecoLocImprodutivo_Pat)
    cmd.Parameters.Append(Parameters.NumVen_Pat)
    cmd.Parameters.Append(Parameters.ValorVen_Pat)
    cmd.Parameters.Append(Parameters.DataAlt_Pat)
    cmd.Parameters.Append(Parameters.UsrAlt_Pat)
    cmd.Parameters.Append(Parameters.AprovDesap_Pat)
    cmd.Parameters.Append(Parameters.DataAprov_Pat)
    cmd.Parameters.Append(Parameters.UsrAprov_Pat)
    cmd.Parameters.Append(Parameters.Peso_Pat)
    cmd.Parameters.Append(Parameters.Altura_Pat)
    cmd.Parameters.Append(Parameters.Largura_Pat)
    cmd.Parameters.Append(Parameters.Depreciar_Pat)
    cmd.Parameters.Append(Parameters.NumMscPlc_Pat)
    cmd.Parameters.Append(Parameters.AnoPlc_Pat)
    cmd.Parameters.Append(Parameters.ContaPlc_Pat)
    cmd.Parameters.Append(Parameters.ItemEssencial_pat)
    ' Num_Pat must stay the last parameter. The insert text puts its placeholder after every
    ' column placeholder, so appending any parameter after it would shift every positional
    ' binding by one.
    cmd.Parameters.Append(Parameters.Num_Pat)
  End Sub

  ''' <summary>
  ''' The key and the identity column are the same field. Changing either one also affects the
  ''' insert, which skips Num_Pat, and the delete, which filters on it.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
    Return New String() {"Num_Pat"}
  End Function

  Protected Overrides Function GetIdentityField() As String
    Return "Num_Pat"
  End Function

#End Region

#Region "Joins"

  ''' <summary>
  ''' The proxy is created on first access and registered with the query only once. Later reads
  ''' return the same instance.
  ''' </summary>
  Public ReadOnly Property Joins() As JoinsProxy
    Get
      If _joins Is Nothing Then
        _joins = New _Patrimonio.JoinsProxy()
        MyBase.Query.SetJoins(_joins)
      End If
      Return _joins
    End Get
  End Property

#End Region

#Region "Implementação Classe de Negocio"
  ''' <summary>
  ''' The only validation applied before AddNew, Insert and Alter is the required-field check on
  ''' Obra_Pat and CodIns_Pat.
  ''' </summary>
  Private Sub ValidaDados(ByVal objPatrimonioInfo As PatrimonioInfo)
    Try
      ValidaDadosNotNull(objPatrimonioInfo)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' No checks are performed here, so both Delete overloads go ahead for any key value.
  ''' </summary>
  Private Sub ValidaDELETE(ByVal Num_Pat As Integer)

  End Sub

  ''' <summary>
  ''' All missing required fields are collected before throwing, so the caller sees every one at
  ''' once. The list keeps a trailing comma, for example "Obra_Pat,CodIns_Pat,". No exception is
  ''' raised when both fields are present.
  ''' </summary>
  Private Sub ValidaDadosNotNull(ByVal objPatrimonioInfo As PatrimonioInfo)
    Dim Str_ValoresInvalidos As String = ""
    Try
      If objPatrimonioInfo.Obra_Pat Is Nothing Then
        Str_ValoresInvalidos &= "Obra_Pat,"
      End If

      If objPatrimonioInfo.CodIns_Pat Is Nothing Then
        Str_ValoresInvalidos &= "CodIns_Pat,"
      End If

      If Str_ValoresInvalidos <> "" Then
        Throw (New ExceptionValoresInvalidos("", Str_ValoresInvalidos))
      End If
    Catch ex As Exception
      Throw
    End Try

  End Sub

#Disable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  '/// <param name="objPatrimonioInfo">O objeto do tipo PatrimonioInfo que representa o registro a ser adicionado.</param>
#Enable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
#Disable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  '/// <remarks>O parâmetro do tipo <see cref="PatrimonioInfo"></see> tem as propriedades Num_Pat,Empresa_Pat,Obra_Pat,NumProc_Pat,CodIns_Pat,CodPat_Pat,DataAquis_Pat,PrecoLoc_Pat,CodDeprec_Pat,TempoMinLoc_Pat,Status_Pat,Anexos_Pat,UsrFurt_Pat,DataCadFurt_Pat,ObsFurt_Pat,CodMarca_Pat,CapDep_Pat,DataVenda_Pat,DataDescarte_Pat,UsrVenda_Pat,UsrDescarte_Pat,CodLocArm_Pat,Complemento_Pat,CodEstCons_Pat,ValPrecoUnit_Pat,CapFinal_Pat,IndUtilizacaoBem_pat,PrecoLocImprodutivo_Pat,NumVen_Pat,ValorVen_Pat,DataAlt_Pat,UsrAlt_Pat,AprovDesap_Pat,DataAprov_Pat,UsrAprov_Pat,Peso_Pat,Altura_Pat,Largura_Pat,Depreciar_Pat,NumMscPlc_Pat,AnoPlc_Pat,ContaPlc_Pat,ItemEssencial_pat.</remarks>
#Enable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  Public Overloads Sub AddNew(ByVal objPatrimonioInfo As PatrimonioInfo)
    Try
      ValidaDados(objPatrimonioInfo)
      ' With rows already loaded, the record is first looked up by its key. A matching row is
      ' overwritten in place instead of being duplicated, and a new row is added only when the
      ' search ends at EOF. An empty set skips the search.
      If Me.RowCount <> 0 Then
        Me.FindByPrimaryKey(objPatrimonioInfo)
        If Me.DefaultView.EOF Then
          MyBase.AddNew()
        End If
      Else
        MyBase.AddNew()
      End If

      ' Empresa_Pat, Obra_Pat, NumProc_Pat, CodIns_Pat, ValPrecoUnit_Pat, ValorVen_Pat,
      ' AprovDesap_Pat, Depreciar_Pat and ItemEssencial_pat are copied without a null check.
      ' Num_Pat is never copied, so the row keeps the key it already has.
      Me.Empresa_Pat = objPatrimonioInfo.Empresa_Pat
      Me.Obra_Pat = objPatrimonioInfo.Obra_Pat
      Me.NumProc_Pat = objPatrimonioInfo.NumProc_Pat
      Me.CodIns_Pat = objPatrimonioInfo.CodIns_Pat
      ' Each optional column follows this pattern: a null in the source clears the column here.
      ' When an existing row was reused, this keeps a stale value from surviving where the
      ' incoming record has none.
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().CodPat_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().CodPat_Pat)
      Else
        Me.CodPat_Pat = objPatrimonioInfo.CodPat_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().DataAquis_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().DataAquis_Pat)
      Else
        Me.DataAquis_Pat = objPatrimonioInfo.DataAquis_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().PrecoLoc_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().PrecoLoc_Pat)
      Else
        Me.PrecoLoc_Pat = objPatrimonioInfo.PrecoLoc_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().CodDeprec_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().CodDeprec_Pat)
      Else
        Me.CodDeprec_Pat = objPatrimonioInfo.CodDeprec_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().TempoMinLoc_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().TempoMinLoc_Pat)
      Else
        Me.TempoMinLoc_Pat = objPatrimonioInfo.TempoMinLoc_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().Status_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().Status_Pat)
      Else
        Me.Status_Pat = objPatrimonioInfo.Status_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().Anexos_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().Anexos_Pat)
      Else
        Me.Anexos_Pat = objPatrimonioInfo.Anexos_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().UsrFurt_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().UsrFurt_Pat)
      Else
        Me.UsrFurt_Pat = objPatrimonioInfo.UsrFurt_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().DataCadFurt_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().DataCadFurt_Pat)
      Else
        Me.DataCadFurt_Pat = objPatrimonioInfo.DataCadFurt_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().ObsFurt_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().ObsFurt_Pat)
      Else
        Me.ObsFurt_Pat = objPatrimonioInfo.ObsFurt_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().CodMarca_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().CodMarca_Pat)
      Else
        Me.CodMarca_Pat = objPatrimonioInfo.CodMarca_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().CapDep_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().CapDep_Pat)
      Else
        Me.CapDep_Pat = objPatrimonioInfo.CapDep_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().DataVenda_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().DataVenda_Pat)
      Else
        Me.DataVenda_Pat = objPatrimonioInfo.DataVenda_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().DataDescarte_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().DataDescarte_Pat)
      Else
        Me.DataDescarte_Pat = objPatrimonioInfo.DataDescarte_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().UsrVenda_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().UsrVenda_Pat)
      Else
        Me.UsrVenda_Pat = objPatrimonioInfo.UsrVenda_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().UsrDescarte_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().UsrDescarte_Pat)
      Else
        Me.UsrDescarte_Pat = objPatrimonioInfo.UsrDescarte_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().CodLocArm_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().CodLocArm_Pat)
      Else
        Me.CodLocArm_Pat = objPatrimonioInfo.CodLocArm_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().Complemento_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().Complemento_Pat)
      Else
        Me.Complemento_Pat = objPatrimonioInfo.Complemento_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().CodEstCons_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().CodEstCons_Pat)
      Else
        Me.CodEstCons_Pat = objPatrimonioInfo.CodEstCons_Pat
      End If
      Me.ValPrecoUnit_Pat = objPatrimonioInfo.ValPrecoUnit_Pat
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().CapFinal_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().CapFinal_Pat)
      Else
        Me.CapFinal_Pat = objPatrimonioInfo.CapFinal_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().IndUtilizacaoBem_pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().IndUtilizacaoBem_pat)
      Else
        Me.IndUtilizacaoBem_pat = objPatrimonioInfo.IndUtilizacaoBem_pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().PrecoLocImprodutivo_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().PrecoLocImprodutivo_Pat)
      Else
        Me.PrecoLocImprodutivo_Pat = objPatrimonioInfo.PrecoLocImprodutivo_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().NumVen_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().NumVen_Pat)
      Else
        Me.NumVen_Pat = objPatrimonioInfo.NumVen_Pat
      End If
      Me.ValorVen_Pat = objPatrimonioInfo.ValorVen_Pat
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().DataAlt_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().DataAlt_Pat)
      Else
        Me.DataAlt_Pat = objPatrimonioInfo.DataAlt_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().UsrAlt_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().UsrAlt_Pat)
      Else
        Me.UsrAlt_Pat = objPatrimonioInfo.UsrAlt_Pat
      End If
      Me.AprovDesap_Pat = objPatrimonioInfo.AprovDesap_Pat
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().DataAprov_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().DataAprov_Pat)
      Else
        Me.DataAprov_Pat = objPatrimonioInfo.DataAprov_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().UsrAprov_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().UsrAprov_Pat)
      Else
        Me.UsrAprov_Pat = objPatrimonioInfo.UsrAprov_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().Peso_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().Peso_Pat)
      Else
        Me.Peso_Pat = objPatrimonioInfo.Peso_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().Altura_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().Altura_Pat)
      Else
        Me.Altura_Pat = objPatrimonioInfo.Altura_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().Largura_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().Largura_Pat)
      Else
        Me.Largura_Pat = objPatrimonioInfo.Largura_Pat
      End If
      Me.Depreciar_Pat = objPatrimonioInfo.Depreciar_Pat
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().NumMscPlc_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().NumMscPlc_Pat)
      Else
        Me.NumMscPlc_Pat = objPatrimonioInfo.NumMscPlc_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().AnoPlc_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().AnoPlc_Pat)
      Else
        Me.AnoPlc_Pat = objPatrimonioInfo.AnoPlc_Pat
      End If
      If objPatrimonioInfo.IsColumnNull(objPatrimonioInfo.ColumnNames().ContaPlc_Pat) Then
        Me.SetColumnNull(objPatrimonioInfo.ColumnNames().ContaPlc_Pat)
      Else
        Me.ContaPlc_Pat = objPatrimonioInfo.ContaPlc_Pat
      End If
      Me.ItemEssencial_pat = objPatrimonioInfo.ItemEssencial_pat
    Catch ex As Exception
      Throw
    End Try

  End Sub

#Disable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  '/// <param name="objPatrimonioInfo">O objeto do tipo PatrimonioInfo que representa o registro a ser inserido.</param>
#Enable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
#Disable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  '/// <remarks>O parâmetro do tipo <see cref="PatrimonioInfo"></see> tem as propriedades Num_Pat,Empresa_Pat,Obra_Pat,NumProc_Pat,CodIns_Pat,CodPat_Pat,DataAquis_Pat,PrecoLoc_Pat,CodDeprec_Pat,TempoMinLoc_Pat,Status_Pat,Anexos_Pat,UsrFurt_Pat,DataCadFurt_Pat,ObsFurt_Pat,CodMarca_Pat,CapDep_Pat,DataVenda_Pat,DataDescarte_Pat,UsrVenda_Pat,UsrDescarte_Pat,CodLocArm_Pat,Complemento_Pat,CodEstCons_Pat,ValPrecoUnit_Pat,CapFinal_Pat,IndUtilizacaoBem_pat,PrecoLocImprodutivo_Pat,NumVen_Pat,ValorVen_Pat,DataAlt_Pat,UsrAlt_Pat,AprovDesap_Pat,DataAprov_Pat,UsrAprov_Pat,Peso_Pat,Altura_Pat,Largura_Pat,Depreciar_Pat,NumMscPlc_Pat,AnoPlc_Pat,ContaPlc_Pat,ItemEssencial_pat.</remarks>
#Enable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  Public Function Insert(ByVal objPatrimonioInfo As PatrimonioInfo) As Integer
    Try
      ValidaDados(objPatrimonioInfo)
      MyBase.Insert(objPatrimonioInfo)
      ' The returned number is read after MyBase.Insert, so it reflects whatever Num_Pat the
      ' base call left in the record.
      Return objPatrimonioInfo.Num_Pat
    Catch ex As Exception
      Throw
    End Try
  End Function

#Disable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  '/// <param name="objPatrimonioInfo">O objeto do tipo PatrimonioInfo que representa o registro a ser inserido.</param>
#Enable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
#Disable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  '/// <remarks>O parâmetro do tipo <see cref="PatrimonioInfo"></see> tem as propriedades Num_Pat,Empresa_Pat,Obra_Pat,NumProc_Pat,CodIns_Pat,CodPat_Pat,DataAquis_Pat,PrecoLoc_Pat,CodDeprec_Pat,TempoMinLoc_Pat,Status_Pat,Anexos_Pat,UsrFurt_Pat,DataCadFurt_Pat,ObsFurt_Pat,CodMarca_Pat,CapDep_Pat,DataVenda_Pat,DataDescarte_Pat,UsrVenda_Pat,UsrDescarte_Pat,CodLocArm_Pat,Complemento_Pat,CodEstCons_Pat,ValPrecoUnit_Pat,CapFinal_Pat,IndUtilizacaoBem_pat,PrecoLocImprodutivo_Pat,NumVen_Pat,ValorVen_Pat,DataAlt_Pat,UsrAlt_Pat,AprovDesap_Pat,DataAprov_Pat,UsrAprov_Pat,Peso_Pat,Altura_Pat,Largura_Pat,Depreciar_Pat,NumMscPlc_Pat,AnoPlc_Pat,ContaPlc_Pat,ItemEssencial_pat.</remarks>
#Enable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  ''' <summary>
  ''' Validation runs before the base update, so a record missing Obra_Pat or CodIns_Pat never
  ''' reaches the database.
  ''' </summary>
  Public Sub Alter(ByVal objPatrimonioInfo As PatrimonioInfo)
    Try
      ValidaDados(objPatrimonioInfo)
      MyBase.Alter(objPatrimonioInfo)
    Catch ex As Exception
      Throw
    End Try
  End Sub

#Disable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  '/// <param name="Num_Pat">O valor numérico que representa a chave primária do registro.</param>
#Enable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
#Disable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  '/// <remarks>É criado um objeto do tipo <see cref="PatrimonioInfo"/>, carregando a propriedade Num_Pat com o valor recebido através do parâmetro de mesmo nome, e em seguida é invocado o Delete que exclui o registro correspondente da tabela.</remarks>
#Enable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  ''' <summary>
  ''' Only Num_Pat is set on the record passed on. The delete command uses only the key.
  ''' </summary>
  Public Sub Delete(ByVal Num_Pat As Integer)
    Dim objPatrimonioInfo As PatrimonioInfo
    Try
      ValidaDELETE(Num_Pat)
      objPatrimonioInfo = New PatrimonioInfo
      objPatrimonioInfo.Num_Pat = Num_Pat
      Delete(objPatrimonioInfo)
    Catch ex As Exception
      Throw
    End Try
  End Sub

#Disable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  '/// <param name="objPatrimonioInfo">O objeto do tipo PatrimonioInfo que contém a chave do registro a ser removido.</param>
#Enable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
#Disable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  '/// <remarks>O parâmetro do tipo <see cref="PatrimonioInfo"/> tem a propriedade Num_Pat que identifica o registro a ser removido da tabela.</remarks>
#Enable Warning BC42301 ' Comentário XML não processado. Sintaxe de comentário XML inválida. Um nome de elemento XML é obrigatório.
  Public Sub Delete(ByVal objPatrimonioInfo As PatrimonioInfo)
    Dim objPatrimonio As New Patrimonio
    Try
      ValidaDELETE(objPatrimonioInfo.Num_Pat)
      MyBase.Delete(objPatrimonioInfo)
      ' After the database delete, the matching row is also removed from the rows held by this
      ' object. This only happens when rows are loaded.
      If Me.RowCount <> 0 Then
        ' The current position and filter are saved because FindByPrimaryKey moves the cursor.
        ' They are restored afterwards, whether or not a row was found.
        Me.ArmazenarPosicaoEFiltro()
        ' The search uses a fresh object that carries only the key, so the lookup matches on
        ' Num_Pat alone.
        Dim objPatrimonioInfoChave As New PatrimonioInfo
        objPatrimonioInfoChave.Num_Pat = objPatrimonioInfo.Num_Pat
        Me.FindByPrimaryKey(objPatrimonioInfoChave)
        If Not Me.DefaultView.EOF Then
          Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
          ' Accepting the change on the current row makes the local delete final, so the row is
          ' not left pending as a deletion to send again.
          Me.AcceptChanges(AffectEnum.adAffectCurrent)
        End If
        Me.RestaurarPosicaoFiltro()
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub

#End Region

End Class
