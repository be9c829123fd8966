' Builds a TNFe electronic invoice (NF-e) object for one stored fiscal note, identified by company
' and note number, and reports whether it could be assembled. The constructor queries the note
' together with its items and registers column-to-tag mappings in the shared DicionarioNotaFiscal.
' It then fills the header groups, adds one item per record, fills the totals and footer groups
' and the authorised-XML list, and propagates Specified flags up to the parent groups. A last pass
' applies defaults, padding, truncation and cross-field rules. Every step writes into the single
' NFeSchema instance, so the call order inside the constructor matters.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Repositorio


Namespace NFe.Estrutura
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class NotaFiscal
        ''' <summary>
        ''' Root of the document being built. It is created in the constructor and then mutated in
        ''' place by every loader method, and RetornaNFe hands it out as is.
        ''' </summary>
        Private NFeSchema As TNFe
        ''' <summary>
        ''' Layout version passed to the constructor. It is stored before
        ''' CriarDicionarioDaNotaFiscalNFe runs because that method reads it to choose between the
        ''' dhEmi/dhSaiEnt and the dEmi/dSaiEnt date mappings.
        ''' </summary>
        Private VersaoNFeValue As TVerNFe
        ''' <summary>
        ''' Set to True only when the constructor reaches its final step. Every early Return leaves
        ''' it False.
        ''' </summary>
        Private _NFeValida As Boolean
        ''' <summary>
        ''' Accumulates pending-issue text. It is set on an empty query result and appended to with
        ''' each invalid item's own message.
        ''' </summary>
        Private _MensagemPendencias As String


#Region "Criar Dicionário"
        ''' <summary>
        ''' Registers, for each NF-e tag group, which recordset column feeds which XML field and
        ''' with which format code. CarregarCamposDaTagNFeComDadosDoSistema later looks these
        ''' entries up by the same tag names, so a tag name must match exactly in both places.
        ''' </summary>
        Private Sub CriarDicionarioDaNotaFiscalNFe()
            ' Each tag is registered only once, because of the DicionarioTagConcluido guard. If the
            ' same dictionary instance serves several notes, the mappings stay as the first
            ' registering instance left them. That includes the version-dependent date fields
            ' below.
            Dim DicionarioNFe As DicionarioNotaFiscal = DicionarioNotaFiscal.GetInstanceDicionarioNFe
            Dim TagXML As String = ""

            ' The Id attribute is fed from ChaveNFe_nfe, the same column that feeds ide.cDV
            ' further down. CarregarParticularidadesNFe later prefixes Id with "NFe" and cuts cDV
            ' down to the key's last character.
            TagXML = "infNFe"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "T"c, "Id", "ChaveNFe_nfe", False)
                DicionarioNFe.DicionarioTagConcluido(TagXML) = True
            End If

            TagXML = "ide"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "E"c, "cUF", "Emitente_UF_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "N"c, "cNF", "Num_nf", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "natOp", "NaturezaOperacaoNFe_nfe", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "mMod", "CodModelo_mnf", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "serie", "Serie_nf", False)
                DicionarioNFe.AddDicionario(TagXML, "N"c, "nNF", "NumNfAux_nf", False)
                ' Versions 3.10 and 4.00 map the emission and exit dates to the date-time fields
                ' dhEmi/dhSaiEnt. Any other version uses the date-only dEmi/dSaiEnt. Because of
                ' the once-only guard, whichever version registers "ide" first fixes this choice
                ' for the shared dictionary.
                If VersaoNFeValue = TVerNFe.Versao3_10 OrElse VersaoNFeValue = TVerNFe.Versao4_00 Then
                    DicionarioNFe.AddDicionario(TagXML, "U"c, "dhEmi", "DataEmis_nf", False, -5)
                    DicionarioNFe.AddDicionario(TagXML, "U"c, "dhSaiEnt", "DataSaiEnt_nf", False, -5)
                Else
                    DicionarioNFe.AddDicionario(TagXML, "D"c, "dEmi", "DataEmis_nf", False)
                    DicionarioNFe.AddDicionario(TagXML, "D"c, "dSaiEnt", "DataSaiEnt_nf", False)
                End If
                ' hSaiEnt is fed from the emission date column DataEmis_nf, not from
                ' DataSaiEnt_nf.
                DicionarioNFe.AddDicionario(TagXML, "H"c, "hSaiEnt", "DataEmis_nf", False)
                DicionarioNFe.AddDicionario(TagXML, "N"c, "cMunFG", "CodIBGE_PracaPag", False)
                DicionarioNFe.AddDicionario(TagXML, "N"c, "finNFe", "FinalidadeNFe_nfe", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "cDV", "ChaveNFe_nfe", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "indFinal", "ConsumidorFinal_nf", False)
                DicionarioNFe.DicionarioTagConcluido(TagXML) = True

            End If

            TagXML = "emit"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                ' The document number and the element-name choice (CPF or CNPJ) come from two
                ' separate columns. CarregarParticularidadesNFe pads the number to 14 or 11 digits
                ' according to the element name loaded here.
                DicionarioNFe.AddDicionario(TagXML, "M"c, "CpfCnpj", "Emitente_CNPJ_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "CpfCnpjElementName", "Emitente_TipoPes_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xNome", "Emitente_Desc_emp", False)
                ' The trade name xFant reuses the same column as the legal name xNome.
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xFant", "Emitente_Desc_emp", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "IE", "Emitente_InscrEst_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "IM", "Emitente_InscrMunic_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "N"c, "IEST", "IESubst_nf", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "CNAE", "CNAE_nf_Formatado", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "CRT", "CRT_nfe", False)
                DicionarioNFe.DicionarioTagConcluido(TagXML) = True
            End If

            TagXML = "enderEmit"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xLgr", "Emitente_Endereco_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "nro", "Emitente_NumEnd_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xCpl", "Emitente_Compl_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xBairro", "Emitente_Bairro_NfEnd")
                DicionarioNFe.AddDicionario(TagXML, "N"c, "cMun", "Emitente_CodIBGE_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xMun", "Emitente_Cidade_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "UF", "Emitente_UF_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "M"c, "CEP", "Emitente_CEP_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "cPais", "Emitente_CodNacao", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "xPais", "Emitente_DescrNacao", False)
                DicionarioNFe.AddDicionario(TagXML, "N"c, "fone", "Emitente_Fone_emp", False)
                DicionarioNFe.DicionarioTagConcluido(TagXML) = True
            End If

            TagXML = "dest"
            'CNPJ / CPF / idEstrangeiro
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "M"c, "CpfCnpj", "Destinatario_CNPJ_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "CpfCnpjElementName", "Destinatario_TipoPes_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xNome", "Destinatario_Nome_pes", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "IE", "Destinatario_InscrEst_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "IM", "Destinatario_InscrMunic_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "ISUF", "Destinatario_InsSuframa_pj", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "email", "Destinatario_Email_pes", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "indIEDest", "TipoContribuinteICMS_nf", False)
                DicionarioNFe.DicionarioTagConcluido(TagXML) = True
            End If

            TagXML = "enderDest"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xLgr", "Destinatario_Endereco_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "nro", "Destinatario_NumEnd_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xCpl", "Destinatario_Compl_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xBairro", "Destinatario_Bairro_NfEnd", False, 50)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "cPais", "Destinatario_CodNacao", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xPais", "Destinatario_DescrNacao", False)
                DicionarioNFe.AddDicionario(TagXML, "N"c, "cMun", "Destinatario_CodIBGE_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xMun", "Destinatario_Cidade_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "UF", "Destinatario_UF_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "M"c, "CEP", "Destinatario_CEP_NfEnd", False)
                DicionarioNFe.DicionarioTagConcluido(TagXML) = True
            End If

            TagXML = "retirada"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "M"c, "CpfCnpj", "Retirada_CNPJ_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "CpfCnpjElementName", "Retirada_TipoPes_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xLgr", "Retirada_Endereco_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "N"c, "nro", "Retirada_NumEnd_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xCpl", "Retirada_Compl_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xBairro", "Retirada_Bairro_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "N"c, "cMun", "Retirada_CodIBGE_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xMun", "Retirada_Cidade_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "UF", "Retirada_UF_NfEnd", False)

                DicionarioNFe.DicionarioTagConcluido(TagXML) = True
            End If

            TagXML = "entrega"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "M"c, "CpfCnpj", "Entrega_CNPJ_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "CpfCnpjElementName", "Entrega_TipoPes_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xLgr", "Entrega_Endereco_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "N"c, "nro", "Entrega_NumEnd_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xCpl", "Entrega_Compl_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xBairro", "Entrega_Bairro_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "N"c, "cMun", "Entrega_CodIBGE_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xMun", "Entrega_Cidade_NfEnd", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "UF", "Entrega_UF_NfEnd", False)

                DicionarioNFe.DicionarioTagConcluido(TagXML) = True
            End If

            ' Every ICMSTot field is registered with the boolean argument True, unlike the
            ' identification and address fields. Rows in the other groups differ only in the tag
            ' and column, so new total fields should follow the same pattern as their neighbours.
            TagXML = "ICMSTot"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vBC", "ValBaseIcms_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vICMS", "ValIcms_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vICMSDeson", "ValCMSDesonerado_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vFCP", "ValFCP", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vBCST", "ValBaseIcmsSub_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vST", "ValIcmsSub_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vFCPST", "ValFCPST", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vFCPSTRet", "ValFCPSTRet", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vProd", "ValTotProd_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vFrete", "ValFrete_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vSeg", "ValSeguro_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vDesc", "ValDesconto_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vIPI", "ValIpi_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vIPIDevol", "ValIPIDevol", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vPIS", "ValPisDebito_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vCOFINS", "ValCofinsDebito_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vOutro", "ValDespAcess_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vNF", "ValTotalNF", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vICMSUFDest", "ValICMSUFDest_nftp", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vFCPUFDest", "vFCPUFDestTotal", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vICMSUFRemet", "vICMSUFRemetTotal", True)

                DicionarioNFe.DicionarioTagConcluido(TagXML) = True
            End If

            TagXML = "infAdic"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "T"c, "infCpl", "Obs_nf", False)

                DicionarioNFe.DicionarioTagConcluido(TagXML) = True
            End If

            TagXML = "transp"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "E"c, "modFrete", "Frete_nft", False)
            End If

            TagXML = "transporta"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xNome", "Transporte_Nome_pes", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "CpfCnpjElementName", "Transporte_Tipo_pes", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "CpfCnpj", "Transporte_Cpf_pes", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xEnder", "Transporte_Ender_pes")
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xMun", "Transporte_Cidade_pes", False)
                DicionarioNFe.AddDicionario(TagXML, "E"c, "UF", "Transporte_Uf_pes", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "IE", "Transporte_Inscrest_pes", False)
            End If


            TagXML = "ISSQNtot"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vServ", "ISSQNTotValTotal", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vBC", "ISSQNTotValBaseISS", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vISS", "ISSQNTotValISS", True)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vPIS", "ISSQNTotValPis", False)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vCOFINS", "ISSQNTotValCofins", False)
                ' The ISSQN competence date dCompet is fed from the emission date column.
                DicionarioNFe.AddDicionario(TagXML, "D"c, "dCompet", "DataEmis_nf", False)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vDeducao", "ISSQNTotValDeducoes", False)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vDescIncond", "ISSQNTotValDesc", False)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vISSRet", "ISSQNTotValISSRetido", False)
                DicionarioNFe.DicionarioTagConcluido(TagXML) = True
            End If

            TagXML = "retTrib"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vRetPIS", "ValPIS_nfts", False)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vRetCOFINS", "ValCOFINS_nfts", False)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vRetCSLL", "ValCSSL_nfts", False)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vBCIRRF", "ValBaseCalculoIRRF_nfts", False)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vIRRF", "ValIRRF_nfts", False)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vBCRetPrev", "ValBaseCalculoINSS_nfts", False)
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vRetPrev", "ValINSS_nfts", False)

                DicionarioNFe.DicionarioTagConcluido(TagXML) = True
            End If

            TagXML = "detPag"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                DicionarioNFe.AddDicionario(TagXML, "E"c, "indPag", "IndPag_nf", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "tPag", "MeioPagamento_nf", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xPag", "DescrMeioPagamento_nf", False)
                ' vPag is fed from the note total ValTotalNF. CarregarParticularidadesNFe later
                ' zeroes it when tPag is "90".
                DicionarioNFe.AddDicionario(TagXML, "V"c, "vPag", "ValTotalNF", True)

                DicionarioNFe.DicionarioTagConcluido(TagXML) = True
            End If

            TagXML = "infRespTec"
            If Not DicionarioNFe.DicionarioTagConcluido(TagXML) Then
                ' These columns are read from the technical-responsible recordset, not from the
                ' note recordset, because CarregarGrupoRodapeNotaFiscal passes
                ' rsResponsavelTecnico for this tag.
                DicionarioNFe.AddDicionario(TagXML, "T"c, "CNPJ", "cnpjSoftHouse", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "xContato", "nmCont", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "email", "email", False)
                DicionarioNFe.AddDicionario(TagXML, "T"c, "fone", "telefone", False)

                DicionarioNFe.DicionarioTagConcluido(TagXML) = True
            End If
        End Sub
#End Region
        ''' <summary>
        ''' Makes each parent group serialisable whenever any of its child groups is, by ORing child
        ''' Specified flags into the parent flags. Because the ORs are applied in sequence, a child
        ''' flag has to be final before it is folded into its parent. That is why total and
        ''' emit/dest are completed before infNFeSpecified absorbs them. It must run after all
        ''' loaders that set child flags.
        ''' </summary>
        Private Sub ConfiguraTagXMLVisivel(Optional enviarCamposReforma As Boolean = False)

            NFeSchema.infNFeSpecified = NFeSchema.infNFeSpecified Or NFeSchema.infNFe.transpSpecified

            'Totais
            NFeSchema.infNFe.total.ISSQNtotSpecified = NFeSchema.infNFe.total.ISSQNtot.vBCSpecified
            NFeSchema.infNFe.totalSpecified = NFeSchema.infNFe.totalSpecified Or NFeSchema.infNFe.total.retTribSpecified
            NFeSchema.infNFe.totalSpecified = NFeSchema.infNFe.totalSpecified Or NFeSchema.infNFe.total.ISSQNtotSpecified
            NFeSchema.infNFe.totalSpecified = NFeSchema.infNFe.totalSpecified Or NFeSchema.infNFe.total.ICMSTotSpecified
            NFeSchema.infNFe.totalSpecified = NFeSchema.infNFe.totalSpecified Or NFeSchema.infNFe.total.retTribSpecified
            ' With the reform option on, the IS, IBS/CBS and vNFTot totals can make the total
            ' group visible. With it off, they are forced hidden even if a loader had set them.
            If enviarCamposReforma Then
                NFeSchema.infNFe.totalSpecified = NFeSchema.infNFe.totalSpecified Or NFeSchema.infNFe.total.ISTotSpecified
                NFeSchema.infNFe.totalSpecified = NFeSchema.infNFe.totalSpecified Or NFeSchema.infNFe.total.IBSCBSTotSpecified
                NFeSchema.infNFe.totalSpecified = NFeSchema.infNFe.totalSpecified Or NFeSchema.infNFe.total.vNFTotSpecified
            Else
                NFeSchema.infNFe.total.ISTotSpecified = False
                NFeSchema.infNFe.total.IBSCBSTotSpecified = False
                NFeSchema.infNFe.total.vNFTotSpecified = False
            End If

            ' total is folded into infNFe only after every total subgroup, including the reform
            ' ones, has been folded into total.
            NFeSchema.infNFeSpecified = NFeSchema.infNFeSpecified Or NFeSchema.infNFe.totalSpecified

            'retirada
            NFeSchema.infNFeSpecified = NFeSchema.infNFeSpecified Or NFeSchema.infNFe.retiradaSpecified
            NFeSchema.infNFeSpecified = NFeSchema.infNFeSpecified Or NFeSchema.infNFe.infAdicSpecified

            NFeSchema.infNFeSpecified = NFeSchema.infNFeSpecified Or NFeSchema.infNFe.ideSpecified
            NFeSchema.infNFeSpecified = NFeSchema.infNFeSpecified Or NFeSchema.infNFe.entregaSpecified
            NFeSchema.infNFeSpecified = NFeSchema.infNFeSpecified Or NFeSchema.infNFe.detSpecified

            'Emitente
            NFeSchema.infNFe.emitSpecified = NFeSchema.infNFe.emitSpecified Or NFeSchema.infNFe.emit.enderEmitSpecified
            NFeSchema.infNFeSpecified = NFeSchema.infNFeSpecified Or NFeSchema.infNFe.emitSpecified
            'Destinatário
            NFeSchema.infNFe.destSpecified = NFeSchema.infNFe.destSpecified Or NFeSchema.infNFe.dest.enderDestSpecified
            NFeSchema.infNFe.transpSpecified = NFeSchema.infNFe.transpSpecified Or NFeSchema.infNFe.transp.transportaSpecified
            NFeSchema.infNFeSpecified = NFeSchema.infNFeSpecified Or NFeSchema.infNFe.transpSpecified
            NFeSchema.infNFeSpecified = NFeSchema.infNFeSpecified Or NFeSchema.infNFe.destSpecified

            'pagamentos
            NFeSchema.infNFe.pagSpecified = NFeSchema.infNFeSpecified Or NFeSchema.infNFe.pagSpecified
            NFeSchema.infNFeSpecified = NFeSchema.infNFeSpecified Or NFeSchema.infNFe.infRespTecSpecified
            NFeSchema.infNFeSpecified = NFeSchema.infNFeSpecified Or NFeSchema.infNFe.autXMLSpecified

        End Sub

        ''' <summary>
        ''' Assembles the whole document, loading in this order: header, items, footer, authorised
        ''' XML list, visibility flags, then the final adjustments. Invalid data ends the
        ''' constructor early with NFeValida False. Any exception is rethrown unchanged.
        ''' </summary>
        Public Sub New(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, ByVal TipoNF As TipoNotaFiscais, ByVal VersaoNFe As TVerNFe)
            'Nova Notas Fiscais
            Dim GerNFe_nf As New GerNotaFiscal
            Dim ItensNotaFiscal_nf As ItensNotaFiscal = Nothing


            Try
                'A NfeSchema deve ser carregada com a Tag Raiz pois será utilizada nos métodos de Carregagemcom a o próprio NFeShema
                VersaoNFeValue = VersaoNFe
                NFeSchema = New TNFe
                ' The version is written into infNFe.versao through FormatarValorNFe with the enum
                ' type. Its return value becomes versaoSpecified.
                NFeSchema.infNFe.versaoSpecified = FormatarValorNFe(VersaoNFe, "E"c, NFeSchema.infNFe.versao, GetType(TVerNFe))

                'Carregar Cabeçalho da tag <NFe> com as informações necessária
                Dim Rs_NotaFiscal As UAUADODB.Recordset = GerNFe_nf.ConsultarNotaFiscalEstadualComItens(Empresa_nf, Num_nf, TipoNF)

                ' An empty query leaves NFeSchema as a fresh, unfilled TNFe and records a message
                ' naming the company and note number.
                If Rs_NotaFiscal.EOF Then
                    MensagemPendencias = String.Format("Não existem valores preenchidos para a NFe da empresa [ {0} ] e código [ {1} ]", Empresa_nf, Num_nf)
                    _NFeValida = False
                    Return
                End If

                If Not PreValidacaoNfe(Rs_NotaFiscal) Then
                    _NFeValida = False
                    Return
                End If

                Dim GerConfiguracoes As New GerConfiguracoesUAU
                ' The reform (IBS/CBS/IS) fields are sent only when the stored general setting
                ' equals "Sim" exactly. Any other value leaves them off. The same flag is passed
                ' to every item, to the footer and to the visibility step.
                Dim enviarCamposReforma As Boolean = GerConfiguracoes.ConsultarConfigGerais("ConfGeral", "WEnviarValoresCBSIBSNFeNFSe", "Nao") = "Sim"

                ' The dictionary must be populated before the first
                ' CarregarCamposDaTagNFeComDadosDoSistema call, and the header is read from the
                ' current, first record before the item loop advances the cursor.
                CriarDicionarioDaNotaFiscalNFe()
                CarregarGrupoCabecarioNotaFiscal(Rs_NotaFiscal)

                ' Each record is one item. A valid item is appended to det. An invalid one
                ' contributes its MensagemPendencias text, and because &= on an unset string
                ' yields the appended text, the first message needs no initialisation.
                While Not Rs_NotaFiscal.EOF
                    ItensNotaFiscal_nf = New ItensNotaFiscal(Rs_NotaFiscal, enviarCamposReforma)

                    If ItensNotaFiscal_nf.NFeValida Then
                        NFeSchema.infNFe.det.Add(ItensNotaFiscal_nf.RetornaItemNFe)
                    Else
                        MensagemPendencias &= ItensNotaFiscal_nf.MensagemPendencias
                    End If

                    Rs_NotaFiscal.MoveNext()
                End While

                ' A single rejected item makes the whole note invalid, because det then holds
                ' fewer entries than the recordset has rows. For example, 3 rows with 1 invalid
                ' item give Count 2 against RecordCount 3. The partly filled schema is left as is.
                If NFeSchema.infNFe.det.Count <> Rs_NotaFiscal.RecordCount Then
                    _NFeValida = False
                    Return
                End If
                NFeSchema.infNFe.detSpecified = NFeSchema.infNFe.det.Count > 0

                ' The item loop leaves the cursor at EOF. The footer and the final adjustments
                ' read note-level columns, so the cursor is rewound to the first record first.
                Rs_NotaFiscal.MoveFirst()
                Dim Rs_ResponsavelTecnico As UAUADODB.Recordset = GerNFe_nf.ConsultarResponsavelTecnico(Empresa_nf)
                ' The footer must run after the items because CarregarTotaisReformaTributaria
                ' scans det for IBS/CBS and IS groups and sums their vItem values.
                CarregarGrupoRodapeNotaFiscal(Rs_NotaFiscal, Rs_ResponsavelTecnico, enviarCamposReforma)
                CarregarGrupoAutXML(Empresa_nf, Num_nf)
                ' Visibility is recomputed after all loaders. CarregarParticularidadesNFe runs
                ' last because it reads flags set by the footer, such as tpNFDebitoSpecified, and
                ' overrides some of them.
                ConfiguraTagXMLVisivel(enviarCamposReforma)
                CarregarParticularidadesNFe(Rs_NotaFiscal)

                _NFeValida = True

            Catch ex As Exception
                ' Rethrown unchanged, so a failure inside construction leaves no instance for the
                ' caller.
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' True only after every construction step has succeeded. Check it before using RetornaNFe.
        ''' </summary>
        Public ReadOnly Property NFeValida() As Boolean
            Get
                Return _NFeValida
            End Get
        End Property

        ''' <summary>
        ''' Read-write so the constructor can append messages through the property. It may hold item
        ''' messages even when the note-level check succeeded.
        ''' </summary>
        Public Property MensagemPendencias() As String
            Get
                Return _MensagemPendencias
            End Get
            Set(ByVal value As String)
                _MensagemPendencias = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the schema object the constructor built. When NFeValida is False it may be empty
        ''' or only partly filled.
        ''' </summary>
        Public Function RetornaNFe() As TNFe
            Return NFeSchema
        End Function

        ''' <summary>
        ''' Checked right after the empty-result test. A False result makes the constructor stop
        ''' with NFeValida False. Exceptions are rethrown to the caller.
        ''' </summary>
        Protected Function PreValidacaoNfe(ByVal rsNotaFiscal As UAUADODB.Recordset) As Boolean
            Try
                Return True
            Catch exc As Exception
                Throw exc
            End Try
        End Function

#Region "Grupo Cabeçalho"
        ''' <summary>
        ''' Loads the identification, parties, address, pickup, delivery and payment groups from the
        ''' first note record. Each dictionary call returns whether anything was loaded, and that
        ''' result becomes the group's Specified flag.
        ''' </summary>
        Private Sub CarregarGrupoCabecarioNotaFiscal(ByVal rsNotaFiscal As UAUADODB.Recordset)

            Dim DicionarioNFe As DicionarioNotaFiscal = DicionarioNotaFiscal.GetInstanceDicionarioNFe
            NFeSchema.infNFeSpecified = DicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("infNFe", NFeSchema.infNFe, rsNotaFiscal)
            NFeSchema.infNFe.ideSpecified = DicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("ide", NFeSchema.infNFe.ide, rsNotaFiscal)
            NFeSchema.infNFe.emitSpecified = DicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("emit", NFeSchema.infNFe.emit, rsNotaFiscal)
            NFeSchema.infNFe.emit.enderEmitSpecified = DicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("enderEmit", NFeSchema.infNFe.emit.enderEmit, rsNotaFiscal)

            NFeSchema.infNFe.destSpecified = DicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("dest", NFeSchema.infNFe.dest, rsNotaFiscal)
            NFeSchema.infNFe.dest.enderDestSpecified = DicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("enderDest", NFeSchema.infNFe.dest.enderDest, rsNotaFiscal)

            NFeSchema.infNFe.retiradaSpecified = DicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("retirada", NFeSchema.infNFe.retirada, rsNotaFiscal)
            NFeSchema.infNFe.entregaSpecified = DicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("entrega", NFeSchema.infNFe.entrega, rsNotaFiscal)

            ' Exactly one pag holding one detPag is always added. Its indPag, tPag and vPag flags
            ' are forced True before loading, so those three fields are emitted even if the
            ' dictionary finds nothing for them.
            Dim pag As New TNFeInfNFePag
            Dim detPag As New TNFeInfNFePagDetPag
            detPag.indPagSpecified = True
            detPag.tPagSpecified = True
            detPag.vPagSpecified = True
            pag.detPagSpecified = DicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("detPag", detPag, rsNotaFiscal)
            pag.detPag.Add(detPag)
            NFeSchema.infNFe.pag.Add(pag)

            ' Only the local reference is cleared. The shared dictionary instance stays available
            ' to the other loaders.
            DicionarioNFe = Nothing
        End Sub
#End Region

        ''' <summary>
        ''' Loads the ICMS totals and the credit/debit note type codes, builds the reform totals
        ''' when enabled, then loads transport, additional information and the technical-responsible
        ''' group.
        ''' </summary>
        Private Sub CarregarGrupoRodapeNotaFiscal(ByVal rsNotaFiscal As UAUADODB.Recordset, ByVal rsResponsavelTecnico As UAUADODB.Recordset, Optional enviarCamposReforma As Boolean = False)

            Dim DicionarioNFe As DicionarioNotaFiscal = DicionarioNotaFiscal.GetInstanceDicionarioNFe

            NFeSchema.infNFe.total.ICMSTotSpecified = DicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("ICMSTot", NFeSchema.infNFe.total.ICMSTot, rsNotaFiscal)
            ' For credit and debit notes, the interstate-share, single-phase ICMS and vTotTrib
            ' totals are hidden, whatever the dictionary loaded for them.
            If NFeSchema.infNFe.ide.finNFe = TFinNFe.NFeNotaCredito OrElse NFeSchema.infNFe.ide.finNFe = TFinNFe.NFeNotaDebito Then
                NFeSchema.infNFe.total.ICMSTot.vFCPUFDestSpecified = False
                NFeSchema.infNFe.total.ICMSTot.vICMSUFDestSpecified = False
                NFeSchema.infNFe.total.ICMSTot.vICMSUFRemetSpecified = False

                NFeSchema.infNFe.total.ICMSTot.qBCMonoSpecified = False
                NFeSchema.infNFe.total.ICMSTot.vICMSMonoSpecified = False

                NFeSchema.infNFe.total.ICMSTot.qBCMonoRetenSpecified = False
                NFeSchema.infNFe.total.ICMSTot.vICMSMonoRetenSpecified = False
                NFeSchema.infNFe.total.ICMSTot.vqBCMonoRetSpecified = False
                NFeSchema.infNFe.total.ICMSTot.vICMSMonoRetSpecified = False
                NFeSchema.infNFe.total.ICMSTot.vTotTribSpecified = False
            End If

            ' The reform totals are built from the items already in det, so this call depends on
            ' the constructor having run the item loop first.
            If enviarCamposReforma Then
                ' Camppos de totais para IBS/CBS
                ' Verifica de existem itens no vetor com informações de IBS/CBS prenchido para preencher a tag
                CarregarTotaisReformaTributaria(rsNotaFiscal)
            End If

            ' The stored type code is padded to two digits before matching. For example, 3 becomes
            ' "03" and maps to Retorno. A code outside "01" to "05" leaves tpNFCredito at its
            ' current value, but the flag below still marks it as specified.
            If NFeSchema.infNFe.ide.finNFe = TFinNFe.NFeNotaCredito Then
                If Not IsDBNull(rsNotaFiscal.Fields("TipoNFCredito_nfe").Value) Then

                    Select Case rsNotaFiscal.Fields("TipoNFCredito_nfe").Value.ToString.PadLeft(2, "0"c)
                        Case "01"
                            '• Ajuste do crédito presumido de IBS de não contribuinte promovido por dependência administrativa em relação às operações de recebimento
                            ' em transferência do crédito
                            NFeSchema.infNFe.ide.tpNFCredito = TTpNFCredito.MultasJuros
                        Case "02"
                            '• Apropriação de crédito presumido de IBS para estoque de abertura
                            NFeSchema.infNFe.ide.tpNFCredito = TTpNFCredito.ApropriacaoCreditoPresumido
                        Case "03"
                            '• Retorno de remessa para industrialização ou de recebimento de serviço posterior a operação de transferência de crédito
                            NFeSchema.infNFe.ide.tpNFCredito = TTpNFCredito.Retorno
                        Case "04"
                            '• Redução de valores de impostos devidos à serviço
                            NFeSchema.infNFe.ide.tpNFCredito = TTpNFCredito.ReducaoValores
                        Case "05"
                            '• Transferência de crédito por sucessão empresarial
                            NFeSchema.infNFe.ide.tpNFCredito = TTpNFCredito.TransferenciaCreditoSucessao
                        Case Else

                    End Select
                    NFeSchema.infNFe.ide.tpNFCreditoSpecified = True
                End If
            End If

            ' Same padding rule as the credit type. For example, 7 becomes "07" and maps to
            ' PerdaEstoque. A non-null code outside "01" to "08" still sets tpNFDebitoSpecified,
            ' which later steers the NFref choice in CarregarParticularidadesNFe.
            If NFeSchema.infNFe.ide.finNFe = TFinNFe.NFeNotaDebito Then
                If Not IsDBNull(rsNotaFiscal.Fields("TipoDebito_nfe").Value) Then
                    Select Case rsNotaFiscal.Fields("TipoDebito_nfe").Value.ToString.PadLeft(2, "0"c)
                        Case "01"
                            NFeSchema.infNFe.ide.tpNFDebito = TTpNFDebito.TransferenciaCreditoCooperativa
                        Case "02"
                            NFeSchema.infNFe.ide.tpNFDebito = TTpNFDebito.AnulacaoCreditoSaidas
                        Case "03"
                            NFeSchema.infNFe.ide.tpNFDebito = TTpNFDebito.DebitosNFNaoProcessadas
                        Case "04"
                            NFeSchema.infNFe.ide.tpNFDebito = TTpNFDebito.MultaJuros
                        Case "05"
                            NFeSchema.infNFe.ide.tpNFDebito = TTpNFDebito.TransferenciaCreditoSucessao
                        Case "06"
                            NFeSchema.infNFe.ide.tpNFDebito = TTpNFDebito.PagamentoAntecipado
                        Case "07"
                            NFeSchema.infNFe.ide.tpNFDebito = TTpNFDebito.PerdaEstoque
                        Case "08"
                            NFeSchema.infNFe.ide.tpNFDebito = TTpNFDebito.DesenquadramentoSN
                    End Select
                    NFeSchema.infNFe.ide.tpNFDebitoSpecified = True
                End If
            End If

            ' transp and transporta are loaded here, after ide, so the visibility step can OR
            ' transporta into transp.
            NFeSchema.infNFe.transpSpecified = DicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("transp", NFeSchema.infNFe.transp, rsNotaFiscal)
            NFeSchema.infNFe.transp.transportaSpecified = DicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("transporta", NFeSchema.infNFe.transp.transporta, rsNotaFiscal)
            CarregarInformacoesAdicionais(rsNotaFiscal)

            ' ADO reports BOF on an empty recordset, so infRespTec keeps its previous flag when
            ' the company has no technical-responsible row.
            If Not rsResponsavelTecnico.BOF Then
                NFeSchema.infNFe.infRespTecSpecified = DicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("infRespTec", NFeSchema.infNFe.infRespTec, rsResponsavelTecnico)
            End If

            DicionarioNFe = Nothing
        End Sub

        ''' <summary>
        ''' Builds the IS, IBS/CBS and vNFTot totals. Which groups exist depends on the items, and
        ''' the IBS/CBS amounts come from note-level columns of the current record. Any group with
        ''' no matching item is hidden, and if no item has either, all three are hidden and the
        ''' method returns.
        ''' </summary>
        Private Sub CarregarTotaisReformaTributaria(ByVal rsNotaFiscal As UAUADODB.Recordset)
            Dim temIBSCBS As Boolean = False
            Dim temIS As Boolean = False

            ' Verificar se há itens com IBS/CBS e IS
            If NFeSchema.infNFe.det IsNot Nothing Then
                For Each item In NFeSchema.infNFe.det
                    If item.imposto IsNot Nothing Then
                        If item.imposto.IBSCBSSpecified = True Then
                            temIBSCBS = True
                        End If

                        If item.imposto.ISSpecified = True Then
                            temIS = True
                        End If
                    End If

                    ' The scan stops as soon as both kinds have been seen, because nothing more
                    ' can change the two flags.
                    If temIBSCBS AndAlso temIS Then
                        Exit For
                    End If
                Next
            End If

            ' Se não houver itens com IBS/CBS e IS, limpar os campos de totais
            If Not temIBSCBS AndAlso Not temIS Then
                ' Nothing reform-related was found on any item, so all three totals are hidden
                ' even if an earlier step had marked them.
                NFeSchema.infNFe.total.IBSCBSTotSpecified = False
                NFeSchema.infNFe.total.ISTotSpecified = False
                NFeSchema.infNFe.total.vNFTotSpecified = False

                Exit Sub
            End If

            Dim totalIS As Decimal = 0

            ' Processa os dados de IS se houver itens com IS
            If temIS = True Then
                ' ISTot is created fresh each time, so earlier content in total.ISTot is
                ' discarded.
                NFeSchema.infNFe.total.ISTot = New TISTot
                NFeSchema.infNFe.total.ISTot.vIS = totalIS.ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.ISTot.vISSpecified = True

                NFeSchema.infNFe.total.ISTotSpecified = True
            Else
                NFeSchema.infNFe.total.ISTotSpecified = False
            End If

            ' Processa os dados de IBS/CBS se houver itens com IBS/CBS
            If temIBSCBS = False Then
                NFeSchema.infNFe.total.IBSCBSTotSpecified = False

            Else
                NFeSchema.infNFe.total.IBSCBSTot = New TIBSCBSTot

                Dim totalIBSMunicipio As Decimal = 0
                Dim totalIBSUF As Decimal = 0
                Dim totalCBS As Decimal = 0
                Dim totalVBCIBSCBS As Decimal = 0


                ' A null column counts as zero. The values are read from the record the
                ' constructor rewound to, not summed over items.
                If IsDBNull(rsNotaFiscal.Fields("ValIBSMunicipio_nftp").Value) = False Then
                    totalIBSMunicipio = NFUtilitarios.ParaDecimal(rsNotaFiscal.Fields("ValIBSMunicipio_nftp").Value)
                End If

                If IsDBNull(rsNotaFiscal.Fields("ValIBSUF_nftp").Value) = False Then
                    totalIBSUF = NFUtilitarios.ParaDecimal(rsNotaFiscal.Fields("ValIBSUF_nftp").Value)
                End If

                If IsDBNull(rsNotaFiscal.Fields("ValCBS_nftp").Value) = False Then
                    totalCBS = NFUtilitarios.ParaDecimal(rsNotaFiscal.Fields("ValCBS_nftp").Value)
                End If

                If IsDBNull(rsNotaFiscal.Fields("ValBaseCBSIBS_nftp").Value) = False Then
                    totalVBCIBSCBS = NFUtilitarios.ParaDecimal(rsNotaFiscal.Fields("ValBaseCBSIBS_nftp").Value)
                End If

                ' Rounded with Math.Round's default banker's rounding and written with the
                ' invariant culture. For example, 12.345 becomes "12.34" and 12.355 becomes
                ' "12.36", always with a dot separator.
                NFeSchema.infNFe.total.IBSCBSTot.vBCIBSCBS = Math.Round(totalVBCIBSCBS, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.vBCIBSCBSSpecified = True

                ' The IBS total is the sum of the municipal and state amounts. For example, 10.00
                ' + 5.50 gives vIBS "15.50".
                Dim totalIBS As Decimal = totalIBSMunicipio + totalIBSUF

                ' Configurar gIBS UF
                NFeSchema.infNFe.total.IBSCBSTot.gIBS = New TgIBS
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSUF = New TgIBSUFTot

                ' The deferral, returned-tax and presumed-credit fields of every IBS/CBS subgroup
                ' are written as zero and marked specified, so they are always present in the XML.
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSUF.vDif = Math.Round(0D, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSUF.vDifSpecified = True
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSUF.vDevTrib = Math.Round(0D, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSUF.vDevTribSpecified = True

                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSUF.vIBSUF = Math.Round(totalIBSUF, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSUF.vIBSUFSpecified = True

                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSUFSpecified = True

                ' Configurar gIBS Municipal
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSMun = New TgIBSMunTot

                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSMun.vDif = Math.Round(0D, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSMun.vDifSpecified = True
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSMun.vDevTrib = Math.Round(0D, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSMun.vDevTribSpecified = True

                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSMun.vIBSMun = Math.Round(totalIBSMunicipio, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSMun.vIBSMunSpecified = True

                NFeSchema.infNFe.total.IBSCBSTot.gIBS.gIBSMunSpecified = True

                ' Configurar vIBS total
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.vIBS = Math.Round(totalIBS, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.vIBSSpecified = True

                ' Configurar crédito presumido
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.vCredPres = Math.Round(0D, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.vCredPresSpecified = True
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.vCredPresCondSus = Math.Round(0D, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gIBS.vCredPresCondSusSpecified = True

                NFeSchema.infNFe.total.IBSCBSTot.gIBSSpecified = True

                ' Configurar CBS
                NFeSchema.infNFe.total.IBSCBSTot.gCBS = New TgCBSTot

                NFeSchema.infNFe.total.IBSCBSTot.gCBS.vDif = Math.Round(0D, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gCBS.vDifSpecified = True
                NFeSchema.infNFe.total.IBSCBSTot.gCBS.vDevTrib = Math.Round(0D, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gCBS.vDevTribSpecified = True

                NFeSchema.infNFe.total.IBSCBSTot.gCBS.vCBS = Math.Round(totalCBS, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gCBS.vCBSSpecified = True

                ' Configurar crédito presumido CBS
                NFeSchema.infNFe.total.IBSCBSTot.gCBS.vCredPres = Math.Round(0D, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gCBS.vCredPresSpecified = True
                NFeSchema.infNFe.total.IBSCBSTot.gCBS.vCredPresCondSus = Math.Round(0D, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.IBSCBSTot.gCBS.vCredPresCondSusSpecified = True

                NFeSchema.infNFe.total.IBSCBSTot.gCBSSpecified = True

                ' Marcar que o grupo IBSCBSTot foi preenchido
                NFeSchema.infNFe.total.IBSCBSTotSpecified = True
            End If

            ' Configurar vNFTot (valor total da nota fiscal com IBS, CBS e IS)
            If temIBSCBS OrElse temIS Then
                ' vNFTot sums the vItem of every item that has one, parsed with the invariant
                ' culture. For example, "10.50" and "4.25" give "14.75". A vItem text that is not
                ' a valid number makes Decimal.Parse throw FormatException.
                Dim vNFTot As Decimal = 0


                If Not NFeSchema.infNFe.det Is Nothing Then
                    For Each item In NFeSchema.infNFe.det
                        If item.vItemSpecified Then
                            vNFTot += Decimal.Parse(item.vItem, System.Globalization.CultureInfo.InvariantCulture)
                        End If
                    Next
                End If

                NFeSchema.infNFe.total.vNFTot = Math.Round(vNFTot, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
                NFeSchema.infNFe.total.vNFTotSpecified = True
            Else
                NFeSchema.infNFe.total.vNFTotSpecified = False
            End If

        End Sub

        ''' <summary>
        ''' Loads infAdic through the dictionary, then appends up to ten obsCont entries from the
        ''' note's extra-information rows. When no rows exist, infAdicSpecified keeps the
        ''' dictionary's result.
        ''' </summary>
        Private Sub CarregarInformacoesAdicionais(ByVal rsConsulta As UAUADODB.Recordset)
            Try
                NFeSchema.infNFe.infAdicSpecified = DicionarioNotaFiscal.GetInstanceDicionarioNFe.CarregarCamposDaTagNFeComDadosDoSistema("infAdic", NFeSchema.infNFe.infAdic, rsConsulta)
                Dim GerNFe_nf As New GerNotaFiscal
                Dim rsNotaFiscalOutrasInf As NotasFiscaisOutrasInf = GerNFe_nf.ConsultarInformacoesAdicionaisNotaFiscal(rsConsulta.Fields("Empresa_nf").Value, rsConsulta.Fields("Num_nf").Value)
                'Carregar Observação da Tag <ObsCont>

                If rsNotaFiscalOutrasInf.DefaultView.EOF Then Exit Sub

                NFeSchema.infNFe.infAdicSpecified = True
                NFeSchema.infNFe.infAdic.obsContSpecified = True

                ' Contador counts the entries already added. The loop exits right after the tenth
                ' one, so at most ten obsCont entries are written whatever the row count.
                Dim Contador As Integer = 1
                While Not rsNotaFiscalOutrasInf.DefaultView.EOF
                    Dim obscont As New TNFeInfNFeInfAdicObsCont
                    Dim TextoCampo As String

                    ' The field label concatenates the three key columns and keeps at most 20
                    ' characters. For example, "12", "345" and "6" give "123456".
                    TextoCampo = rsNotaFiscalOutrasInf.DefaultView.Fields("Empresa_nfoi").Value
                    TextoCampo &= rsNotaFiscalOutrasInf.DefaultView.Fields("NumNf_nfoi").Value
                    TextoCampo &= rsNotaFiscalOutrasInf.DefaultView.Fields("Num_nfoi").Value
                    If TextoCampo.Length > 20 Then
                        TextoCampo = TextoCampo.Substring(0, 20)
                    End If
                    obscont.xCampo = TextoCampo
                    obscont.xCampoSpecified = True

                    ' The text is cut to its first 60 characters after being assigned.
                    obscont.xTexto = rsNotaFiscalOutrasInf.DefaultView.Fields("Descr_nfoi").Value & ""
                    obscont.xTextoSpecified = True
                    If obscont.xTexto.Length > 60 Then
                        obscont.xTexto = obscont.xTexto.Substring(0, 60)
                    End If

                    NFeSchema.infNFe.infAdic.obsCont.Add(obscont)

                    If Contador = 10 Then Exit While
                    Contador += 1
                    rsNotaFiscalOutrasInf.DefaultView.MoveNext()

                End While

            Catch exc As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Applies defaults, padding, truncation and cross-field rules to the loaded schema. It
        ''' then chooses the referenced-document groups and corrects ST totals. Many steps read
        ''' flags that earlier steps in this same method change, so their relative order matters.
        ''' </summary>
        Private Sub CarregarParticularidadesNFe(ByVal RsConsulta As UAUADODB.Recordset)
            Dim Utilitario As New UAUFiscalUtilitarios
            Dim SepDecimal As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Dim vl_TotalBaseIcms As Decimal = 0
            Dim vl_TotalValorIcmst As Decimal = 0
            Dim SubstituicaoTributaria As Boolean = False

            ' The return flags are discarded. The note-type lookup further down reads
            ' NFeSchema.Empresa_nf and Num_nf, so these four calls must stay before it.
            FormatarValorNFe(RsConsulta.Fields("Empresa_nf").Value, "N"c, NFeSchema.Empresa_nf)
            FormatarValorNFe(RsConsulta.Fields("EmpresaEscr_nf").Value, "N"c, NFeSchema.EmpresaEscr_nf)
            FormatarValorNFe(RsConsulta.Fields("Num_nf").Value, "N"c, NFeSchema.Num_nf)
            FormatarValorNFe(RsConsulta.Fields("NfEletronica_nf").Value, "B"c, NFeSchema.NfEletronica_nf)

            'Grupo de informações de controle do documento eletrônico
            'Versão do processo de emissão.
            NFeSchema.infNFe.ide.verProcSpecified = True
            NFeSchema.infNFe.ide.verProc = Utilitario.VersaoReduzida()

            If NFeSchema.infNFe.IdSpecified Then
                'Tag ID da NFe Correta  de acordo com o Manual
                'ID da NF-e, a ser precedida do literal “NFe”
                NFeSchema.infNFe.Id = "NFe" & NFeSchema.infNFe.Id
            End If

            ' cNF is left-padded with zeros to eight characters. For example, "123" becomes
            ' "00000123". Longer values are kept unchanged.
            If NFeSchema.infNFe.ide.cNFSpecified Then
                'Verificar o tamanho do Código de Formatar auto-preenchimento
                NFeSchema.infNFe.ide.cNF = NFeSchema.infNFe.ide.cNF.PadLeft(8, "0"c)
            End If

            ' When the exit time is earlier than the emission time, dhSaiEnt keeps its own day but
            ' takes the emission time and offset. For example, an emission at 10:30 and an exit at
            ' 00:00 of the same day gives an exit at 10:30. A text that fails to parse becomes
            ' Date.MinValue in the comparison.
            If NFeSchema.infNFe.ide.dhEmiSpecified And NFeSchema.infNFe.ide.dhSaiEntSpecified Then
                Dim DateEms As New Date
                Dim DataSaida As New Date
                Date.TryParse(NFeSchema.infNFe.ide.dhEmi, DateEms)
                Date.TryParse(NFeSchema.infNFe.ide.dhSaiEnt, DataSaida)
                If DateEms > DataSaida Then
                    NFeSchema.infNFe.ide.dhSaiEnt = String.Format("{0}T{1}{2}", DataSaida.ToString("yyyy-MM-dd"), DateEms.ToString("HH:mm:ss"), DateEms.ToString("zzz"))
                End If
            End If

            ' tpNF comes from the EntradaSaida column. tpImp, tpEmis and procEmi are fixed values,
            ' and each returned flag is ORed into ideSpecified.
            NFeSchema.infNFe.ide.tpNFSpecified = FormatarValorNFe(RsConsulta.Fields("EntradaSaida").Value, "E"c, NFeSchema.infNFe.ide.tpNF, GetType(TNFeInfNFeIdeTpNF))
            NFeSchema.infNFe.ideSpecified = NFeSchema.infNFe.ideSpecified Or NFeSchema.infNFe.ide.tpNFSpecified

            NFeSchema.infNFe.ide.tpImpSpecified = FormatarValorNFe(1, "E"c, NFeSchema.infNFe.ide.tpImp, GetType(TNFeInfNFeIdeTpImp))
            NFeSchema.infNFe.ideSpecified = NFeSchema.infNFe.ideSpecified Or NFeSchema.infNFe.ide.tpImpSpecified

            NFeSchema.infNFe.ide.tpEmisSpecified = FormatarValorNFe(1, "E"c, NFeSchema.infNFe.ide.tpEmis, GetType(TNFeInfNFeIdeTpEmis))
            NFeSchema.infNFe.ideSpecified = NFeSchema.infNFe.ideSpecified Or NFeSchema.infNFe.ide.tpImpSpecified

            ' Because cDV is loaded from the full key column, a 44-character key leaves only its
            ' 44th character here. A value shorter than 43 characters makes Substring throw, and
            ' one of exactly 43 characters becomes empty.
            If NFeSchema.infNFe.ide.cDVSpecified Then
                'verifica se o digito verificador é o último dígito da chave da nfe
                'caso não seja sistema assumirá que foi a chave da nota foi colocado no DV por erro de digitação do cliente
                NFeSchema.infNFe.ide.cDV = NFeSchema.infNFe.ide.cDV.Substring(43)
            End If
            NFeSchema.infNFe.ideSpecified = NFeSchema.infNFe.ideSpecified Or NFeSchema.infNFe.ide.cDVSpecified

            NFeSchema.infNFe.ide.procEmiSpecified = FormatarValorNFe(0, "E"c, NFeSchema.infNFe.ide.procEmi, GetType(TProcEmi))

            NFeSchema.infNFe.ideSpecified = NFeSchema.infNFe.ideSpecified Or NFeSchema.infNFe.ide.procEmiSpecified

            Dim GerNotaFiscal As New GerNotaFiscal
            ' The municipal note model decides whether the emitter's IM stays. Any other model
            ' drops it.
            Dim EhMunicipalBrasilia As Boolean = GerNotaFiscal.BuscaTipoNotaFiscalSaidaExistente(NFeSchema.Empresa_nf, NFeSchema.Num_nf) = TiposModelosNotasFiscais.MunicipalBrasilia
            If Not EhMunicipalBrasilia Then
                NFeSchema.infNFe.emit.IMSpecified = False
            End If

            ' The test is textual, so only a vISS of exactly "0.00" is hidden. Values such as "0"
            ' or "0,00" stay.
            If NFeSchema.infNFe.total.ISSQNtot.vISSSpecified = True Then
                If NFeSchema.infNFe.total.ISSQNtot.vISS = "0.00" Then
                    NFeSchema.infNFe.total.ISSQNtot.vISSSpecified = False
                End If
            End If

            ' The per-item pass runs only for the municipal model or when Tipo_nf is 0. It fills
            ' missing barcodes with "SEM GTIN" and prepares the ICMS60 retained-ST amounts.
            If EhMunicipalBrasilia OrElse RsConsulta.Fields("Tipo_nf").Value = 0 Then
                For Each det As TNFeInfNFeDet In NFeSchema.infNFe.det
                    If Not det.prod.cEANSpecified OrElse String.IsNullOrEmpty(det.prod.cEAN) Then
                        det.prod.cEANSpecified = True
                        det.prod.cEAN = "SEM GTIN"
                    End If

                    If Not det.prod.cEANTribSpecified OrElse String.IsNullOrEmpty(det.prod.cEANTrib) Then
                        det.prod.cEANTribSpecified = True
                        det.prod.cEANTrib = "SEM GTIN"
                    End If

                    ' For ICMS60 items, the retained-ST base and value are summed when present,
                    ' and filled with "0.00" when absent. pST is defaulted the same way. The two
                    ' sums are subtracted from the ICMSTot ST totals further down.
                    If det.imposto.ICMS.ICMSSpecified AndAlso det.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS60 Then
                        If DirectCast(det.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS60).vBCSTRetSpecified Then
                            ' Both "." and "," are replaced with the current culture's decimal
                            ' separator before CDec, which parses using that culture. For example,
                            ' "12.50" under a comma culture becomes "12,50", which is 12.5.
                            vl_TotalBaseIcms += CDec(DirectCast(det.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS60).vBCSTRet.Replace(".", SepDecimal).Replace(",", SepDecimal))
                        Else
                            DirectCast(det.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS60).vBCSTRetSpecified = True
                            DirectCast(det.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS60).vBCSTRet = "0.00"
                        End If

                        If DirectCast(det.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS60).vICMSSTRetSpecified Then
                            vl_TotalValorIcmst += CDec(DirectCast(det.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS60).vICMSSTRet.Replace(".", SepDecimal).Replace(",", SepDecimal))
                        Else
                            DirectCast(det.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS60).vICMSSTRetSpecified = True
                            DirectCast(det.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS60).vICMSSTRet = "0.00"
                        End If

                        If Not DirectCast(det.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS60).pSTSpecified Then
                            DirectCast(det.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS60).pSTSpecified = True
                            DirectCast(det.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS60).pST = "0.00"
                        End If
                    End If
                Next
            End If

            ' CNAE is dropped whenever IM is absent or the note is of the municipal model.
            If Not NFeSchema.infNFe.emit.IMSpecified OrElse EhMunicipalBrasilia Then
                NFeSchema.infNFe.emit.CNAESpecified = False
            End If

            ' A missing emitter street number is written as "SN". The destination address gets the
            ' same default below.
            If Not NFeSchema.infNFe.emit.enderEmit.nroSpecified Then
                NFeSchema.infNFe.emit.enderEmit.nroSpecified = True
                NFeSchema.infNFe.emit.enderEmit.nro = "SN"
            End If

            ' The emitter document is left-padded with zeros: to 14 digits when the element name
            ' is CNPJ, otherwise to 11. For example, a 13-digit CNPJ gains one leading zero. An
            ' empty value is left alone.
            If NFeSchema.infNFe.emit.CpfCnpjElementName = ItemChoiceType.CNPJ AndAlso NFeSchema.infNFe.emit.CpfCnpj IsNot Nothing AndAlso Not String.IsNullOrEmpty(NFeSchema.infNFe.emit.CpfCnpj) Then
                NFeSchema.infNFe.emit.CpfCnpj = NFeSchema.infNFe.emit.CpfCnpj.ToString.PadLeft(14, "0"c)
            ElseIf NFeSchema.infNFe.emit.CpfCnpj IsNot Nothing AndAlso Not String.IsNullOrEmpty(NFeSchema.infNFe.emit.CpfCnpj) Then
                NFeSchema.infNFe.emit.CpfCnpj = NFeSchema.infNFe.emit.CpfCnpj.ToString.PadLeft(11, "0"c)
            End If

            ' For a foreign recipient, municipality, city name and UF are overwritten with the
            ' fixed exterior values, and CEP is hidden. This happens before the entrega comparison
            ' and the idDest choice, which both read these fields.
            If ParaVerdadeiroFalso(RsConsulta.Fields("Estrangeiro_nf").Value) Then
                NFeSchema.infNFe.dest.enderDest.cMun = "9999999"
                NFeSchema.infNFe.dest.enderDest.cMunSpecified = True
                NFeSchema.infNFe.dest.enderDest.xMun = "EXTERIOR"
                NFeSchema.infNFe.dest.enderDest.xMunSpecified = True
                NFeSchema.infNFe.dest.enderDest.UF = TUf.EX
                NFeSchema.infNFe.dest.enderDest.UFSpecified = True
                NFeSchema.infNFe.dest.enderDest.CEPSpecified = False
                NFeSchema.infNFe.dest.enderDestSpecified = True
            End If

            If Not NFeSchema.infNFe.dest.enderDest.nroSpecified Then
                NFeSchema.infNFe.dest.enderDest.nroSpecified = True
                NFeSchema.infNFe.dest.enderDest.nro = "SN"
            End If

            ' The area code is prefixed to an existing phone number only when the DDD column is
            ' non-null and non-empty, after passing it through SomenteNumeros.
            If NFeSchema.infNFe.dest.enderDest.foneSpecified AndAlso RsConsulta.Fields("Destinatario_Ddd_tel").Value IsNot Nothing AndAlso Not IsDBNull(RsConsulta.Fields("Destinatario_Ddd_tel").Value) AndAlso RsConsulta.Fields("Destinatario_Ddd_tel").Value <> "" Then
                NFeSchema.infNFe.dest.enderDest.fone = SomenteNumeros(RsConsulta.Fields("Destinatario_Ddd_tel").Value) & NFeSchema.infNFe.dest.enderDest.fone
            End If

            ' The recipient document is padded like the emitter's. When it is empty and the
            ' recipient is foreign, the element switches to idEstrangeiro with an empty value that
            ' is still marked specified.
            If NFeSchema.infNFe.dest.CpfCnpjElementName = ItemChoiceType.CNPJ AndAlso NFeSchema.infNFe.dest.CpfCnpj IsNot Nothing AndAlso Not String.IsNullOrEmpty(NFeSchema.infNFe.dest.CpfCnpj) Then
                NFeSchema.infNFe.dest.CpfCnpj = NFeSchema.infNFe.dest.CpfCnpj.ToString.PadLeft(14, "0"c)
            ElseIf NFeSchema.infNFe.dest.CpfCnpj IsNot Nothing AndAlso Not String.IsNullOrEmpty(NFeSchema.infNFe.dest.CpfCnpj) Then
                NFeSchema.infNFe.dest.CpfCnpj = NFeSchema.infNFe.dest.CpfCnpj.ToString.PadLeft(11, "0"c)
            ElseIf NFeSchema.infNFe.dest.CpfCnpj Is Nothing OrElse String.IsNullOrEmpty(NFeSchema.infNFe.dest.CpfCnpj) Then
                If ParaVerdadeiroFalso(RsConsulta.Fields("Estrangeiro_nf").Value) Then
                    NFeSchema.infNFe.dest.CpfCnpjElementName = Classes.Serializar.ItemChoiceType.idEstrangeiro
                    NFeSchema.infNFe.dest.CpfCnpjSpecified = True
                    NFeSchema.infNFe.dest.CpfCnpj = ""
                End If
            End If

            ' Every detPag whose tPag is "90" gets vPag zero, overriding the note total loaded
            ' from ValTotalNF.
            For Each pag As TNFeInfNFePag In NFeSchema.infNFe.pag
                For Each detPag As TNFeInfNFePagDetPag In pag.detPag
                    If detPag.tPag = "90" Then
                        detPag.vPag = CStr(0)
                    End If
                Next
            Next

            Dim DebitoReferenciado As Boolean = False
            ' For debit notes, the type chosen in the footer picks the referencing: some types
            ' reference notes through NFref, and two others reference items through
            ' DFeReferenciado and clear NFref. DebitoReferenciado keeps the generic branch below
            ' from overwriting that choice.
            If NFeSchema.infNFe.ide.finNFe = TFinNFe.NFeNotaDebito AndAlso NFeSchema.infNFe.ide.tpNFDebitoSpecified Then
                Dim tpNFDebito As TTpNFDebito = NFeSchema.infNFe.ide.tpNFDebito
                If tpNFDebito = TTpNFDebito.TransferenciaCreditoCooperativa OrElse tpNFDebito = TTpNFDebito.AnulacaoCreditoSaidas OrElse tpNFDebito = TTpNFDebito.TransferenciaCreditoSucessao OrElse tpNFDebito = TTpNFDebito.PagamentoAntecipado OrElse tpNFDebito = TTpNFDebito.PerdaEstoque Then
                    Dim TemReferencia As Boolean = CarregarGrupoNFReferenciadaNFCreditoDebito(RsConsulta.Fields("Empresa_nf").Value, RsConsulta.Fields("Num_nf").Value)
                    NFeSchema.infNFe.ide.NFrefSpecified = TemReferencia
                    DebitoReferenciado = True
                ElseIf tpNFDebito = TTpNFDebito.DebitosNFNaoProcessadas OrElse tpNFDebito = TTpNFDebito.MultaJuros Then
                    CarregarGrupoDFeReferenciado(RsConsulta.Fields("Empresa_nf").Value, RsConsulta.Fields("Num_nf").Value, tpNFDebito)
                    NFeSchema.infNFe.ide.NFref.Clear()
                    NFeSchema.infNFe.ide.NFrefSpecified = False
                    DebitoReferenciado = True
                End If
            End If

            ' Credit notes load NFref only when nothing referenced them yet. Debit notes not
            ' handled above use the same credit/debit query. Every other purpose uses
            ' CarregarGrupoNFReferenciada.
            If NFeSchema.infNFe.ide.finNFe = TFinNFe.NFeNotaCredito Then
                If Not NFeSchema.infNFe.ide.NFrefSpecified Then
                    NFeSchema.infNFe.ide.NFrefSpecified = CarregarGrupoNFReferenciadaNFCreditoDebito(RsConsulta.Fields("Empresa_nf").Value, RsConsulta.Fields("Num_nf").Value)
                End If
            ElseIf NFeSchema.infNFe.ide.finNFe = TFinNFe.NFeNotaDebito Then
                If Not DebitoReferenciado Then
                    NFeSchema.infNFe.ide.NFrefSpecified = CarregarGrupoNFReferenciadaNFCreditoDebito(RsConsulta.Fields("Empresa_nf").Value, RsConsulta.Fields("Num_nf").Value)
                End If
            Else
                NFeSchema.infNFe.ide.NFrefSpecified = CarregarGrupoNFReferenciada(RsConsulta.Fields("Empresa_nf").Value, RsConsulta.Fields("Num_nf").Value)
            End If

            ' When indIEDest was not loaded, it is inferred from the recipient's IE: an IE present
            ' means ContribuinteICMS, otherwise ContribuinteSimOuNaoICMS.
            If Not NFeSchema.infNFe.dest.indIEDestSpecified Then
                If NFeSchema.infNFe.dest.IESpecified Then
                    NFeSchema.infNFe.dest.indIEDestSpecified = FormatarValorNFe(TNFeInfNFeDestIndIEDest.ContribuinteICMS, "E"c, NFeSchema.infNFe.dest.indIEDest, GetType(TNFeInfNFeDestIndIEDest))
                Else
                    NFeSchema.infNFe.dest.indIEDestSpecified = FormatarValorNFe(TNFeInfNFeDestIndIEDest.ContribuinteSimOuNaoICMS, "E"c, NFeSchema.infNFe.dest.indIEDest, GetType(TNFeInfNFeDestIndIEDest))
                End If
            End If

            ' When indFinal was not loaded, it follows the same IE test: an IE present means
            ' NaoEConsumidorFinal, otherwise EConsumidorFinal. Both inferences run before the
            ' version 2.00 "ISENTO" default below, so they still see the missing IE.
            If Not NFeSchema.infNFe.ide.indFinalSpecified Then
                If NFeSchema.infNFe.dest.IESpecified Then
                    NFeSchema.infNFe.ide.indFinalSpecified = FormatarValorNFe(TNFeInfNFeIdeIndFinal.NaoEConsumidorFinal, "E"c, NFeSchema.infNFe.ide.indFinal, GetType(TNFeInfNFeIdeIndFinal))
                Else
                    NFeSchema.infNFe.ide.indFinalSpecified = FormatarValorNFe(TNFeInfNFeIdeIndFinal.EConsumidorFinal, "E"c, NFeSchema.infNFe.ide.indFinal, GetType(TNFeInfNFeIdeIndFinal))
                End If
            End If

            ' Same UF on both sides means an internal operation, and different UFs an interstate
            ' one. A destination UF of EX, including one set by the foreign-recipient step, means
            ' an operation with the exterior.
            If NFeSchema.infNFe.emit.enderEmit.UF = NFeSchema.infNFe.dest.enderDest.UF AndAlso NFeSchema.infNFe.dest.enderDest.UF <> TUf.EX Then
                NFeSchema.infNFe.ide.idDestSpecified = FormatarValorNFe(TNFeInfNFeIdeIdDest.OperacaoInterna, "E"c, NFeSchema.infNFe.ide.idDest, GetType(TNFeInfNFeIdeIdDest))
            ElseIf NFeSchema.infNFe.emit.enderEmit.UF <> NFeSchema.infNFe.dest.enderDest.UF AndAlso NFeSchema.infNFe.dest.enderDest.UF <> TUf.EX Then
                NFeSchema.infNFe.ide.idDestSpecified = FormatarValorNFe(TNFeInfNFeIdeIdDest.OperacaoInterEstadual, "E"c, NFeSchema.infNFe.ide.idDest, GetType(TNFeInfNFeIdeIdDest))
            Else
                NFeSchema.infNFe.ide.idDestSpecified = FormatarValorNFe(TNFeInfNFeIdeIdDest.OperacaoComExterior, "E"c, NFeSchema.infNFe.ide.idDest, GetType(TNFeInfNFeIdeIdDest))
            End If

            ' indPres and, further down, indIntermed are always overwritten with fixed values,
            ' whatever the dictionary loaded.
            NFeSchema.infNFe.ide.indPresSpecified = FormatarValorNFe(TNFeInfNFeIdeIndPres.OperacaoNaoPresencial_Outros, "E"c, NFeSchema.infNFe.ide.indPres, GetType(TNFeInfNFeIdeIndPres))

            ' vICMSDeson and, further down, vII are written as "0.00" when not loaded, so both
            ' always appear in ICMSTot.
            If Not NFeSchema.infNFe.total.ICMSTot.vICMSDesonSpecified Then
                NFeSchema.infNFe.total.ICMSTot.vICMSDesonSpecified = True
                NFeSchema.infNFe.total.ICMSTot.vICMSDeson = "0.00"
            End If

            'A partir de 8 de junho de 2011, o grupo BCST da NF-e só pode ser informado se o item for sujeito
            '  à substituição tributária(cEST) na tabela de itens de Nota Fiscal
            If NFeSchema.infNFe.total.ICMSTot.vBCSTSpecified AndAlso vl_TotalBaseIcms > 0 Then
                ' The retained-ST base summed from the ICMS60 items is taken out of the total. For
                ' example, a vBCST of "100.00" minus 30.00 gives "70.00". A zero sum leaves the
                ' total untouched. vST gets the same treatment below.
                NFeSchema.infNFe.total.ICMSTot.vBCST = (CDec(NFeSchema.infNFe.total.ICMSTot.vBCST.Replace(".", SepDecimal).Replace(",", SepDecimal)) - vl_TotalBaseIcms).ToString(Globalization.CultureInfo.InvariantCulture)
            End If

            If NFeSchema.infNFe.total.ICMSTot.vSTSpecified AndAlso vl_TotalValorIcmst > 0 Then
                NFeSchema.infNFe.total.ICMSTot.vST = (CDec(NFeSchema.infNFe.total.ICMSTot.vST.Replace(".", SepDecimal).Replace(",", SepDecimal)) - vl_TotalValorIcmst).ToString(Globalization.CultureInfo.InvariantCulture)
            End If

            NFeSchema.infNFe.ide.indIntermedSpecified = FormatarValorNFe(TNFeInfNFeIdeIndIntermed.IndIntermed_0, "E"c, NFeSchema.infNFe.ide.indIntermed, GetType(TNFeInfNFeIdeIndIntermed))

            ' Only version 2.00 notes without a recipient IE get the literal "ISENTO".
            If NFeSchema.infNFe.versao = TVerNFe.Versao2_00 AndAlso Not NFeSchema.infNFe.dest.IESpecified Then
                NFeSchema.infNFe.dest.IESpecified = True
                NFeSchema.infNFe.dest.IE = "ISENTO"
            End If

            If Not NFeSchema.infNFe.total.ICMSTot.vIISpecified Then
                NFeSchema.infNFe.total.ICMSTot.vIISpecified = True
                NFeSchema.infNFe.total.ICMSTot.vII = "0.00"
            End If

            ' The pickup location gets the same exterior values as a foreign recipient, before the
            ' comparison below sees them.
            If ParaVerdadeiroFalso(RsConsulta.Fields("Retirada_Estrangeiro").Value) Then
                NFeSchema.infNFe.retirada.cMun = "9999999"
                NFeSchema.infNFe.retirada.cMunSpecified = True
                NFeSchema.infNFe.retirada.xMun = "EXTERIOR"
                NFeSchema.infNFe.retirada.xMunSpecified = True
                NFeSchema.infNFe.retirada.UF = TUf.EX
                NFeSchema.infNFe.retirada.UFSpecified = True
            End If

            If NFeSchema.infNFe.retiradaSpecified Then
                ' The pickup group is hidden when its municipality, number, UF, district and
                ' street all equal the emitter's address. A difference in any one of the five
                ' keeps it.
                If NFeSchema.infNFe.emit.enderEmit.cMun = NFeSchema.infNFe.retirada.cMun AndAlso
                    NFeSchema.infNFe.emit.enderEmit.nro = NFeSchema.infNFe.retirada.nro AndAlso
                    NFeSchema.infNFe.emit.enderEmit.UF = NFeSchema.infNFe.retirada.UF AndAlso
                    NFeSchema.infNFe.emit.enderEmit.xBairro = NFeSchema.infNFe.retirada.xBairro AndAlso
                    NFeSchema.infNFe.emit.enderEmit.xLgr = NFeSchema.infNFe.retirada.xLgr Then
                    NFeSchema.infNFe.retiradaSpecified = False
                End If
            End If

            If ParaVerdadeiroFalso(RsConsulta.Fields("Entrega_Estrangeiro").Value) Then
                NFeSchema.infNFe.entrega.cMun = "9999999"
                NFeSchema.infNFe.entrega.cMunSpecified = True
                NFeSchema.infNFe.entrega.xMun = "EXTERIOR"
                NFeSchema.infNFe.entrega.xMunSpecified = True
                NFeSchema.infNFe.entrega.UF = TUf.EX
                NFeSchema.infNFe.entrega.UFSpecified = True
            End If

            ' The delivery group is hidden when the same five fields equal the recipient's
            ' address, which by now includes any exterior override.
            If NFeSchema.infNFe.entregaSpecified Then
                If NFeSchema.infNFe.dest.enderDest.cMun = NFeSchema.infNFe.entrega.cMun AndAlso
                        NFeSchema.infNFe.dest.enderDest.nro = NFeSchema.infNFe.entrega.nro AndAlso
                        NFeSchema.infNFe.dest.enderDest.UF = NFeSchema.infNFe.entrega.UF AndAlso
                        NFeSchema.infNFe.dest.enderDest.xBairro = NFeSchema.infNFe.entrega.xBairro AndAlso
                        NFeSchema.infNFe.dest.enderDest.xLgr = NFeSchema.infNFe.entrega.xLgr Then
                    NFeSchema.infNFe.entregaSpecified = False
                End If
            End If

            ' The carrier name and address are cut to 60 characters with Left, which also returns
            ' an empty string for Nothing.
            If NFeSchema.infNFe.transpSpecified Then
                If NFeSchema.infNFe.transp.transporta.xNomeSpecified Then
                    NFeSchema.infNFe.transp.transporta.xNome = Left(NFeSchema.infNFe.transp.transporta.xNome, 60)
                End If

                If NFeSchema.infNFe.transp.transporta.xEnderSpecified Then
                    NFeSchema.infNFe.transp.transporta.xEnder = Left(NFeSchema.infNFe.transp.transporta.xEnder, 60)
                End If
            End If

            'Modalidade do frete
            'Obrigatório
            '1 - Serviço de Emissão de NF-e (Modalidade no qual o tomador do serviço é o próprio destinatário, logo
            'o grupo transportador NÃO DEVE ser informado.
            'Item Simplificado para permitir a emissão das Notas de Serviço de Rádio Táxi.
            If Not NFeSchema.infNFe.transp.modFreteSpecified Then
                ' Without a freight mode, transp is forced visible with ModFrete_9. This happens
                ' after the visibility step, so transpSpecified is set directly here.
                NFeSchema.infNFe.transpSpecified = True
                NFeSchema.infNFe.transp.modFrete = TNFeInfNFeTranspModFrete.ModFrete_9
                NFeSchema.infNFe.transp.modFreteSpecified = True
            End If

            ' Surrounding blanks are trimmed from infCpl. A leading or trailing line break is
            ' removed the same way.
            If NFeSchema.infNFe.infAdic.infCplSpecified Then
                NFeSchema.infNFe.infAdic.infCpl = NFeSchema.infNFe.infAdic.infCpl.Trim
            End If

            'Ajuste de Substituicao tributária
            For Each det As TNFeInfNFeDet In NFeSchema.infNFe.det

                ' The flag becomes True if any item uses the ICMS51 group. Its value only matters
                ' after the loop.
                If det.imposto.ICMS.ICMSSpecified AndAlso det.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS51 Then
                    SubstituicaoTributaria = True

                End If

            Next

            If SubstituicaoTributaria Then
                ' When some item is ICMS51, vICMS is recomputed from the note columns as ICMS
                ' minus deferred ICMS, rounded to two places. For example, 180.00 − 30.00 gives
                ' "150.00".
                NFeSchema.infNFe.total.ICMSTot.vICMS = Math.Round(CDec(RsConsulta.Fields("ValIcms_nftp").Value - RsConsulta.Fields("ValICMSDiferido_nftp").Value), 2).ToString(Globalization.CultureInfo.InvariantCulture)
            End If
        End Sub

#Region "Grupo Referenciado"

        ''' <summary>
        ''' Adds one NFref per row of the referenced-note query and returns True if at least one row
        ''' existed. The model code decides the shape: an access key for "55" and "57", a paper-note
        ''' group for "01", a producer-note group for "04".
        ''' </summary>
        Public Function CarregarGrupoNFReferenciada(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer) As Boolean
            Dim result As Boolean = False
            Try
                Dim GerNFe_nf As New GerNotaFiscal
                Dim rsNotaFiscalReferenciada As NotaFiscalReferenciada = GerNFe_nf.ConsultarNotaFiscalReferenciada(Empresa_nf, Num_nf)

                While Not rsNotaFiscalReferenciada.DefaultView.EOF
                    Dim Ref_NFEnd As New TNFeInfNFeIdeNFref
                    ' The element name is taken straight from the model column, so it must convert
                    ' to the NFref choice type.
                    Ref_NFEnd.NotaRefElementName = rsNotaFiscalReferenciada.DefaultView.Fields("CodModelo_mnf").Value
                    With rsNotaFiscalReferenciada.DefaultView
                        Select Case .Fields("CodModelo_mnf").Value
                            ' For models "55" and "57", only the access key is written as the
                            ' reference.
                            Case "55", "57"
                                Ref_NFEnd.NotaRefSpecified = FormatarValorNFe(.Fields("ChaveNFe_nfe").Value, "T"c, Ref_NFEnd.NotaRef)

                            Case "01"
                                Dim RefNFEnd As New TNFeInfNFeIdeNFrefRefNF
                                RefNFEnd.mMod = TNFeInfNFeIdeNFrefRefNFMod.NFMod_01
                                RefNFEnd.mModSpecified = True

                                Dim DataEmsNfe As Date = .Fields("DataEmis_nfe").Value
                                ' AAMM is the year's last two digits followed by the zero-padded
                                ' month. For example, month 3 of a four-digit year ending in 25
                                ' gives "2503".
                                RefNFEnd.AAMMSpecified = FormatarValorNFe(DataEmsNfe.Year.ToString.Substring(2) & DataEmsNfe.Month.ToString.PadLeft(2, "0"c), "T"c, RefNFEnd.AAMM)

                                RefNFEnd.CNPJSpecified = FormatarValorNFe(.Fields("Emitente_CNPJ_NfEnd").Value, "M"c, RefNFEnd.CNPJ)

                                ' The UF code is the first two characters of the IBGE municipality
                                ' code. For example, "1234567" gives 12. A code shorter than two
                                ' characters makes Substring throw.
                                Dim CodIbge As Integer = (.Fields("Emitente_CodIBGE_NfEnd").Value & "").ToString.Substring(0, 2)
                                RefNFEnd.cUFSpecified = FormatarValorNFe(CodIbge, "E"c, RefNFEnd.cUF, GetType(TCodUfIBGE))

                                RefNFEnd.nNFSpecified = FormatarValorNFe(.Fields("NumNfAux_nfe").Value, "T"c, RefNFEnd.nNF)

                                RefNFEnd.serieSpecified = FormatarValorNFe(.Fields("Serie_nfe").Value, "T"c, RefNFEnd.serie)

                                Ref_NFEnd.NotaRef = RefNFEnd
                                Ref_NFEnd.NotaRefSpecified = True

                            Case "04"
                                Dim RefNFPEnd As New TNFeInfNFeIdeNFrefRefNFP
                                RefNFPEnd.mMod = TNFeInfNFeIdeNFrefRefNFPMod.NFPMod_04
                                RefNFPEnd.mModSpecified = True

                                Dim DataEmsNfe As Date = .Fields("DataEmis_nfe").Value
                                RefNFPEnd.AAMMSpecified = FormatarValorNFe(DataEmsNfe.Year.ToString.Substring(2) & DataEmsNfe.Month.ToString.PadLeft(2, "0"c), "T"c, RefNFPEnd.AAMM)

                                RefNFPEnd.CpfCnpjSpecified = FormatarValorNFe(.Fields("Emitente_CNPJ_NfEnd").Value, "M"c, RefNFPEnd.CpfCnpj)
                                ' The CPF/CNPJ choice comes from the emitter person-type column,
                                ' while the number comes from the CNPJ column.
                                RefNFPEnd.CpfCnpjElementName = .Fields("Emitente_TipoPes_NfEnd").Value

                                Dim CodIbge As Integer = (.Fields("Emitente_CodIBGE_NfEnd").Value & "").ToString.Substring(0, 2)
                                RefNFPEnd.cUFSpecified = FormatarValorNFe(CodIbge, "E"c, RefNFPEnd.cUF, GetType(TCodUfIBGE))

                                RefNFPEnd.nNFSpecified = FormatarValorNFe(.Fields("NumNfAux_nfe").Value, "T"c, RefNFPEnd.nNF)

                                RefNFPEnd.serieSpecified = FormatarValorNFe(.Fields("Serie_nfe").Value, "T"c, RefNFPEnd.serie)

                                RefNFPEnd.IESpecified = FormatarValorNFe(.Fields("Emitente_InscrEst_NfEnd").Value, "T"c, RefNFPEnd.IE)
                                Ref_NFEnd.NotaRef = RefNFPEnd
                                Ref_NFEnd.NotaRefSpecified = True

                        End Select
                    End With

                    ' A row with any other model is still added, carrying only its element name.
                    NFeSchema.infNFe.ide.NFref.Add(Ref_NFEnd)
                    rsNotaFiscalReferenciada.MoveNext()
                    result = True
                End While

            Catch exc As Exception
                Throw
            End Try
            Return result
        End Function

#End Region

#Region "Grupo Autorizacao XML"
        ''' <summary>
        ''' Adds an autXML entry for every authorised person of the note, then marks the group
        ''' specified only when at least one entry exists.
        ''' </summary>
        Public Sub CarregarGrupoAutXML(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer)
            Try
                Dim GerNFe_nf As New GerNotaFiscal
                Dim rsNotaFiscalAutorizacaoXML As NotaFiscalAutorizacaoXML = GerNFe_nf.ConsultarAutorizacaoXML(Empresa_nf, Num_nf)

                While Not rsNotaFiscalAutorizacaoXML.DefaultView.EOF
                    Dim autXML As New TNFeInfNFeAutXML
                    Dim TipoCpfCnpj As Integer = rsNotaFiscalAutorizacaoXML.DefaultView.Fields("Tipo_pes").Value
                    Dim CpfCnpj As String = (rsNotaFiscalAutorizacaoXML.DefaultView.Fields("Cpf_pes").Value & "").ToString.Trim

                    ' Tipo_pes 0 yields a CPF padded to 11 digits. Any other value yields a CNPJ
                    ' padded to 14. For example, "1234567890" becomes "01234567890".
                    If TipoCpfCnpj = 0 Then
                        autXML.CpfCnpjElementName = ItemChoiceType.CPF
                        autXML.CpfCnpj = CpfCnpj.PadLeft(11, "0"c)
                    Else
                        autXML.CpfCnpjElementName = ItemChoiceType.CNPJ
                        autXML.CpfCnpj = CpfCnpj.PadLeft(14, "0"c)
                    End If
                    autXML.CpfCnpjSpecified = True

                    NFeSchema.infNFe.autXML.Add(autXML)
                    rsNotaFiscalAutorizacaoXML.MoveNext()

                End While
                NFeSchema.infNFe.autXMLSpecified = NFeSchema.infNFe.autXML.Count > 0

            Catch exc As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Like CarregarGrupoNFReferenciada, but reads the output-side referenced-note query and
        ''' writes only the access key for every row, whatever its model. Returns True if any row
        ''' existed.
        ''' </summary>
        Public Function CarregarGrupoNFReferenciadaNFCreditoDebito(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer) As Boolean
            Dim result As Boolean = False
            Try
                Dim GerNFe_nf As New GerNotaFiscal
                Dim rsNotaFiscalReferenciada As NotaFiscalReferenciada = GerNFe_nf.ConsultarNotaFiscalReferenciadaSaida(Empresa_nf, Num_nf)

                While Not rsNotaFiscalReferenciada.DefaultView.EOF
                    Dim Ref_NFEnd As New TNFeInfNFeIdeNFref
                    Ref_NFEnd.NotaRefElementName = rsNotaFiscalReferenciada.DefaultView.Fields("CodModelo_mnf").Value
                    With rsNotaFiscalReferenciada.DefaultView

                        Ref_NFEnd.NotaRefSpecified = FormatarValorNFe(.Fields("ChaveNFe_nfe").Value, "T"c, Ref_NFEnd.NotaRef)

                    End With

                    NFeSchema.infNFe.ide.NFref.Add(Ref_NFEnd)
                    rsNotaFiscalReferenciada.MoveNext()
                    result = True
                End While

            Catch exc As Exception
                Throw
            End Try
            Return result
        End Function
        ''' <summary>
        ''' Gives every item a DFeReferenciado from the referenced-item query. Returns False without
        ''' touching the items when the query is empty, and True when at least one item was given a
        ''' reference.
        ''' </summary>
        Public Function CarregarGrupoDFeReferenciado(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, Optional ByVal tpNFDebito As TTpNFDebito = TTpNFDebito.MultaJuros) As Boolean

            Dim Result As Boolean = False

            Try
                Dim GerNFe_nf As New GerNotaFiscal

                'Se Tiver NFFe de Multa Referenciar (Que seria a NFe Normal Original)
                Dim rsItensNotaFiscal As ItensNotaFiscalProduto = GerNFe_nf.ConsultarItensNotaFiscalReferenciada(Empresa_nf, Num_nf)

                If rsItensNotaFiscal.DefaultView.EOF Then
                    Return False
                End If

                For Each det As TNFeInfNFeDet In NFeSchema.infNFe.det

                    ' The cursor is rewound for each item and the loop leaves after one pass, so
                    ' every item receives the first row's access key and nItem.
                    rsItensNotaFiscal.DefaultView.MoveFirst()
                    While Not rsItensNotaFiscal.DefaultView.EOF

                        det.DFeReferenciado = New tDFeReferenciado

                        If Not IsDBNull(rsItensNotaFiscal.DefaultView.Fields("ChaveNFe_nfe").Value) Then
                            'A chave de acesso da NF-e referenciada
                            det.DFeReferenciado.chaveAcesso = rsItensNotaFiscal.DefaultView.Fields("ChaveNFe_nfe").Value.ToString
                            det.DFeReferenciado.chaveAcessoSpecified = True
                        End If

                        ' nItem is written only for debit types other than
                        ' DebitosNFNaoProcessadas. When no type is passed, the parameter defaults
                        ' to MultaJuros, so nItem is included.
                        If tpNFDebito <> TTpNFDebito.DebitosNFNaoProcessadas Then
                            If Not IsDBNull(rsItensNotaFiscal.DefaultView.Fields("nItem").Value) Then

                                det.DFeReferenciado.nItem = rsItensNotaFiscal.DefaultView.Fields("nItem").Value.ToString
                                det.DFeReferenciado.nItemSpecified = True
                            End If
                        End If

                        det.DFeReferenciadoSpecified = True
                        Result = True

                        Exit While

                    End While
                Next

            Catch exc As Exception
                Throw
            End Try

            Return Result
        End Function


#End Region

    End Class
End Namespace
