' Imports a recordset of property detail rows for one company and product, saving each row as a
' unit detail record. For each row the method loads the unit and any detail already stored, clears
' a reused detail object, copies the row's non-null fields into it with type conversions, and
' looks up the address by postal code. It then passes the object and a per-row price holder to
' GravarDadosImportadosDetalheImovel. The contract type decides which field groups are copied:
' types 1 and 2 take the first-rent fields and price, and type 5 takes the shop measurements and
' price. Messages from every save are concatenated into the returned result.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL.Dao
Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.Comp.DadosPessoaisReceita
Imports Talledex.UAU.Util
Imports Talledex.UAU.CamadaDados
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.Dto
Imports Talledex.UAU.Comp.Servicos
Imports Talledex.UAU.GeradorCodigo
Imports Talledex.UAU.Pessoas.Services
Partial Public Class GerPersonalizacoes

#Region "Ficha Imóveis"
    ''' <summary>
    ''' Returns the result of the last row's save. Its Sucesso reflects only that row; earlier rows
    ''' contribute through the concatenated Mensagem. With an empty recordset the loop never runs
    ''' and the result is just Sucesso = True. Any exception is rethrown to the caller.
    ''' </summary>
    Public Function GravarDetalheImovel(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal rsDetalheImovel As UAUADODB.Recordset, ByVal EditarDetalhesImoveis As Boolean, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim OResultadoExecucao As New ResultadoExecucao
        ' One instance serves every row, so the SetColumnNull block below must run before each row
        ' is copied in.
        Dim oDetalheInfo As New UnidadeDetalheInfo
        ' Used here only for ValidaDescricao, which is applied to the free-text fields before they
        ' are stored.
        Dim oGerPersonalizacoesSereCom As New GerCalculoRescisao
        Dim oUnidadePer As New UnidadePer
        Dim oUnidadeDetalhe As New UnidadeDetalhe
        Dim MsgErro As String = ""
        Dim RsEndereco As New UAUADODB.Recordset
        Dim TipoContratoVlr As Integer
        ' Created fresh for each row. Only ValPreco_unid is ever set, and only for contract types
        ' 1, 2 or 5.
        Dim oUnidadePerInfo As UnidadePerInfo
        Try
            OResultadoExecucao.Sucesso = True
            With rsDetalheImovel
                ' Rewinds the cursor in case the caller left it past the first row. The rewind is
                ' skipped when there are no rows.
                If .RecordCount > 0 Then .MoveFirst()
                While Not .EOF
                    oUnidadePerInfo = New UnidadePerInfo
                    ' The unit looked up here supplies Obra_unid for the save call. CInt rounds
                    ' half to even, so a parsed 2.5 becomes 2.
                    oUnidadePer = Me.ConsultarUnidadePerPorChave(Empresa, Produto, CInt(Double.Parse(.Fields("NumPer_udt").Value)))
                    ' When a detail is already stored, its contract type wins over the incoming
                    ' row's value. The row's TipoContrato_udt is used only for new details.
                    If oUnidadeDetalhe.LoadByPrimaryKey(Empresa, CInt(.Fields("NumPer_udt").Value), Produto) Then
                        TipoContratoVlr = CInt(oUnidadeDetalhe.DefaultView.Fields("TipoContrato_udt").Value)
                    Else
                        TipoContratoVlr = CInt(Double.Parse(.Fields("TipoContrato_udt").Value))
                    End If
                    With oDetalheInfo
                        ' Clears the columns listed below so that a null in the current row does
                        ' not inherit the value written for the previous row.
                        .SetColumnNull(.ColumnNames.ReferEnd_udt)
                        .SetColumnNull(.ColumnNames.DiasAlugar_udt)
                        .SetColumnNull(.ColumnNames.PorcTaxaAdm_udt)
                        .SetColumnNull(.ColumnNames.ValCondominio_udt)
                        .SetColumnNull(.ColumnNames.CodPesCapta_udt)
                        .SetColumnNull(.ColumnNames.DataCapta_udt)
                        .SetColumnNull(.ColumnNames.NumEdf_udt)
                        .SetColumnNull(.ColumnNames.NumFin_udt)
                        .SetColumnNull(.ColumnNames.Anuncio_udt)
                        .SetColumnNull(.ColumnNames.CodPesRespon_udt)
                        .SetColumnNull(.ColumnNames.ReterPrimAluguel_udt)
                        .SetColumnNull(.ColumnNames.Descr_udt)
                        .SetColumnNull(.ColumnNames.QtdeParcPrimAluguel_udt)
                        .SetColumnNull(.ColumnNames.PorcPrimAluguel_udt)
                        .SetColumnNull(.ColumnNames.QtdeAnuncio_udt)
                        .SetColumnNull(.ColumnNames.QtdeQuarto_udt)
                        .SetColumnNull(.ColumnNames.QtdeSuite_udt)
                        .SetColumnNull(.ColumnNames.QtdeGaragem_udt)
                        .SetColumnNull(.ColumnNames.TipoUnidShop_udt)
                        .SetColumnNull(.ColumnNames.NumLojaShop_udt)
                        .SetColumnNull(.ColumnNames.FrenteShop_udt)
                        .SetColumnNull(.ColumnNames.LarguraShop_udt)
                        .SetColumnNull(.ColumnNames.ProfundShop_udt)
                        .SetColumnNull(.ColumnNames.AreaUtilConstruida_udt)
                        .SetColumnNull(.ColumnNames.NumFatorLocal_udt)
                        .SetColumnNull(.ColumnNames.DataContrato_udt)
                        .SetColumnNull(.ColumnNames.UnidadesCRD_udt)
                        .SetColumnNull(.ColumnNames.ValorM2_udt)
                        .SetColumnNull(.ColumnNames.NumEnd_udt)
                        .SetColumnNull(.ColumnNames.TipoImovelDAI_udt)
                        .SetColumnNull(.ColumnNames.PorcentCRD_udt)
                        .SetColumnNull(.ColumnNames.TipoUnidMultipropriedade_udt)
                        .SetColumnNull(.ColumnNames.NumUnidFisica_udt)
                        .SetColumnNull(.ColumnNames.ComplEnd_udt)
                        .SetColumnNull(.ColumnNames.NumBrrLogBrr_udt)
                        .SetColumnNull(.ColumnNames.NumLogrLogBrr_udt)


                        ' Company and product go through Double.Parse on their string forms. The
                        ' company must fit in a Short.
                        .Empresa_udt = CShort(Double.Parse(Empresa))
                        .Prod_udt = CInt(Double.Parse(Produto))
                        If Not IsDBNull(rsDetalheImovel.Fields("NumPer_udt").Value) Then .NumPer_udt = CInt(Double.Parse(rsDetalheImovel.Fields("NumPer_udt").Value))
                        If Not IsDBNull(rsDetalheImovel.Fields("ComplEnd_udt").Value) = True Then .ComplEnd_udt = oGerPersonalizacoesSereCom.ValidaDescricao(rsDetalheImovel.Fields("ComplEnd_udt").Value)
                        If Not IsDBNull(rsDetalheImovel.Fields("ReferEnd_udt").Value) = True Then .ReferEnd_udt = oGerPersonalizacoesSereCom.ValidaDescricao(rsDetalheImovel.Fields("ReferEnd_udt").Value)
                        If Not IsDBNull(rsDetalheImovel.Fields("DiasAlugar_udt").Value) = True Then .DiasAlugar_udt = CShort(rsDetalheImovel.Fields("DiasAlugar_udt").Value)
                        If Not IsDBNull(rsDetalheImovel.Fields("PorcTaxaAdm_udt").Value) = True Then .PorcTaxaAdm_udt = CDbl(rsDetalheImovel.Fields("PorcTaxaAdm_udt").Value)
                        If Not IsDBNull(rsDetalheImovel.Fields("ValCondominio_udt").Value) = True Then .ValCondominio_udt = CDbl(rsDetalheImovel.Fields("ValCondominio_udt").Value)
                        If Not IsDBNull(rsDetalheImovel.Fields("CodPesCapta_udt").Value) = True Then .CodPesCapta_udt = CInt(rsDetalheImovel.Fields("CodPesCapta_udt").Value)
                        ' Appending "" turns DBNull into an empty string, which fails IsDate, so
                        ' null dates are skipped without an IsDBNull check.
                        If IsDate(rsDetalheImovel.Fields("DataCapta_udt").Value & "") Then .DataCapta_udt = CDate(rsDetalheImovel.Fields("DataCapta_udt").Value)
                        ' The user is stored upper-cased, and only when a non-blank name was
                        ' given.
                        If Trim(usuarioLogado) <> "" Then .UsrCad_udt = UCase(usuarioLogado)
                        ' Formatting to yyyy/MM/dd and parsing back drops the time. A save at
                        ' 14:30 stores that day at midnight.
                        .DataCad_udt = CDate(Date.Now.ToString("yyyy/MM/dd"))
                        ' Only values above -1 are written, and they must fit in a Byte (0 to
                        ' 255).
                        If Double.Parse(TipoContratoVlr) > -1 Then .TipoContrato_udt = CByte(Double.Parse(TipoContratoVlr))
                        If Not IsDBNull(rsDetalheImovel.Fields("NumEdf_udt").Value) Then .NumEdf_udt = CInt(rsDetalheImovel.Fields("NumEdf_udt").Value)
                        If Not IsDBNull(rsDetalheImovel.Fields("NumFin_udt").Value) Then .NumFin_udt = CShort(rsDetalheImovel.Fields("NumFin_udt").Value)
                        ' CStr does not accept DBNull, so every row needs a CEP value. When no
                        ' address matches, the neighborhood and street numbers keep the nulls set
                        ' above.
                        RsEndereco = Me.ConsultarEndereco(CStr(rsDetalheImovel.Fields("CEP").Value))
                        If Not RsEndereco.EOF Then
                            .NumBrrLogBrr_udt = CInt(RsEndereco.Fields("Num_brr").Value)
                            .NumLogrLogBrr_udt = CInt(RsEndereco.Fields("Num_logr").Value)
                        End If
                        If Not IsDBNull(rsDetalheImovel.Fields("CodPesRespon_udt").Value) Then .CodPesRespon_udt = CInt(rsDetalheImovel.Fields("CodPesRespon_udt").Value)
                        ' Contract types 1 and 2 take the first-rent retention, installment count,
                        ' percentage and unit price. The retention flag is written only when it is
                        ' above -1.
                        If TipoContratoVlr = 1 Or TipoContratoVlr = 2 Then
                            If Not IsDBNull(rsDetalheImovel.Fields("ReterPrimAluguel_udt").Value) AndAlso Double.Parse(rsDetalheImovel.Fields("ReterPrimAluguel_udt").Value) > -1 Then .ReterPrimAluguel_udt = CByte(rsDetalheImovel.Fields("ReterPrimAluguel_udt").Value)
                            If Not IsDBNull(rsDetalheImovel.Fields("QtdeParcPrimAluguel_udt").Value) Then .QtdeParcPrimAluguel_udt = CShort(Double.Parse(rsDetalheImovel.Fields("QtdeParcPrimAluguel_udt").Value))
                            If Not IsDBNull(rsDetalheImovel.Fields("PorcPrimAluguel_udt").Value) Then .PorcPrimAluguel_udt = CDbl(Double.Parse(rsDetalheImovel.Fields("PorcPrimAluguel_udt").Value))
                            If Not IsDBNull(rsDetalheImovel.Fields("ValorUnidade").Value) Then oUnidadePerInfo.ValPreco_unid = CDbl(Double.Parse(rsDetalheImovel.Fields("ValorUnidade").Value))
                        End If
                        '----------- DADOS PARA DIMOB ----------------------------------
                        If Not IsDBNull(rsDetalheImovel.Fields("TipoUnidMultipropriedade_udt").Value) Then .TipoUnidMultipropriedade_udt = CByte(rsDetalheImovel.Fields("TipoUnidMultipropriedade_udt").Value)
                        If Not IsDBNull(rsDetalheImovel.Fields("NumUnidFisica_udt").Value) Then .NumUnidFisica_udt = CInt(rsDetalheImovel.Fields("NumUnidFisica_udt").Value)
                        ' The IIf only restates the value as a Boolean, so the field ends up as
                        ' CBool of the column.
                        If Not IsDBNull(rsDetalheImovel.Fields("NaoDeclaraDimob_udt").Value) Then .NaoDeclaraDimob_udt = IIf(CBool(rsDetalheImovel.Fields("NaoDeclaraDimob_udt").Value), CBool(True), CBool(False))
                        '------------------------------------------------------------------------------
                        If Double.Parse(rsDetalheImovel.Fields("TipoImovel_Udt").Value) > -1 Then .TipoImovel_Udt = CByte(Double.Parse(rsDetalheImovel.Fields("TipoImovel_Udt").Value))

                        If Not IsDBNull(rsDetalheImovel.Fields("DescricaoImovel").Value) Then .Descr_udt = oGerPersonalizacoesSereCom.ValidaDescricao(rsDetalheImovel.Fields("DescricaoImovel").Value)
                        If Not IsDBNull(rsDetalheImovel.Fields("QtdeQuarto_udt").Value) Then .QtdeQuarto_udt = CShort(Double.Parse(rsDetalheImovel.Fields("QtdeQuarto_udt").Value))
                        If Not IsDBNull(rsDetalheImovel.Fields("QtdeSuite_udt").Value) Then .QtdeSuite_udt = CShort(Double.Parse(rsDetalheImovel.Fields("QtdeSuite_udt").Value))
                        If Not IsDBNull(rsDetalheImovel.Fields("QtdeGaragem_udt").Value) Then .QtdeGaragem_udt = CShort(Double.Parse(rsDetalheImovel.Fields("QtdeGaragem_udt").Value))
                        ' Type 5 takes the shop measurements, rounded to 2 decimals (12.346
                        ' becomes 12.35), and the CRD share fields at 15 decimals. Every other
                        ' type gets only the useful built area.
                        If TipoContratoVlr = 5 Then
                            ' Trimming the value with "" appended treats both DBNull and blank
                            ' text as absent before the numeric check.
                            If Trim(CStr(rsDetalheImovel.Fields("TipoUnidShop_udt").Value & "")) <> "" AndAlso CDbl(Trim(CStr(rsDetalheImovel.Fields("TipoUnidShop_udt").Value & ""))) > -1 Then .TipoUnidShop_udt = CByte(Double.Parse(rsDetalheImovel.Fields("TipoUnidShop_udt").Value))
                            If Not IsDBNull(rsDetalheImovel.Fields("NumLojaShop_udt").Value) Then .NumLojaShop_udt = oGerPersonalizacoesSereCom.ValidaDescricao(rsDetalheImovel.Fields("NumLojaShop_udt").Value)
                            If Not IsDBNull(rsDetalheImovel.Fields("FrenteShop_udt").Value) Then .FrenteShop_udt = Math.Round(CDbl(Double.Parse(rsDetalheImovel.Fields("FrenteShop_udt").Value)), 2)
                            If Not IsDBNull(rsDetalheImovel.Fields("LarguraShop_udt").Value) Then .LarguraShop_udt = Math.Round(CDbl(Double.Parse(rsDetalheImovel.Fields("LarguraShop_udt").Value)), 2)
                            If Not IsDBNull(rsDetalheImovel.Fields("ProfundShop_udt").Value) Then .ProfundShop_udt = Math.Round(CDbl(Double.Parse(rsDetalheImovel.Fields("ProfundShop_udt").Value)), 2)
                            If Not IsDBNull(rsDetalheImovel.Fields("AreaUtilConstruida_udt").Value) Then .AreaUtilConstruida_udt = Math.Round(CDbl(Double.Parse(rsDetalheImovel.Fields("AreaUtilConstruida_udt").Value)), 2)
                            If Not IsDBNull(rsDetalheImovel.Fields("NumFatorLocal_udt").Value) Then .NumFatorLocal_udt = CInt(Double.Parse(rsDetalheImovel.Fields("NumFatorLocal_udt").Value))
                            If Not IsDBNull(rsDetalheImovel.Fields("UnidadesCRD_udt").Value) Then .UnidadesCRD_udt = Math.Round(CDbl(Double.Parse(rsDetalheImovel.Fields("UnidadesCRD_udt").Value)), 15)
                            If Not IsDBNull(rsDetalheImovel.Fields("ValorM2_udt").Value) Then .ValorM2_udt = Math.Round(CDbl(Double.Parse(rsDetalheImovel.Fields("ValorM2_udt").Value)), 2)
                            If Not IsDBNull(rsDetalheImovel.Fields("PorcentCRD_udt").Value) Then .PorcentCRD_udt = Math.Round(CDbl(Double.Parse(rsDetalheImovel.Fields("PorcentCRD_udt").Value)), 15)
                            ' The unit price is captured for type 5 in the same way as for types 1
                            ' and 2.
                            If Not IsDBNull(rsDetalheImovel.Fields("ValorUnidade").Value) Then oUnidadePerInfo.ValPreco_unid = CDbl(Double.Parse(rsDetalheImovel.Fields("ValorUnidade").Value))
                        Else
                            If Not IsDBNull(rsDetalheImovel.Fields("AreaUtilConstruida_udt").Value) Then .AreaUtilConstruida_udt = Math.Round(CDbl(Double.Parse(rsDetalheImovel.Fields("AreaUtilConstruida_udt").Value)), 2)
                        End If
                        ' A blank or null contract date fails IsDate and is skipped, as with
                        ' DataCapta_udt above.
                        If IsDate(rsDetalheImovel.Fields("DataContrato_udt").Value & "") Then .DataContrato_udt = CDate(rsDetalheImovel.Fields("DataContrato_udt").Value)
                        If Not IsDBNull(rsDetalheImovel.Fields("QtdeBanheiros_udt").Value) Then .QtdeBanheiros_udt = CShort(Double.Parse(rsDetalheImovel.Fields("QtdeBanheiros_udt").Value))
                        If Not IsDBNull(rsDetalheImovel.Fields("NumEnd_udt").Value) Then .NumEnd_udt = CStr(rsDetalheImovel.Fields("NumEnd_udt").Value)
                        ' Unlike its neighbours, this value is not parsed first. Math.Round
                        ' receives the raw field, relying on the implicit conversion that Option
                        ' Strict Off permits.
                        If Not IsDBNull(rsDetalheImovel.Fields("AreaTotalConstruida_udt").Value) Then .AreaTotalConstruida_udt = Math.Round(rsDetalheImovel.Fields("AreaTotalConstruida_udt").Value, 2)
                        If Not IsDBNull(rsDetalheImovel.Fields("AreaTerreno_udt").Value) Then .AreaTerreno_udt = Math.Round(CDbl(Double.Parse(rsDetalheImovel.Fields("AreaTerreno_udt").Value)), 2)
                        If Not IsDBNull(rsDetalheImovel.Fields("TipoImovelDAI_udt").Value) Then .TipoImovelDAI_udt = CStr(rsDetalheImovel.Fields("TipoImovelDAI_udt").Value)
                    End With
                    ' Each row's save result replaces the previous one. The work number is trimmed
                    ' from the unit looked up at the top of the loop, and the edit flag and user
                    ' are passed through unchanged.
                    OResultadoExecucao = Me.GravarDadosImportadosDetalheImovel(Empresa, Trim(CStr(oUnidadePer.DefaultView.Fields("Obra_unid").Value)), Produto, oDetalheInfo, EditarDetalhesImoveis, usuarioLogado, oUnidadePerInfo)
                    ' Messages are joined with no separator, so row texts run together unless each
                    ' message carries its own delimiter.
                    If OResultadoExecucao.Mensagem <> "" Then MsgErro = MsgErro + OResultadoExecucao.Mensagem
                    .MoveNext()
                End While
            End With
            ' The accumulated text is applied only when non-blank. When every save returned an
            ' empty message, the last result goes back as it is.
            If Trim(MsgErro) <> "" Then OResultadoExecucao.Mensagem = MsgErro
            Return OResultadoExecucao
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace for the caller.
            Throw
        End Try
    End Function

#End Region

End Class
