' Keeps Recebidas rows consistent between RecebidasInfo objects, this object's in-memory recordset
' and the base entity's Insert, Alter and Delete calls. AddNew validates an info object, then
' either overwrites the cached row that has the same seven key columns or appends a new row,
' copying every column and turning null markers into database nulls. Insert and Alter only
' validate before handing the info to the base class. Both Delete overloads validate the key, let
' the base class delete, and then drop the matching cached row so the recordset stops showing it.
' Option Strict Off lets the assignments below rely on implicit conversions.
Option Strict Off
Option Explicit On

Imports System
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Recebidas
  Inherits SqlClientEntity


#Region "Métodos CRUD"


  ''' <summary>
  ''' Fills the current recordset row from the info object. ValidaDados runs first, so invalid input
  ''' throws before any row is added or changed.
  ''' </summary>
  Public Overloads Sub AddNew(ByVal objRecebidasInfo As RecebidasInfo)

    Try
      '#Validações

      ValidaDados(objRecebidasInfo)
      ' With an empty recordset there is nothing to match, so the key lookup is skipped and a row
      ' is always appended.
      If Me.RowCount <> 0 Then


        ' Searches for the row whose key equals the info's seven key columns. On a hit the cursor
        ' rests on that row, so the assignments below overwrite it instead of adding a duplicate.
        ' Example: with 5 cached rows and a match, RowCount stays 5; with no match, EOF is true
        ' and a sixth row is appended.
        Me.FindByPrimaryKey(objRecebidasInfo)
        If Me.DefaultView.EOF Then
          MyBase.AddNew()
        End If
      Else
        MyBase.AddNew()
      End If
      ' Key columns are written first and without null checks. On the update path they are set
      ' again to the same values that FindByPrimaryKey matched.
      Me.Empresa_rec = objRecebidasInfo.Empresa_rec
      Me.NumVend_Rec = objRecebidasInfo.NumVend_Rec
      Me.Obra_Rec = objRecebidasInfo.Obra_Rec
      Me.NumParc_Rec = objRecebidasInfo.NumParc_Rec
      Me.ParcType_Rec = objRecebidasInfo.ParcType_Rec
      Me.Tipo_Rec = objRecebidasInfo.Tipo_Rec
      Me.NumParcGer_Rec = objRecebidasInfo.NumParcGer_Rec
      ' Nullable columns all follow this pattern: a null in the info becomes SetColumnNull on the
      ' current row instead of copying the property, so the row holds a database null rather than
      ' a default value. For example, when Data_Rec is null in the info, only SetColumnNull runs
      ' and the info's Data_Rec getter is never read.
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.NumReceb_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.NumReceb_Rec)
      Else
        Me.NumReceb_Rec = objRecebidasInfo.NumReceb_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.Data_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.Data_Rec)
      Else
        Me.Data_Rec = objRecebidasInfo.Data_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.PorcentVl_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.PorcentVl_Rec)
      Else
        Me.PorcentVl_Rec = objRecebidasInfo.PorcentVl_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.Valor_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.Valor_Rec)
      Else
        Me.Valor_Rec = objRecebidasInfo.Valor_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.ValorConf_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.ValorConf_Rec)
      Else
        Me.ValorConf_Rec = objRecebidasInfo.ValorConf_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.VlCorrecao_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.VlCorrecao_Rec)
      Else
        Me.VlCorrecao_Rec = objRecebidasInfo.VlCorrecao_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.VlCorrecaoConf_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.VlCorrecaoConf_Rec)
      Else
        Me.VlCorrecaoConf_Rec = objRecebidasInfo.VlCorrecaoConf_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.VlMulta_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.VlMulta_Rec)
      Else
        Me.VlMulta_Rec = objRecebidasInfo.VlMulta_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.VlMultaConf_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.VlMultaConf_Rec)
      Else
        Me.VlMultaConf_Rec = objRecebidasInfo.VlMultaConf_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.VlJurosParc_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.VlJurosParc_Rec)
      Else
        Me.VlJurosParc_Rec = objRecebidasInfo.VlJurosParc_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.VlJurosParcConf_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.VlJurosParcConf_Rec)
      Else
        Me.VlJurosParcConf_Rec = objRecebidasInfo.VlJurosParcConf_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.VlJuros_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.VlJuros_Rec)
      Else
        Me.VlJuros_Rec = objRecebidasInfo.VlJuros_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.VlJurosConf_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.VlJurosConf_Rec)
      Else
        Me.VlJurosConf_Rec = objRecebidasInfo.VlJurosConf_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.VlDesconto_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.VlDesconto_Rec)
      Else
        Me.VlDesconto_Rec = objRecebidasInfo.VlDesconto_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.VlDescontoConf_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.VlDescontoConf_Rec)
      Else
        Me.VlDescontoConf_Rec = objRecebidasInfo.VlDescontoConf_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.VlAcresConf_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.VlAcresConf_Rec)
      Else
        Me.VlAcresConf_Rec = objRecebidasInfo.VlAcresConf_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.VlAcres_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.VlAcres_Rec)
      Else
        Me.VlAcres_Rec = objRecebidasInfo.VlAcres_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.Status_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.Status_Rec)
      Else
        Me.Status_Rec = objRecebidasInfo.Status_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.User_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.User_Rec)
      Else
        Me.User_Rec = objRecebidasInfo.User_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.UserDesc_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.UserDesc_Rec)
      Else
        Me.UserDesc_Rec = objRecebidasInfo.UserDesc_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.OrigParc_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.OrigParc_Rec)
      Else
        Me.OrigParc_Rec = objRecebidasInfo.OrigParc_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.DataVenci_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.DataVenci_Rec)
      Else
        Me.DataVenci_Rec = objRecebidasInfo.DataVenci_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.Cliente_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.Cliente_Rec)
      Else
        Me.Cliente_Rec = objRecebidasInfo.Cliente_Rec
      End If
      ' Copied directly with no null test, unlike its neighbours, so a null in the info is not
      ' translated through SetColumnNull for this column.
      Me.EParte_Rec = objRecebidasInfo.EParte_Rec
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.JurosParc_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.JurosParc_Rec)
      Else
        Me.JurosParc_Rec = objRecebidasInfo.JurosParc_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.ComoParc_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.ComoParc_Rec)
      Else
        Me.ComoParc_Rec = objRecebidasInfo.ComoParc_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.IdxReaj_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.IdxReaj_Rec)
      Else
        Me.IdxReaj_Rec = objRecebidasInfo.IdxReaj_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.AmortParc_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.AmortParc_Rec)
      Else
        Me.AmortParc_Rec = objRecebidasInfo.AmortParc_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.BegEndParc_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.BegEndParc_Rec)
      Else
        Me.BegEndParc_Rec = objRecebidasInfo.BegEndParc_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.DtIdxParc_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.DtIdxParc_Rec)
      Else
        Me.DtIdxParc_Rec = objRecebidasInfo.DtIdxParc_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.DtJurParc_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.DtJurParc_Rec)
      Else
        Me.DtJurParc_Rec = objRecebidasInfo.DtJurParc_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.Cap_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.Cap_Rec)
      Else
        Me.Cap_Rec = objRecebidasInfo.Cap_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.TotParc_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.TotParc_Rec)
      Else
        Me.TotParc_Rec = objRecebidasInfo.TotParc_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.DtParc_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.DtParc_Rec)
      Else
        Me.DtParc_Rec = objRecebidasInfo.DtParc_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.ValorResiduo_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.ValorResiduo_Rec)
      Else
        Me.ValorResiduo_Rec = objRecebidasInfo.ValorResiduo_Rec
      End If
      ' Another direct copy without the null test; the next nullable column goes back to the
      ' IsColumnNull pattern.
      Me.GrupoIdx_Rec = objRecebidasInfo.GrupoIdx_Rec
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.GrupoParc_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.GrupoParc_Rec)
      Else
        Me.GrupoParc_Rec = objRecebidasInfo.GrupoParc_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.DtCalReaj_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.DtCalReaj_Rec)
      Else
        Me.DtCalReaj_Rec = objRecebidasInfo.DtCalReaj_Rec
      End If
      ' Everything in this run is copied unconditionally. If a null reaches one of these columns,
      ' SetColumnNull is not used for it.
      Me.VlrDescAdiant_Rec = objRecebidasInfo.VlrDescAdiant_Rec
      Me.VlCorrecaoAtrConf_Rec = objRecebidasInfo.VlCorrecaoAtrConf_Rec
      Me.VlCorrecaoAtr_Rec = objRecebidasInfo.VlCorrecaoAtr_Rec
      Me.CapCorrecaoAtr_Rec = objRecebidasInfo.CapCorrecaoAtr_Rec
      Me.CapJuros_Rec = objRecebidasInfo.CapJuros_Rec
      Me.CapCorrecao_Rec = objRecebidasInfo.CapCorrecao_Rec
      Me.CapMulta_Rec = objRecebidasInfo.CapMulta_Rec
      Me.CapJurosAtr_Rec = objRecebidasInfo.CapJurosAtr_Rec
      Me.CapAcrescimo_Rec = objRecebidasInfo.CapAcrescimo_Rec
      Me.CapDesconto_Rec = objRecebidasInfo.CapDesconto_Rec
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.Anexos_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.Anexos_Rec)
      Else
        Me.Anexos_Rec = objRecebidasInfo.Anexos_Rec
      End If
      Me.CapDescontoAntec_Rec = objRecebidasInfo.CapDescontoAntec_Rec
      Me.VlJurosParcEmb_Rec = objRecebidasInfo.VlJurosParcEmb_Rec
      Me.VlJurosParcEmbConf_Rec = objRecebidasInfo.VlJurosParcEmbConf_Rec
      Me.VlCorrecaoEmb_Rec = objRecebidasInfo.VlCorrecaoEmb_Rec
      Me.VlCorrecaoEmbConf_Rec = objRecebidasInfo.VlCorrecaoEmbConf_Rec
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.CapTaxaBol_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.CapTaxaBol_Rec)
      Else
        Me.CapTaxaBol_Rec = objRecebidasInfo.CapTaxaBol_Rec
      End If
      Me.VlTaxaBol_Rec = objRecebidasInfo.VlTaxaBol_Rec
      Me.VlTaxaBolConf_Rec = objRecebidasInfo.VlTaxaBolConf_Rec
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.NumCtp_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.NumCtp_Rec)
      Else
        Me.NumCtp_Rec = objRecebidasInfo.NumCtp_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.OrigemCusta_Rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.OrigemCusta_Rec)
      Else
        Me.OrigemCusta_Rec = objRecebidasInfo.OrigemCusta_Rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.CobrarMulta_rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.CobrarMulta_rec)
      Else
        Me.CobrarMulta_rec = objRecebidasInfo.CobrarMulta_rec
      End If
      ' This group of flag and value columns uses direct assignment only; CobrarMulta_rec just
      ' above is the one column here with a null test.
      Me.CobrarJurosAtr_rec = objRecebidasInfo.CobrarJurosAtr_rec
      Me.CobrarTxAdm_rec = objRecebidasInfo.CobrarTxAdm_rec
      Me.CobrarImposto_rec = objRecebidasInfo.CobrarImposto_rec
      Me.CobrarCorrecao_rec = objRecebidasInfo.CobrarCorrecao_rec
      Me.CobrarCPMF_rec = objRecebidasInfo.CobrarCPMF_rec
      Me.RepassarLocador_rec = objRecebidasInfo.RepassarLocador_rec
      Me.ValDescontoCusta_rec = objRecebidasInfo.ValDescontoCusta_rec
      Me.ValDescontoCustaConf_rec = objRecebidasInfo.ValDescontoCustaConf_rec
      Me.CapDescontoCusta_rec = objRecebidasInfo.CapDescontoCusta_rec
      Me.ValDescontoImposto_rec = objRecebidasInfo.ValDescontoImposto_rec
      Me.ValDescontoImpostoConf_rec = objRecebidasInfo.ValDescontoImpostoConf_rec
      Me.TotParcGrupo_rec = objRecebidasInfo.TotParcGrupo_rec
      Me.DataCad_Rec = objRecebidasInfo.DataCad_Rec
      Me.DtJurosComJuros_Rec = objRecebidasInfo.DtJurosComJuros_Rec
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.Obs_rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.Obs_rec)
      Else
        Me.Obs_rec = objRecebidasInfo.Obs_rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.DataIniPeriodoAluguel_rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.DataIniPeriodoAluguel_rec)
      Else
        Me.DataIniPeriodoAluguel_rec = objRecebidasInfo.DataIniPeriodoAluguel_rec
      End If
      Me.CapRepasse_Rec = objRecebidasInfo.CapRepasse_Rec
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.NumeroBanco_rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.NumeroBanco_rec)
      Else
        Me.NumeroBanco_rec = objRecebidasInfo.NumeroBanco_rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.ContaBanco_rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.ContaBanco_rec)
      Else
        Me.ContaBanco_rec = objRecebidasInfo.ContaBanco_rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.NumPcb_rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.NumPcb_rec)
      Else
        Me.NumPcb_rec = objRecebidasInfo.NumPcb_rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.DataSegJuros_rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.DataSegJuros_rec)
      Else
        Me.DataSegJuros_rec = objRecebidasInfo.DataSegJuros_rec
      End If
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.PorcSegJuros_rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.PorcSegJuros_rec)
      Else
        Me.PorcSegJuros_rec = objRecebidasInfo.PorcSegJuros_rec
      End If
      Me.CarenciaAtraso_rec = objRecebidasInfo.CarenciaAtraso_rec
      Me.CarenciaAtrasoCorrecao_rec = objRecebidasInfo.CarenciaAtrasoCorrecao_rec
      Me.CobrarJurosProRata_rec = objRecebidasInfo.CobrarJurosProRata_rec
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.TipoSeguro_rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.TipoSeguro_rec)
      Else
        Me.TipoSeguro_rec = objRecebidasInfo.TipoSeguro_rec
      End If
      Me.ValorPrincipalPrice_rec = objRecebidasInfo.ValorPrincipalPrice_rec
      Me.ValorJurosPrice_rec = objRecebidasInfo.ValorJurosPrice_rec
      Me.CobrarJurosProRataPrimeiroMes_rec = objRecebidasInfo.CobrarJurosProRataPrimeiroMes_rec
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.CapDescontoCondicional_rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.CapDescontoCondicional_rec)
      Else
        Me.CapDescontoCondicional_rec = objRecebidasInfo.CapDescontoCondicional_rec
      End If
      Me.ValDescontoCondicional_rec = objRecebidasInfo.ValDescontoCondicional_rec
      Me.ValDescontoCondicionalConf_rec = objRecebidasInfo.ValDescontoCondicionalConf_rec
      ' This is the last column copied. Any column added to the table needs its own line here, or
      ' AddNew leaves it untouched on an updated row and unset on a new one.
      If objRecebidasInfo.IsColumnNull(objRecebidasInfo.ColumnNames.NumMdrPreferencial_rec) Then
        Me.SetColumnNull(objRecebidasInfo.ColumnNames.NumMdrPreferencial_rec)
      Else
        Me.NumMdrPreferencial_rec = objRecebidasInfo.NumMdrPreferencial_rec
      End If


    Catch ex As Exception
      ' A bare Throw rethrows the same exception with its original stack trace. This method does
      ' not undo assignments already made, so a failure partway through leaves the current row
      ' partly filled.
      Throw
    End Try

  End Sub



  ''' <summary>
  ''' Validates first so ValidaDados can stop bad data with an exception before MyBase.Insert is
  ''' reached. Unlike AddNew, it does not touch the in-memory recordset here.
  ''' </summary>
  Public Sub Insert(ByVal objRecebidasInfo As RecebidasInfo)

    Try
      '#Validações
      ValidaDados(objRecebidasInfo)

      MyBase.Insert(objRecebidasInfo)
    Catch ex As Exception
      Throw
    End Try

  End Sub


  ''' <summary>
  ''' Same validate-then-delegate shape as Insert, passing the whole info object to the base Alter.
  ''' </summary>
  Public Sub Alter(ByVal objRecebidasInfo As RecebidasInfo)

    Try
      '#Validações
      ValidaDados(objRecebidasInfo)

      MyBase.Alter(objRecebidasInfo)
    Catch ex As Exception
      Throw
    End Try

  End Sub


  ''' <summary>
  ''' The parameter order (Empresa, NumParcGer, NumParc, NumVend, Obra, ParcType, Tipo) differs from
  ''' the order the fields are assigned below. Three parameters are Int32 and three are String, so
  ''' swapped arguments of the same type still compile and target a different row.
  ''' </summary>
  Public Overloads Sub Delete(ByVal Empresa_rec As System.Int16, ByVal NumParcGer_Rec As System.Int32, ByVal NumParc_Rec As System.Int32, ByVal NumVend_Rec As System.Int32, ByVal Obra_Rec As System.String, ByVal ParcType_Rec As System.String, ByVal Tipo_Rec As System.String)

    Try
      '#Validações
      ValidaDELETE(Empresa_rec, NumParcGer_Rec, NumParc_Rec, NumVend_Rec, Obra_Rec, ParcType_Rec, Tipo_Rec)
      ' Only the seven key fields are filled. The other overload reads nothing else from the info
      ' itself before passing it on.
      Dim objRecebidasInfo As New RecebidasInfo
      objRecebidasInfo.Empresa_rec = Empresa_rec
      objRecebidasInfo.NumVend_Rec = NumVend_Rec
      objRecebidasInfo.Obra_Rec = Obra_Rec
      objRecebidasInfo.NumParc_Rec = NumParc_Rec
      objRecebidasInfo.ParcType_Rec = ParcType_Rec
      objRecebidasInfo.Tipo_Rec = Tipo_Rec
      objRecebidasInfo.NumParcGer_Rec = NumParcGer_Rec
      ' On this path ValidaDELETE runs twice, once above and again inside the info overload.
      Delete(objRecebidasInfo)
    Catch ex As Exception
      Throw
    End Try

  End Sub


  ''' <summary>
  ''' Removes the row through the base class, then mirrors the removal in the in-memory recordset so
  ''' later reads of this object do not return it.
  ''' </summary>
  Public Overloads Sub Delete(ByVal objRecebidasInfo As RecebidasInfo)

    ' This instance is created on every call before the Try block.
    Dim objRecebidas As New Recebidas()

    Try
      '#Validações
      ValidaDELETE(objRecebidasInfo.Empresa_rec, objRecebidasInfo.NumParcGer_Rec, objRecebidasInfo.NumParc_Rec, objRecebidasInfo.NumVend_Rec, objRecebidasInfo.Obra_Rec, objRecebidasInfo.ParcType_Rec, objRecebidasInfo.Tipo_Rec)
      ' Runs before any local change, so if the base delete throws, the cached row stays in the
      ' recordset.
      MyBase.Delete(objRecebidasInfo)
      ' Skipped when the recordset is empty, because there is no cached row to remove.
      If Me.RowCount <> 0 Then
        ' Saves the cursor position and filter because the key search below repositions the
        ' cursor. RestaurarPosicaoFiltro puts them back, so a caller walking the recordset is not
        ' left on another row.
        Me.ArmazenarPosicaoEFiltro()
        ' A new info holding only the key is used for the search, so non-key values in the
        ' caller's object play no part in finding the cached row.
        Dim objRecebidasInfoLocal As New RecebidasInfo
        objRecebidasInfoLocal.Empresa_rec = objRecebidasInfo.Empresa_rec
        objRecebidasInfoLocal.NumVend_Rec = objRecebidasInfo.NumVend_Rec
        objRecebidasInfoLocal.Obra_Rec = objRecebidasInfo.Obra_Rec
        objRecebidasInfoLocal.NumParc_Rec = objRecebidasInfo.NumParc_Rec
        objRecebidasInfoLocal.ParcType_Rec = objRecebidasInfo.ParcType_Rec
        objRecebidasInfoLocal.Tipo_Rec = objRecebidasInfo.Tipo_Rec
        objRecebidasInfoLocal.NumParcGer_Rec = objRecebidasInfo.NumParcGer_Rec
        Me.FindByPrimaryKey(objRecebidasInfoLocal)
        ' EOF means the row was not cached, and nothing is removed locally. Otherwise only the
        ' current row is deleted and that change is accepted for it alone, so the recordset drops
        ' it at once instead of holding it as a pending deletion.
        If Not Me.DefaultView.EOF Then
          Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
          Me.AcceptChanges(AffectEnum.adAffectCurrent)
        End If
        ' Runs after both the found and not-found cases. It sits outside a Finally block, so an
        ' exception from the search or the delete skips it and leaves the saved position and
        ' filter unrestored.
        Me.RestaurarPosicaoFiltro()
      End If

    Catch ex As Exception
      ' Rethrows unchanged, as the other methods do.
      Throw
    End Try
  End Sub

#End Region


End Class
