' Builds one service line of an NF-e (a det element with prod, ISSQN, PIS and COFINS groups) from
' the current row of a recordset. The constructor first registers tag-to-column mappings on the
' shared DicionarioNotaFiscal instance. It then has that dictionary copy row values into each
' group of ItemSchema and applies service-specific adjustments. Finally it derives from the
' Specified flags set along the way which groups get serialized. RetornaItemNFe hands back the
' finished object.
Option Explicit On

Imports Talledex.UAU.Fiscal.Utilitarios

Namespace NFe.Estrutura
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ItensNotaFiscalServicos
    ''' <summary>
    ''' The det object that every loader below writes into; ConfiguraTagXMLVisivel later reads the
    ''' Specified flags those loaders set on it.
    ''' </summary>
    Private ItemSchema As UAU.Fiscal.NFe.Classes.Serializar.TNFeInfNFeDet

    ''' <summary>
    ''' Registers, per XML group, which recordset column feeds each tag, on the singleton dictionary
    ''' that the loaders below also use. Every group except prod is added only while its flag on the
    ''' dictionary is false, and the flag is then set, so later items do not register the same
    ''' entries again. prod is removed first and then registered again on every call.
    ''' </summary>
    Private Sub CarregarDicionarioTagServicos()
        Dim oDic As DicionarioNotaFiscal = DicionarioNotaFiscal.GetInstanceDicionarioNFe
        Dim Dicionario As String = ""

        Dicionario = "det"
        If Not oDic(Dicionario) Then
            oDic.AddDicionario(Dicionario, "T", "nItem", "Num_infp")
            oDic(Dicionario) = True
        End If

        ' Detalhamento do produto.
        Dicionario = "prod"
        ' Removendo Dicionario da NF para nova inclusão
        oDic.RemoverDicionario(Dicionario)
        If Not oDic(Dicionario) Then
            oDic.AddDicionario(Dicionario, "T", "cProd", "NumProd_infp", True)
            oDic.AddDicionario(Dicionario, "T", "xProd", "DescrProd_infp", True)
            oDic.AddDicionario(Dicionario, "E", "CFOP", "CFOP_infp", False)
            oDic.AddDicionario(Dicionario, "T", "uCom", "Unid_infp")
            oDic.AddDicionario(Dicionario, "Q", "qCom", "Qtde_infp")
            oDic.AddDicionario(Dicionario, "V", "vUnCom", "ValUnit_infp")
            oDic.AddDicionario(Dicionario, "V", "vProd", "ValTotProd_infp")
            ' uTrib, qTrib and vUnTrib read the same columns as uCom, qCom and vUnCom, so the
            ' taxable unit, quantity and unit price always equal the commercial ones.
            oDic.AddDicionario(Dicionario, "T", "uTrib", "Unid_infp")
            oDic.AddDicionario(Dicionario, "Q", "qTrib", "Qtde_infp")
            oDic.AddDicionario(Dicionario, "V", "vUnTrib", "ValUnit_infp")
            oDic.AddDicionario(Dicionario, "V", "vDesc", "ValDesconto_infp")
            oDic(Dicionario) = True
        End If

        ' Imposto sobre servicos.
        Dicionario = "ISSQN"
        If Not oDic(Dicionario) Then
            oDic.AddDicionario(Dicionario, "V", "vBC", "ValBaseCalculoISS_inf", True)
            oDic.AddDicionario(Dicionario, "V", "vAliq", "PorcISS_inf", True)
            oDic.AddDicionario(Dicionario, "V", "vISSQN", "ValISS_inf", True)
            oDic.AddDicionario(Dicionario, "N", "cMunFG", "CodIBGE_cid")
            oDic.AddDicionario(Dicionario, "T", "cListServ", "CodFisc_nf")
            oDic.AddDicionario(Dicionario, "V", "vDeducao", "ValDeducoes_inf")
            oDic.AddDicionario(Dicionario, "V", "vDescIncond", "ValDesconto_infp")
            oDic.AddDicionario(Dicionario, "V", "vISSRet", "ValISSRetido_inf")
            oDic.AddDicionario(Dicionario, "E", "indISS", "ExigibilidadeISS_nfe")
            oDic.AddDicionario(Dicionario, "T", "cServico", "CNAE_nf")
            oDic.AddDicionario(Dicionario, "N", "cMun", "Emitente_CodIBGE_NfEnd")
            oDic.AddDicionario(Dicionario, "E", "indIncentivo", "IncentivoFiscalISS_nfe")
            oDic(Dicionario) = True
        End If

        ' Imposto pis OK
        Dicionario = "PIS"
        If Not oDic(Dicionario) Then
            ' PISAliq, PISNT and PISOutr are all filled from this one mapping, so the same four
            ' columns feed whichever subgroup the CST selects; COFINS below works the same way.
            oDic.AddDicionario(Dicionario, "E", "CST", "CSTPis_infp")
            oDic.AddDicionario(Dicionario, "V", "vBC", "ValBasePisDebito_infp", True)
            oDic.AddDicionario(Dicionario, "V", "pPIS", "PorcPisDebito_infp", True)
            oDic.AddDicionario(Dicionario, "V", "vPIS", "ValPisDebito_infp", True)
            oDic(Dicionario) = True
        End If

        ' Imposto cofins OK
        Dicionario = "COFINS"
        If Not oDic(Dicionario) Then
            oDic.AddDicionario(Dicionario, "E", "CST", "CSTCofins_infp")
            oDic.AddDicionario(Dicionario, "V", "vBC", "ValBaseCofinsDebito_infp", True)
            oDic.AddDicionario(Dicionario, "V", "pCOFINS", "PorcCofinsDebito_infp", True)
            oDic.AddDicionario(Dicionario, "V", "vCOFINS", "ValCofinsDebito_infp", True)
            oDic(Dicionario) = True
        End If

        oDic = Nothing
    End Sub

    ''' <summary>
    ''' Order matters. Mappings must exist before any loader runs. The xProd split in
    ''' CarregarParticularidadesDoServico needs prod already loaded. ConfiguraTagXMLVisivel must run
    ''' last because it reads the flags the earlier steps set. Every field is read from the
    ''' recordset's current row, and none of these steps moves it.
    ''' </summary>
    Public Sub New(ByVal rsServicos As UAUADODB.Recordset)
        Try
            ItemSchema = New UAU.Fiscal.NFe.Classes.Serializar.TNFeInfNFeDet

            CarregarDicionarioTagServicos()
            CarregarGruposDetalhamentoProduto(rsServicos)

            CarregarGrupoImpostoISSQN(rsServicos)
            CarregarGrupoImpostoPIS(rsServicos)
            CarregarGrupoImpostoCOFINS(rsServicos)

            CarregarParticularidadesDoServico(rsServicos)

            ConfiguraTagXMLVisivel()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function RetornaItemNFe() As UAU.Fiscal.NFe.Classes.Serializar.TNFeInfNFeDet
        Return ItemSchema
    End Function

    Private Sub CarregarGruposDetalhamentoProduto(ByVal rsConsulta As UAUADODB.Recordset)
        Dim oDicionario As DicionarioNotaFiscal = DicionarioNotaFiscal.GetInstanceDicionarioNFe
        Dim NomeGrupo = "det"

        ' nItem is loaded straight onto ItemSchema; the Boolean result of this call is not used.
        oDicionario.CarregarCamposDaTagNFeComDadosDoSistema(NomeGrupo, ItemSchema, rsConsulta)

        ' This flag is provisional: ConfiguraTagXMLVisivel later replaces it with
        ' prod.cProdSpecified.
        ItemSchema.prodSpecified = oDicionario.CarregarCamposDaTagNFeComDadosDoSistema("prod", ItemSchema.prod, rsConsulta)
    End Sub

    Private Sub CarregarGrupoImpostoISSQN(ByVal rsConsulta As UAUADODB.Recordset)
        Dim oDicionario As DicionarioNotaFiscal = DicionarioNotaFiscal.GetInstanceDicionarioNFe
        Dim NomeGrupo = "ISSQN"
        Dim Imposto As UAU.Fiscal.NFe.Classes.Serializar.TNFeInfNFeDetImposto

        Imposto = ItemSchema.imposto
        ' The loader's result is discarded here; whether ISSQN is emitted is decided later from
        ' ISSQN.vBCSpecified alone.
        oDicionario.CarregarCamposDaTagNFeComDadosDoSistema(NomeGrupo, Imposto.ISSQN, rsConsulta)
    End Sub

    Private Sub ConfiguraTagXMLVisivel()
        ' ISSQN is emitted only when its base value vBC was filled, whatever the other ISSQN tags
        ' hold.
        ItemSchema.imposto.ISSQNSpecified = ItemSchema.imposto.ISSQN.vBCSpecified

        ' A tax group is emitted when any of its subgroups was marked as filled; the imposto
        ' wrapper is then emitted if any of the three groups is.
        ItemSchema.imposto.PISSpecified = ItemSchema.imposto.PIS.PISAliqSpecified Or _
                                          ItemSchema.imposto.PIS.PISNTSpecified Or _
                                          ItemSchema.imposto.PIS.PISOutrSpecified Or _
                                          ItemSchema.imposto.PIS.PISQtdeSpecified

        ItemSchema.imposto.COFINSSpecified = ItemSchema.imposto.COFINS.COFINSAliqSpecified Or _
                                             ItemSchema.imposto.COFINS.COFINSNTSpecified Or _
                                             ItemSchema.imposto.COFINS.COFINSOutrSpecified Or _
                                             ItemSchema.imposto.COFINS.COFINSQtdeSpecified

        ItemSchema.impostoSpecified = ItemSchema.imposto.ISSQNSpecified Or _
                                      ItemSchema.imposto.COFINSSpecified Or _
                                      ItemSchema.imposto.PISSpecified

        ' Overrides the flag from CarregarGruposDetalhamentoProduto: prod is emitted exactly when
        ' cProd was filled.
        ItemSchema.prodSpecified = ItemSchema.prod.cProdSpecified
    End Sub

    Private Sub CarregarGrupoImpostoPIS(ByVal rsConsulta As UAUADODB.Recordset)
        Try
            Dim CST As String

            CST = ParaString(rsConsulta.Fields("CSTPis_infp").Value)

            ' Skips PIS when the CST is not one of 04, 06, 07, 08 or 09 and the debit value is
            ' zero. Example: CST 01 with ValPisDebito_infp 0 exits here. CST 04 with 0 continues
            ' and fills PISNT. CST 01 with 12.50 continues and fills PISAliq.
            If CST <> "04" AndAlso _
               CST <> "06" AndAlso _
               CST <> "07" AndAlso _
               CST <> "08" AndAlso _
               CST <> "09" AndAlso _
               ParaDecimal(rsConsulta.Fields("ValPisDebito_infp").Value) = 0 Then
                Exit Sub
            End If

            Dim oDicionario As DicionarioNotaFiscal = DicionarioNotaFiscal.GetInstanceDicionarioNFe
            ' A CST outside the listed codes fills no PIS subgroup, so ConfiguraTagXMLVisivel
            ' leaves the whole group out.
            Select Case CST
                Case "01", "02"
                    ItemSchema.imposto.PIS.PISAliqSpecified = oDicionario.CarregarCamposDaTagNFeComDadosDoSistema("PIS", ItemSchema.imposto.PIS.PISAliq, rsConsulta)
                Case "04", "06", "07", "08", "09"
                    ItemSchema.imposto.PIS.PISNTSpecified = oDicionario.CarregarCamposDaTagNFeComDadosDoSistema("PIS", ItemSchema.imposto.PIS.PISNT, rsConsulta)
                Case "99"
                    ItemSchema.imposto.PIS.PISOutrSpecified = oDicionario.CarregarCamposDaTagNFeComDadosDoSistema("PIS", ItemSchema.imposto.PIS.PISOutr, rsConsulta)
            End Select
            oDicionario = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CarregarGrupoImpostoCOFINS(ByVal rsConsulta As UAUADODB.Recordset)
        Try
            Dim CST As String

            CST = ParaString(rsConsulta.Fields("CSTCofins_infp").Value)

            ' Same rule as PIS, using CSTCofins_infp and ValCofinsDebito_infp: a zero debit keeps
            ' the group only for codes 04, 06, 07, 08 and 09.
            If CST <> "04" AndAlso _
               CST <> "06" AndAlso _
               CST <> "07" AndAlso _
               CST <> "08" AndAlso _
               CST <> "09" AndAlso _
               ParaDecimal(rsConsulta.Fields("ValCofinsDebito_infp").Value) = 0 Then
                Exit Sub
            End If

            Dim oDicionario As DicionarioNotaFiscal = DicionarioNotaFiscal.GetInstanceDicionarioNFe
            ' 01/02 fill COFINSAliq, the codes 04 to 09 listed fill COFINSNT and 99 fills
            ' COFINSOutr; any other code fills none.
            Select Case CST
                Case "01", "02"
                    ItemSchema.imposto.COFINS.COFINSAliqSpecified = oDicionario.CarregarCamposDaTagNFeComDadosDoSistema("COFINS", ItemSchema.imposto.COFINS.COFINSAliq, rsConsulta)
                Case "04", "06", "07", "08", "09"
                    ItemSchema.imposto.COFINS.COFINSNTSpecified = oDicionario.CarregarCamposDaTagNFeComDadosDoSistema("COFINS", ItemSchema.imposto.COFINS.COFINSNT, rsConsulta)
                Case "99"
                    ItemSchema.imposto.COFINS.COFINSOutrSpecified = oDicionario.CarregarCamposDaTagNFeComDadosDoSistema("COFINS", ItemSchema.imposto.COFINS.COFINSOutr, rsConsulta)
            End Select
            oDicionario = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CarregarParticularidadesDoServico(ByVal rsConsulta As UAUADODB.Recordset)
        Try
            Dim PosicaoNoMeio As Integer
            Dim i As Integer

            ' xProd must already hold a value, since Length is read from it here.
            If ItemSchema.prod.xProd.Length > 120 Then
                ' The search runs backwards from index 119 for the last space within the first 120
                ' characters; with no space the cut stays at 120. Example: a 150-character
                ' description whose last such space is at index 95 keeps characters 0 to 94 in
                ' xProd and moves characters 95 onward, trimmed, to infAdProd.
                PosicaoNoMeio = 120

                'Preenche a tag infAdProd para que a descrição do produto não ultrapasse 120 caracteres
                For i = 119 To 0 Step -1
                    If ItemSchema.prod.xProd.Substring(i, 1) = " " Then
                        PosicaoNoMeio = i
                        Exit For
                    End If
                Next

                ' The remainder is taken before xProd is shortened, because the next step
                ' overwrites the source string.
                ItemSchema.infAdProd = ItemSchema.prod.xProd.Substring(PosicaoNoMeio).Trim
                ItemSchema.infAdProdSpecified = True
                ItemSchema.prod.xProd = ItemSchema.prod.xProd.Substring(0, PosicaoNoMeio).Trim
            End If

            'Preenche as tags que NÃO são enviadas
            ItemSchema.prod.NCMSpecified = NFUtilitarios.FormatarValorNFe("00", "T"c, ItemSchema.prod.NCM, Nothing, False, 2, -1, -1, "yyyy-MM-dd")
            ' cEAN and cEANTrib are marked present with empty values, so they serialize as empty
            ' tags rather than being left out.
            ItemSchema.prod.cEANTribSpecified = True
            ItemSchema.prod.cEANTrib = String.Empty
            ItemSchema.prod.cEANSpecified = True
            ItemSchema.prod.cEAN = String.Empty

            ' CBool needs a value convertible to Boolean, so a null Estrangeiro_nf raises an
            ' exception here.
            If CBool(rsConsulta.Fields("Estrangeiro_nf").Value) Then
                'TMASAPLI-9278 AJUSTE PARA EMISSÃO DAS TAGS CPAIS E CMUFG QDO CLIENTE ESTRANGEIRO
                ItemSchema.imposto.ISSQN.cMunFGSpecified = NFUtilitarios.FormatarValorNFe(9999999, "N"c, ItemSchema.imposto.ISSQN.cMunFG, Nothing, False, 2, -1, -1, "yyyy-MM-dd")
                ' The country code comes from CodNacao_cid and is converted to the Tpais
                ' enumeration.
                ItemSchema.imposto.ISSQN.cPaisSpecified = NFUtilitarios.FormatarValorNFe(rsConsulta.Fields("CodNacao_cid").Value, "E"c, ItemSchema.imposto.ISSQN.cPais, GetType(UAU.Fiscal.NFe.Classes.Serializar.Tpais), False, 2, -1, -1, "yyyy-MM-dd")
            End If

            ' Freight, insurance and other charges are written as the literal text "0.00" for
            ' every item, regardless of the recordset.
            ItemSchema.prod.vFrete = "0.00"
            ItemSchema.prod.vSeg = "0.00"
            ItemSchema.prod.vOutro = "0.00"
            'Preenche a tag indTot para que o xml possa ser carregado no sistema de destino.
            ItemSchema.prod.indTot = UAU.Fiscal.NFe.Classes.Serializar.TNFeInfNFeDetProdIndTot.ProdIndTot_1
            ItemSchema.prod.indTotSpecified = True
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
End Namespace
