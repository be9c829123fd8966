' Gathers the text shown to the user after an NFS-e service runs, keeping two separate blocks: one
' for the problems (pendências) that stopped or affected the service and one for observations
' about its result. A constructor picks the header of each block from the service being run and
' fills it with the municipality, lot, RPS/DPS or date range involved. Callers then add lines,
' either fixed texts chosen by a member of the MensagensServicosNFSe enum, whose names match the
' private constants below, or free text and coded return messages. The read-only properties
' rebuild each block from its header and lines on every read, so lines added after one read show
' up in the next.
Imports System.Text
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe.Estrutura
	''' <summary>
	''' ComVisible(false) keeps this class out of the COM type library even when the assembly
	''' exposes other types to COM.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class MensagensNFSe
#Region "Constrantes com a mensagem"
		''' <summary>
		''' These texts report failures of the service itself: the certificate, signing, schema
		''' validation, web service access and reading the return file. Like every constant in this
		''' region, each one can only reach a caller through MensagemPendenciaAdd(Coluna), which
		''' finds it by the enum member with exactly the same name.
		''' </summary>
		Private Const PendenciaCertificadoDigital As String = "Não foi encontrado nenhum certificado digital conectado ao computador para executar esse serviço com a prefeitura." & vbCrLf & _
		"Verifique se o certificado digital está conectado ao computador e tente executar o serviço novamente." & vbCrLf & _
		"Se o certificado digital estiver conectado ao computador, remova e insira novamente."
		Private Const PendenciaAssinarArquivo As String = "Não foi possível assinar o arquivo de envio para a prefeitura. Para esse serviço a assinatura do arquivo é obrigatório." & vbCrLf & _
		"Não será possível concluir o serviço sem a assinatura."
		Private Const PendenciaValidarArquivo As String = "Não foi possível validar o arquivo de envio com o schema da prefeitura." & vbCrLf & _
		"Pode ter ocorrido uma falha interna com o arquivo de schema da prefeitura." & vbCrLf & _
		"Essa validação é necessária para enviar o arquivo para a prefeitura." & vbCrLf & _
		"Não será possível continuar a execução deste serviço."
		''' <summary>
		''' The numbered causes are part of the text shown to the user. They are not codes that any
		''' code here checks.
		''' </summary>
		Private Const PendenciaWebService As String = "Não foi possível comunicar com o web service da prefeitura. As possíveis causas são:" & vbCrLf & _
		" 1 - O web service da prefeitura está fora do ar." & vbCrLf & _
		" 2 - A internet não está funcionando." & vbCrLf & _
		" 3 - O usuário não tem permissão para acessar a internet," & _
		"     ou não tem permissão para acessar o endereço do web service da prefeitura." & vbCrLf & _
		" 4 - Alguma informação inconsistente ao gerar o XML de envio." & vbCrLf & _
		" 5 - Outra informação não mencionada acima." & vbCrLf & _
		"Verifique essas informações e tente executar o serviço novamente."

		''' <summary>
		''' This text says the return data will not be stored, so it fits failures after the service
		''' was called, where the local records stay as they were.
		''' </summary>
		Private Const PendenciaArquivoRetorno As String = "Não foi possível ler as informações do arquivo de retorno da prefeitura." & vbCrLf & _
		"Os dados de retorno não serão atualizados no sistema."

		''' <summary>
		''' These texts cover missing or invalid fields of the RPS/DPS itself. Renaming one without
		''' renaming the enum member of the same name makes MensagemPendenciaAdd silently add
		''' nothing for it.
		''' </summary>
		Private Const Empresa_nf As String = "A empresa da RPS/DPS é nula ou vazia."
		Private Const Serie_nf As String = "O número de série da RPS/DPS é inválido."
		''' <summary>
		''' The accepted types are written into the message by hand. If the codes a caller accepts
		''' change, this text must be edited to match, because nothing in this class reads or checks
		''' the value.
		''' </summary>
		Private Const Tipo_nf As String = "O Tipo da RPS/DPS é inválido. A RPS/DPS deve ser: " & vbCrLf & _
		"     1 - RPS/DPS;" & vbCrLf & _
		"     2 - Nota Fiscal Conjugada (Mista);" & vbCrLf & _
		"     3 - Cupom;"
		Private Const Status_nf As String = "O status da RPS/DPS é inválido, ou a RPS/DPS foi cancelada."
		Private Const DataEmis_nf As String = "A data de emissão da RPS/DPS é inválida."
		Private Const ValorTotNota_nf As String = "O valor total da RPS/DPS é inválido."
		Private Const Especie_nf As String = "A especie da RPS/DPS é inválido."
		Private Const Obs_nf As String = "A observação da RPS/DPS é inválida ou não foi preenchido."
		Private Const CodFisc_nf As String = "O código de serviço da RPS/DPS é inválido."
		Private Const EmpresaEscr_nf As String = "A empresa de escrituração da RPS/DPS está nula ou vazia."
		Private Const Num_nf As String = "O número de controle da RPS/DPS está nulo ou vazio."
        Private Const NumNfAux_nf As String = "O número da NFSe é inválido ou nulo."
        ''' <summary>
        ''' This text covers a note that is not electronic, as opposed to a bad field value, so it
        ''' reads as a reason the whole note is refused.
        ''' </summary>
        Private Const NfEletronica_nf As String = "Essa nota fiscal não é eletrônica e não pode ser enviado para a prefeitura."
        Private Const NumRPSPrefeitura_nf As String = "Número da RPS/DPS da prefeitura está nula ou vazia."
        Private Const CNAE_nf As String = "O código do CNAE da RPS/DPS é inválido."
        Private Const NumRPS_nf As String = "O número da RPS/DPS é inválido."

        ''' <summary>
        ''' These texts cover the NFS-e specific fields. NaturezaOperacao_nfse and
        ''' NaturezaOperacaoMunicipioISSNet_nfse list different sets of allowed values, and the
        ''' caller picks the one that matches the municipality by choosing the enum member.
        ''' </summary>
        Private Const CodVerificacao_nfse As String = "O código de verificação da RPS/DPS é inválido."
		Private Const NaturezaOperacao_nfse As String = "A natureza da operação da RPS/DPS é inválida. Os valores da natureza da operação deve ser: " & vbCrLf & _
		"   1 - Tributação no município;" & vbCrLf & _
		"   2 - Tributação fora do município;" & vbCrLf & _
			"   3 - Isenção;" & vbCrLf & _
			"   4 - Imune;" & vbCrLf & _
			"   5 - Exigibilidade suspensa por decisão judicial;" & vbCrLf & _
			"   6 - Exigibilidade suspensa por procedimento administrativo"
        ''' <summary>
        ''' This is the second natureza list, with seven values instead of six. It is reported
        ''' through enum member 130, not next to the other natureza member.
        ''' </summary>
        Private Const NaturezaOperacaoMunicipioISSNet_nfse As String = "A natureza da operação da RPS/DPS é inválida. Os valores da natureza da operação deve ser: " & vbCrLf & _
            "   1 - Exigível;" & vbCrLf & _
            "   2 - Não incidência;" & vbCrLf & _
            "   3 - Isenção;" & vbCrLf & _
            "   4 - Exportação de serviço;" & vbCrLf & _
            "   5 - Imunidade;" & vbCrLf & _
            "   6 - Exigibilidade Suspensa por Decisão Judicial;" & vbCrLf & _
            "   7 - Exigibilidade Suspensa por Processo Administrativo;"
        ''' <summary>
        ''' The allowed regime codes appear only in the text. Keep them in step with whatever the
        ''' caller actually validates.
        ''' </summary>
        Private Const RegimeEspecialTributacao_nfse As String = "O regime especial de tributação da RPS/DPS é inválida. Os valores do regime especial de tributação deve ser: " & vbCrLf & _
		"   1 - Microempresa municipal;" & vbCrLf & _
		"   2 - Estimativa;" & vbCrLf & _
		"   3 - Sociedade de profissionais;" & vbCrLf & _
		"   4 - Cooperativa;"
        Private Const OptanteSimplesNacional_nfse As String = "Não foi informado se a empresa é optante do simples nacional para a RPS/DPS."
        Private Const IncetivadorCultural_nfse As String = "Não foi informado se a empresa é incentivadora cultural para a RPS/DPS."
        Private Const CodTributacaoMunicipio_nfse As String = "O código de tributação do município da RPS/DPS é inválido."
		''' <summary>
		''' These texts cover the monetary values of the RPS/DPS (totals, deductions, tax amounts
		''' and discounts). Each one only says the value is invalid and carries no amount or limit.
		''' </summary>
		Private Const ValTotServ_nfts As String = "O valor total dos serviços da RPS/DPS é inválido."
		Private Const ValOutrasDed_nfts As String = "O valor das outras deduções da RPS/DPS é inválido."
		Private Const ValPIS_nfts As String = "O valor do PIS da RPS/DPS é inválido."
		Private Const ValBaseCalculoPIS_nfts As String = "O valor da base do PIS da RPS/DPS é inválido."
		Private Const ValCOFINS_nfts As String = "O valor do CONFINS da RPS/DPS é inválido."
		Private Const ValINSS_nfts As String = "O valor do INSS da RPS/DPS é inválido."
		Private Const ValIRRF_nfts As String = "O valor do IRRF da RPS/DPS é inválido."
		Private Const ValCSSL_nfts As String = "O valor do CSSL da RPS/DPS é inválido."
		''' <summary>
		''' This group is used when a flag saying whether a tax is deducted from the note was not
		''' set, which is different from the tax amount being invalid.
		''' </summary>
		Private Const DeduzirNfISS_nfts As String = "Não foi informado para a RPS/DPS se o ISS deve ser deduzido."
		Private Const DeduzirNfPIS_nfts As String = "Não foi informado para a RPS/DPS se o PIS deve ser deduzido."
		Private Const DeduzirNfCOFINS_nfts As String = "Não foi informado para a RPS/DPS se o COFINS deve ser deduzido."
		Private Const DeduzirNfINSS_nfts As String = "Não foi informado para a RPS/DPS se o INSS deve ser deduzido."
		Private Const DeduzirNfIRRF_nfts As String = "Não foi informado para a RPS/DPS se o IRRF deve ser deduzido."
		Private Const DeduzirNfCSSL_nfts As String = "Não foi informado para a RPS/DPS se o CSSL deve ser deduzido."
        Private Const ValISS_nfts As String = "O valor do ISS da RPS/DPS é inválido."
		''' <summary>
		''' These texts cover the tax rates (alíquotas), kept apart from the amounts above so a
		''' caller can say which of the two failed.
		''' </summary>
		Private Const PorcISS_nfts As String = "A alíquota do ISS da RPS/DPS é inválida."
		Private Const PorcIRRF_nfts As String = "A alíquota do IRRF da RPS/DPS é inválida."
		Private Const PorcPIS_nfts As String = "A alíquota do PIS da RPS/DPS é inválida."
		Private Const PorcCOFINS_nfts As String = "A alíquota do COFINS da RPS/DPS é inválida."
		Private Const PorcCSSL_nfts As String = "A alíquota do CSSL da RPS/DPS é inválida."
		Private Const PorcINSS_nfts As String = "A alíquota do INSS da RPS/DPS é inválida."
		Private Const ValDesconto_nfts As String = "O valor dos descontos da RPS/DPS é inválido."
        ''' <summary>
        ''' These texts cover the provider's (prestador) identity and address. The tomador group
        ''' below repeats the same field set, so a new field usually needs a constant and an enum
        ''' member in both.
        ''' </summary>
        Private Const Prestador_TipoPes_NfEnd As String = "Não foi informado para o prestador dos serviços da RPS/DPS qual tipo de pessoa (fisíca ou jurídica)"
		Private Const Prestador_CNPJ_NfEnd As String = "O CNPJ do prestador dos serviços da RPS/DPS é inválido."
		Private Const Prestador_InscrEst_NfEnd As String = "A inscrição estadual do prestador dos serviços da RPS/DPS é inválido."
		Private Const Prestador_InscrMunic_NfEnd As String = "A inscrição municípal do prestador dos serviços da RPS/DPS é inválido."
		Private Const Prestador_CodPes_nf As String = "Não foi localizado o prestador dos serviços da RPS/DPS."
		Private Const Prestador_Endereco_NfEnd As String = "O endereço do prestador dos serviços da RPS/DPS é inválido."
		Private Const Prestador_NumEnd_NfEnd As String = "O número do endereço do prestador dos serviços da RPS/DPS é inválido."
		Private Const Prestador_Compl_NfEnd As String = "O complemento do endereço do prestador dos serviços da RPS/DPS é inválido."
		Private Const Prestador_Bairro_NfEnd As String = "O Bairro do endereço do prestador dos serviços da RPS/DPS é inválido."
		Private Const Prestador_Cidade_NfEnd As String = "A cidade do endereço do prestador dos serviços da RPS/DPS é inválido."
        Private Const Prestador_CEP_NfEnd As String = "O CEP do endereço do prestador dos serviços da RPS/DPS é inválido."
		Private Const Prestador_UF_NfEnd As String = "O Estado do endereço do prestador dos serviços da RPS/DPS é inválido."
		Private Const Prestador_NumCidade_NfEnd As String = "Não foi localizada a cidade do prestador dos serviços da RPS/DPS."
        Private Const Prestador_CodIBGE_NfEnd As String = "O código do IBGE do município do prestador dos serviços da RPS/DPS é inválido."
        Private Const Prestador_CodNacao_NfEnd As String = "O código da Nação do país do prestador dos serviços da RPS/DPS é inválido."

        ''' <summary>
        ''' These texts cover the service taker's (tomador) identity and address, mirroring the
        ''' prestador group field for field.
        ''' </summary>
        Private Const Tomador_TipoPes_NfEnd As String = "Não foi informado para o tomador dos serviços da RPS/DPS qual tipo de pessoa (fisíca ou jurídica)"
		Private Const Tomador_CNPJ_NfEnd As String = "O CNPJ do tomador dos serviços da RPS/DPS é inválido."
		Private Const Tomador_InscrEst_NfEnd As String = "A inscrição estadual do tomador dos serviços da RPS/DPS é inválido."
		Private Const Tomador_InscrMunic_NfEnd As String = "A inscrição municípal do tomador dos serviços da RPS/DPS é inválido."
		Private Const Tomador_CodPes_nf As String = "Não foi localizado o tomador dos serviços da RPS/DPS."
		Private Const Tomador_Endereco_NfEnd As String = "O endereço do tomador dos serviços da RPS/DPS é inválido."
		Private Const Tomador_NumEnd_NfEnd As String = "O número do endereço do tomador dos serviços da RPS/DPS é inválido."
		Private Const Tomador_Compl_NfEnd As String = "O complemento do endereço do tomador dos serviços da RPS/DPS é inválido."
		Private Const Tomador_Bairro_NfEnd As String = "O Bairro do endereço do tomador dos serviços da RPS/DPS é inválido."
		Private Const Tomador_Cidade_NfEnd As String = "A cidade do endereço do tomador dos serviços da RPS/DPS é inválido."
		Private Const Tomador_CEP_NfEnd As String = "O CEP do endereço do tomador dos serviços da RPS/DPS é inválido."
		Private Const Tomador_UF_NfEnd As String = "O Estado do endereço do tomador dos serviços da RPS/DPS é inválido."
		Private Const Tomador_NumCidade_NfEnd As String = "Não foi localizada a cidade do tomador dos serviços da RPS/DPS."
		Private Const Tomador_CodIBGE_NfEnd As String = "O código do IBGE do município do tomador dos serviços da RPS/DPS é inválido."
        Private Const Tomador_CodNacao_NfEnd As String = "O código da Nação do país do tomador dos serviços da RPS/DPS é inválido."

        ''' <summary>
        ''' These texts cover the tomador's personal data. Tomador_Ddd_tel and Tomador_Fone_tel
        ''' carry the same text, so the user sees the same message for either one.
        ''' </summary>
        Private Const Tomador_Nome_pes As String = "O nome ou razão social do tomador dos serviços da RPS/DPS é inválido."
		Private Const Tomador_Email_pes As String = "O e-mail do tomador dos serviços da RPS/DPS é inválido."
		Private Const Tomador_NomeFant_pes As String = "O nome fantasia do tomador dos serviços da RPS/DPS é inválido."
        Private Const Tomador_Ddd_tel As String = "O telefone do tomador dos serviços da RPS/DPS é inválido."
        Private Const Tomador_Fone_tel As String = "O telefone do tomador dos serviços da RPS/DPS é inválido."

        ''' <summary>
        ''' These texts cover the intermediary's identity: its person type, CNPJ/CPF, whether it was
        ''' found, and its name.
        ''' </summary>
        Private Const Intermediario_TipoPes_NfEnd As String = "Não foi informado para o intermediário dos serviços da RPS/DPS qual tipo de pessoa (fisíca ou jurídica)"
        Private Const Intermediario_CNPJ_NfEnd As String = "O CNPJ/CPF do intermediário dos serviços da RPS/DPS é inválido."

        Private Const Intermediario_CodPes_nf As String = "Não foi localizado o intermediário dos serviços da RPS/DPS."
        Private Const Intermediario_Nome_pes As String = "O nome ou razão social do intermediário dos serviços da RPS/DPS é inválido."

        ''' <summary>
        ''' Num_nflt and NumNflt_nfev hold the same text, so either enum member gives the user the
        ''' same message about loading the lot.
        ''' </summary>
        Private Const Num_nflt As String = "Não foi possível carregar o lote de RPS/DPS informado."
        Private Const NumNflt_nfev As String = "Não foi possível carregar o lote de RPS/DPS informado."
        Private Const DataCad_nflt As String = "A data de cadastro do lote de RPS/DPS é inválida."
		''' <summary>
		''' This text applies to the lot number, while NumProtocoloRec_nflr further down applies to
		''' the protocol number returned for the lot.
		''' </summary>
		Private Const NumLote_nflr As String = "O número do lote é inválido."

        ''' <summary>
        ''' These texts cover the escrituração company. CGC_emp, InscrMunic_emp and CodIBGE_cid add
        ''' a second line that sends the user to the company record.
        ''' </summary>
        Private Const Codigo_emp As String = "O código da empresa de escrituração é inválido."
		Private Const Desc_emp As String = "A Descrição da empresa de escrituração é inválida."
		Private Const CGC_emp As String = "O CNPJ da empresa de escrituração é inválido." & vbCrLf & "Verifique no cadastro da empresa se foi informado o CNPJ."
		Private Const IE_emp As String = "A inscrição estadual da empresa de escrituração é inválida."
        Private Const InscrMunic_emp As String = "A inscrição municipal da empresa de escrituração é inválida." & vbCrLf & "Verifique no cadastro da empresa se foi informado a inscrição municípal."
        Private Const Endereco_emp As String = "O endereço da empresa de escrituração é inválido."
        Private Const NumEnd_emp As String = "O número do endereço da empresa de escrituração é inválido."
        Private Const Setor_emp As String = "O bairro do endereço da empresa de escrituração é inválido."
        Private Const Cidade_emp As String = "A cidade da empresa de escrituração é inválida."
        Private Const UF_emp As String = "O estado da empresa de escrituração é inválida."
        Private Const CEP_emp As String = "O cep do endereço da empresa de escrituração é inválido."
        Private Const CodIBGE_cid As String = "O código do IBGE da cidade da empresa de escrituração é inválido." & vbCrLf & "Verifique no cadastro da empresa se a cidade que está selecionada possue o código do IBGE."
		''' <summary>
		''' This text covers the city where the service was performed and names two causes: the city
		''' has no IBGE code, or no city was chosen.
		''' </summary>
		Private Const Servico_CodIBGE_cid As String = "O código do IBGE da prestação de serviço é invalido." & vbCrLf & _
			"Verifique se a cidade da prestação de serviço da RPS/DPS possue código do IBGE, ou se não foi selecionado a cidade da prestação de serviço."
		Private Const TipoInsc_emp As String = "Não foi possível identificar o tipo de pessoa (Jurídica/Fisíca) da empresa de escrituração."
		Private Const NumCid_emp As String = "Não foi encontrada nenhuma cidade para a empresa de escrituração."

        Private Const NumProtocoloRec_nflr As String = "O número do protocolo do lote é inválido."

        ''' <summary>
        ''' These texts cover the substitution data of the RPS/DPS, that is, the company and the
        ''' control number of the note being replaced.
        ''' </summary>
        Private Const EmpresaNfSub_nfse As String = "A empresa de substituição da RPS/DPS é inválida"
        Private Const NumNfSub_nfse As String = "O número de controle da RPS/DPS é inválido"

        Private Const Estrangeiro_nf As String = "Não foi definido se o destinatário da NFSe é uma pessoa extrangeira."
        Private Const CEIObra_nfse As String = "Não foi informado o CEI da obra."
        Private Const CodigoART_nfse As String = "Não foi informado o Código ART do engenheiro da obra."
        ''' <summary>
        ''' The code-not-registered texts come in sets of three, for the service location, the
        ''' provider and the taker, and are used when the city table lacks the code the municipality
        ''' needs.
        ''' </summary>
        Private Const Servico_CodMunicipio_cid As String = "Não existe cadastrado na tabela de cidades o código do município para o local onde foi executado os serviços."
		Private Const Prestador_CodMunicipio_NfEnd As String = "Não existe cadastrado na tabela de cidades o código do município para o prestador dos serviços."
		Private Const Tomador_CodMunicipio_NfEnd As String = "Não existe cadastrado na tabela de cidades o código do município para o tomador dos serviços."

        ''' <summary>
        ''' These are the same three-way split as the group above, but for the SIAF code.
        ''' </summary>
        Private Const Servico_CodSIAF_cid As String = "Não existe cadastrado na tabela de cidades o código do SIAF para o local onde foi executado os serviços."
        Private Const Prestador_CodSIAF_NfEnd As String = "Não existe cadastrado na tabela de cidades o código do SIAF para o prestador dos serviços."
        Private Const Tomador_CodSIAF_NfEnd As String = "Não existe cadastrado na tabela de cidades o código do SIAF para o tomador dos serviços."

        Private Const Servico_CodNacao_cid As String = "Não existe cadastrado na tabela de cidades o código da Nação do serviço."
        Private Const MatriculaObraPrefeitura_nfse As String = "Não foi informado a Matrícula da Obra na Prefeitura"

        Private Const CodTributacaoNacional_nfse As String = "O código de tributação nacional da RPS/DPS é inválido."

        ''' <summary>
        ''' This text is used when the requested service does not exist for the municipality or has
        ''' no separate asynchronous step.
        ''' </summary>
        Private Const PendenciaServicoInexistente As String = "O serviço solicitado não existe ou a transmissão é realizada de forma síncrona."

        ''' <summary>
        ''' These texts cover the address of the construction work (obra) linked to the note.
        ''' </summary>
        Private Const Obra_CEP_Obr As String = "O CEP do endereço da obra da nota é inválido."
        Private Const Obra_Endereco_Obr As String = "O endereco da obra da nota é inválido."
        Private Const Obra_Bairro_Obr As String = "O Bairro do endereço da obra da nota é inválido."
        ''' <summary>
        ''' These texts cover the emission environment and the NFS-e key.
        ''' </summary>
        Private Const AmbienteEmissao_nfse As String = "O valor do ambiente de emissão informado, não é válido."
        Private Const ChaveNFSe_nfse As String = "A chave da NFS-e informada, não é válida."
        Private Const CodigoNbs_nf As String = "O código da Nomenclatura Brasileira de Serviços (NBS) não é válido."
		''' <summary>
		''' These texts cover the IBS/CBS tax classification and situation codes, in a general and a
		''' regular version, plus the supply-operation and operation-type indicators.
		''' </summary>
		Private Const ClassTribCBS_nfse As String = "O código de classificação tributária de IBS e CBS não é válido."
		Private Const STCBS_nfse As String = "O Código de Situação Tributária (CST) de IBS e CBS não é válido."
		Private Const ClassTribCBSReg_nfse As String = "O código de classificação tributária regular de IBS e CBS não é válido."
		Private Const STCBSReg_nfse As String = "O Código de Situação Tributária (CST) regular de IBS e CBS não é válido."
		Private Const CodigoTiop_nfse As String = "O código indicador de operação de fornecimento não é válido."
		Private Const TipoOperacao_nfse As String = "O tipo da operação com entes Governanementais ou outros serviços sobre bens imóveis não é válido."
        Private Const ConsumidorFinal_nf As String = "O indicador de consumo final não é válido."

		''' <summary>
		''' These are the keys accepted by MensagemPendenciaAdd(Coluna). Only each member's name is
		''' used, compared with the names of the private constants above. The explicit numbers are
		''' never read in this class, so a new member only needs a unique name that matches a
		''' constant.
		''' </summary>
		Enum MensagensServicosNFSe
			PendenciaCertificadoDigital = 0
			PendenciaAssinarArquivo = 1
			PendenciaValidarArquivo = 2
			PendenciaWebService = 3
            PendenciaArquivoRetorno = 4

            ''' <summary>
            ''' From here the member groups follow the constant groups above, but the numbering does
            ''' not follow the order of the constants. Later members such as 121 to 145 sit apart
            ''' from the groups they relate to.
            ''' </summary>
            Empresa_nf = 5
            Serie_nf = 6
            Tipo_nf = 7
            Status_nf = 8
            DataEmis_nf = 9
            ValorTotNota_nf = 10
            Especie_nf = 11
            Obs_nf = 12
            CodFisc_nf = 13
            EmpresaEscr_nf = 14
            Num_nf = 15
            NumNfAux_nf = 16
            NfEletronica_nf = 17
            CNAE_nf = 18
            NumRPS_nf = 19
            NumRPSPrefeitura_nf = 20

            CodVerificacao_nfse = 21
            NaturezaOperacao_nfse = 22
            RegimeEspecialTributacao_nfse = 23
            OptanteSimplesNacional_nfse = 24
            IncetivadorCultural_nfse = 25
            CodTributacaoMunicipio_nfse = 26

            ValTotServ_nfts = 27
            ValOutrasDed_nfts = 28
            ValPIS_nfts = 29
            ValBaseCalculoPIS_nfts = 30
            ValCOFINS_nfts = 31
            ValINSS_nfts = 32
            ValIRRF_nfts = 33
            ValCSSL_nfts = 34
            DeduzirNfISS_nfts = 35
            DeduzirNfPIS_nfts = 36
            DeduzirNfCOFINS_nfts = 37
            DeduzirNfINSS_nfts = 38
            DeduzirNfIRRF_nfts = 39
            DeduzirNfCSSL_nfts = 40
            ValISS_nfts = 41
            PorcISS_nfts = 42
            PorcIRRF_nfts = 43
            PorcPIS_nfts = 44
            PorcCOFINS_nfts = 45
            PorcCSSL_nfts = 46
            PorcINSS_nfts = 47
            ValDesconto_nfts = 48

            Prestador_TipoPes_NfEnd = 49
            Prestador_CNPJ_NfEnd = 50
            Prestador_InscrEst_NfEnd = 51
            Prestador_InscrMunic_NfEnd = 52
            Prestador_CodPes_nf = 53
            Prestador_Endereco_NfEnd = 54
            Prestador_NumEnd_NfEnd = 55
            Prestador_Compl_NfEnd = 56
            Prestador_Bairro_NfEnd = 57
            Prestador_Cidade_NfEnd = 58
            Prestador_CEP_NfEnd = 59
            Prestador_UF_NfEnd = 60
            Prestador_NumCidade_NfEnd = 61
            Prestador_CodIBGE_NfEnd = 62
            Prestador_CodNacao_NfEnd = 63

            Tomador_TipoPes_NfEnd = 64
            Tomador_CNPJ_NfEnd = 65
            Tomador_InscrEst_NfEnd = 66
            Tomador_InscrMunic_NfEnd = 67
            Tomador_CodPes_nf = 68
            Tomador_Endereco_NfEnd = 69
            Tomador_NumEnd_NfEnd = 70
            Tomador_Compl_NfEnd = 71
            Tomador_Bairro_NfEnd = 72
            Tomador_Cidade_NfEnd = 73
            Tomador_CEP_NfEnd = 74
            Tomador_UF_NfEnd = 75
            Tomador_NumCidade_NfEnd = 76
            Tomador_CodIBGE_NfEnd = 77
            Tomador_CodNacao_NfEnd = 78

            Tomador_Nome_pes = 79
            Tomador_Email_pes = 80
            Tomador_NomeFant_pes = 81
            Tomador_Ddd_tel = 82
            Tomador_Fone_tel = 83


            ''' <summary>
            ''' The intermediary members continue the numbering after the tomador telephone fields.
            ''' </summary>
            Intermediario_TipoPes_NfEnd = 84
            Intermediario_CNPJ_NfEnd = 85
            Intermediario_CodPes_nf = 86
            Intermediario_Nome_pes = 87


            ''' <summary>
            ''' Reporting these members through MensagemPendenciaAdd(Coluna) adds a line only when a
            ''' private constant with the very same name exists. Otherwise the pendency list does
            ''' not change.
            ''' </summary>
            Intermediario_Endereco_NfEnd = 88
            Intermediario_NumEnd_NfEnd = 89
            Intermediario_Compl_NfEnd = 90
            Intermediario_Bairro_NfEnd = 91
            Intermediario_Cidade_NfEnd = 92
            Intermediario_CEP_NfEnd = 93
            Intermediario_UF_NfEnd = 94
            Intermediario_CodIBGE_NfEnd = 95
            Intermediario_CodNacao_NfEnd = 96


            ''' <summary>
            ''' These lot members share names with the constructor parameters Num_nflt and
            ''' NumLote_nflr. The enum is always reached qualified, so there is no clash.
            ''' </summary>
            Num_nflt = 97
            DataCad_nflt = 98
            NumLote_nflr = 99

            Codigo_emp = 100
            Desc_emp = 101
            CGC_emp = 102
            IE_emp = 103
            InscrMunic_emp = 104
            Endereco_emp = 105
            NumEnd_emp = 106
            Setor_emp = 107
            Cidade_emp = 108
            UF_emp = 109
            CEP_emp = 110
            CodIBGE_cid = 111
            Servico_CodIBGE_cid = 112
            TipoInsc_emp = 113
            NumCid_emp = 114

            NumProtocoloRec_nflr = 115

            EmpresaNfSub_nfse = 116
            NumNfSub_nfse = 117

            Estrangeiro_nf = 118
            CEIObra_nfse = 119
            CodigoART_nfse = 120

            Servico_CodMunicipio_cid = 121
            Prestador_CodMunicipio_NfEnd = 122
            Tomador_CodMunicipio_NfEnd = 123

            Servico_CodSIAF_cid = 124
            Prestador_CodSIAF_NfEnd = 125
            Tomador_CodSIAF_NfEnd = 126

            ''' <summary>
            ''' NumNflt_nfev is numbered well apart from Num_nflt even though both give the same
            ''' text.
            ''' </summary>
            NumNflt_nfev = 127
            Servico_CodNacao_cid = 128

            MatriculaObraPrefeitura_nfse = 129

            NaturezaOperacaoMunicipioISSNet_nfse = 130
            CodTributacaoNacional_nfse = 131
            PendenciaServicoInexistente = 132

            Obra_CEP_Obr = 133
            Obra_Endereco_Obr = 134
            Obra_Bairro_Obr = 135
            AmbienteEmissao_nfse = 136

            ChaveNFSe_nfse = 137
            CodigoNbs_nf = 138

			ClassTribCBS_nfse = 139
			STCBS_nfse = 140
			ClassTribCBSReg_nfse = 141
			STCBSReg_nfse = 142
			CodigoTiop_nfse = 143
			TipoOperacao_nfse = 144

            ''' <summary>
            ''' This is the highest member. A new member can take the next number, since the values
            ''' are not read here.
            ''' </summary>
            ConsumidorFinal_nf = 145
        End Enum
#End Region

		''' <summary>
		''' This list holds the pendency lines in the order they were added. The header is not
		''' stored here, so QuantidadePendencia counts only the lines.
		''' </summary>
		Private ListaMensagensPendencia As New List(Of String)
		''' <summary>
		''' This list holds the observation lines in the order they were added, apart from the
		''' header in CabecarioObservacao.
		''' </summary>
		Private ListaMensagensObservacao As New List(Of String)
        Private ServicoExecutar As ServicosNFSe
		''' <summary>
		''' This header stays empty unless a constructor assigns it. It is also left empty when the
		''' service passed to a constructor matches none of its cases.
		''' </summary>
		Private CabecarioPendencia As String = ""
		''' <summary>
		''' This is the observation block header. The constructors that set it usually stamp it with
		''' the current date and time.
		''' </summary>
		Private CabecarioObservacao As String = ""

		''' <summary>
		''' With this constructor both headers stay empty, so each block holds only the lines added
		''' to it.
		''' </summary>
		Public Sub New()

		End Sub
        ''' <summary>
        ''' This constructor covers the lot services: creating, checking the status of and querying
        ''' a lot. Its parameters EmpresaEscr_nf, Num_nflt and NumLote_nflr share names with private
        ''' constants and hide them in this body, so every use below prints the integer argument,
        ''' not the constant text.
        ''' </summary>
        Public Sub New(QualServico As ServicosNFSe, NomeMunicipio As String, EmpresaEscr_nf As Integer, Num_nflt As Integer, NumLote_nflr As Integer)
            MyBase.New()
            Dim MsgCabecario As New StringBuilder

            ' Only CriarLoteRPS, SituacaoLoteRPS and ConsultarLoteRPS set headers. Any other
            ' service leaves both headers empty, and no error is raised.
            Select Case QualServico
                Case ServicosNFSe.CriarLoteRPS
                    MsgCabecario.AppendFormat("Ao executar o serviço de envio de lote do município {0} foi identificado os seguintes problemas:" & vbCrLf, NomeMunicipio)
                    MsgCabecario.AppendFormat("Número de controle do lote: {0}" & vbCrLf, Num_nflt)
                    MsgCabecario.AppendFormat("Número do lote: {0}" & vbCrLf, NumLote_nflr)
                    ' The header ends with two line breaks, so a blank line separates it from the
                    ' first added line. Each block then starts like "Número do lote: 7", a line
                    ' break, then a blank line.
                    MsgCabecario.AppendFormat("Empresa de escrituração do lote: {0}" & vbCrLf & vbCrLf, EmpresaEscr_nf)
                    Me.CabecarioPendencia = MsgCabecario.ToString

                    ' A new builder is needed because the pendency header was already copied out
                    ' with ToString. Appending to the old builder would put the pendency text in
                    ' front of the observation header.
                    MsgCabecario = New StringBuilder
                    ' Date.Now is taken here, at construction, not when the message is read. The
                    ' "dd/MM/yyyy HH:mm" format gives for example "05/03/2024 14:07" whatever the
                    ' machine's culture is.
                    MsgCabecario.AppendFormat("------ Lote de RPS/DPS criado e enviado para o município {0} na data {1} ------" & vbCrLf, NomeMunicipio, Date.Now.ToString("dd/MM/yyyy HH:mm"))
                    MsgCabecario.AppendFormat("Número de controle do lote: {0}" & vbCrLf, Num_nflt)
                    MsgCabecario.AppendFormat("Número do lote: {0}" & vbCrLf, NumLote_nflr)
                    MsgCabecario.AppendFormat("Empresa de escrituração do lote: {0}" & vbCrLf & vbCrLf, EmpresaEscr_nf)
                    Me.CabecarioObservacao = MsgCabecario.ToString

                Case ServicosNFSe.SituacaoLoteRPS
                    MsgCabecario.AppendFormat("Ao executar o serviço de consulta da situação do lote do município {0} foi identificado os seguintes problemas:" & vbCrLf, NomeMunicipio)
                    MsgCabecario.AppendFormat("Número de controle do lote: {0}" & vbCrLf, Num_nflt)
                    MsgCabecario.AppendFormat("Número do lote: {0}" & vbCrLf, NumLote_nflr)
                    MsgCabecario.AppendFormat("Empresa de escrituração do lote: {0}" & vbCrLf & vbCrLf, EmpresaEscr_nf)
                    Me.CabecarioPendencia = MsgCabecario.ToString

                    MsgCabecario = New StringBuilder
                    MsgCabecario.AppendFormat("------ Situação do lote solicitado para o município {0} na data {1} ------" & vbCrLf, NomeMunicipio, Date.Now.ToString("dd/MM/yyyy HH:mm"))
                    MsgCabecario.AppendFormat("Número de controle do lote: {0}" & vbCrLf, Num_nflt)
                    MsgCabecario.AppendFormat("Número do lote: {0}" & vbCrLf, NumLote_nflr)
                    MsgCabecario.AppendFormat("Empresa de escrituração do lote: {0}" & vbCrLf & vbCrLf, EmpresaEscr_nf)
                    Me.CabecarioObservacao = MsgCabecario.ToString

                Case ServicosNFSe.ConsultarLoteRPS
                    MsgCabecario.AppendFormat("Ao executar o serviço de consulta das RPS/DPS do lote do município {0} foi identificado os seguintes problemas:" & vbCrLf, NomeMunicipio)
                    MsgCabecario.AppendFormat("Número de controle do lote: {0}" & vbCrLf, Num_nflt)
                    MsgCabecario.AppendFormat("Número do lote: {0}" & vbCrLf, NumLote_nflr)
                    MsgCabecario.AppendFormat("Empresa de escrituração do lote: {0}" & vbCrLf & vbCrLf, EmpresaEscr_nf)
                    Me.CabecarioPendencia = MsgCabecario.ToString

                    MsgCabecario = New StringBuilder
                    MsgCabecario.AppendFormat("------ Consulta da(s) RPS/DPS do lote solicitado para o município {0} na data {1} ------" & vbCrLf, NomeMunicipio, Date.Now.ToString("dd/MM/yyyy HH:mm"))
                    MsgCabecario.AppendFormat("Número de controle do lote: {0}" & vbCrLf, Num_nflt)
                    MsgCabecario.AppendFormat("Número do lote: {0}" & vbCrLf, NumLote_nflr)
                    MsgCabecario.AppendFormat("Empresa de escrituração do lote: {0}" & vbCrLf & vbCrLf, EmpresaEscr_nf)
                    Me.CabecarioObservacao = MsgCabecario.ToString
            End Select
        End Sub
        ''' <summary>
        ''' This constructor covers querying or cancelling a single RPS/DPS. The last argument is
        ''' optional: when it is non-empty, an extra "Número da NFSe" line is printed. Nothing
        ''' compares equal to "" in Visual Basic string comparison, so Nothing is treated like an
        ''' empty string.
        ''' </summary>
        Public Sub New(QualServico As ServicosNFSe, NomeMunicipio As String, EmpresaEscr_nf As Integer, Empresa_nf As Integer, Num_nf As Integer, NumNfAux_nfouNumRPS_nf As String)
            MyBase.New()
            Dim MsgCabecario As New StringBuilder

            ' Only ConsultarRPS and CancelarRPS set headers. Any other service leaves both headers
            ' empty.
            Select Case QualServico
                Case ServicosNFSe.ConsultarRPS
                    MsgCabecario.AppendFormat("Ao executar o serviço de consulta da RPS/DPS do município {0} foi identificado os seguintes problemas:" & vbCrLf, NomeMunicipio)
                    MsgCabecario.AppendFormat("Empresa da RPS: {0}" & vbCrLf, Empresa_nf)
                    MsgCabecario.AppendFormat("Número de controle da RPS: {0}" & vbCrLf, Num_nf)
                    ' The IIf keeps the header ending in exactly one blank line in both cases.
                    ' With a number, this line ends with one break and the NFSe line adds two.
                    ' Without one, this line ends with two itself, as in "Empresa de escrituração
                    ' da RPS: 3", a line break, then a blank line.
                    MsgCabecario.AppendFormat("Empresa de escrituração da RPS: {0}" & vbCrLf & IIf(NumNfAux_nfouNumRPS_nf <> "", "", vbCrLf), EmpresaEscr_nf)
                    If NumNfAux_nfouNumRPS_nf <> "" Then
                        MsgCabecario.AppendFormat("Número da NFSe: {0}" & vbCrLf & vbCrLf, NumNfAux_nfouNumRPS_nf)
                    End If
                    Me.CabecarioPendencia = MsgCabecario.ToString

                    MsgCabecario = New StringBuilder
                    MsgCabecario.AppendFormat("------ Consulta da RPS/DPS solicitada para o município {0} na data {1} ------" & vbCrLf, NomeMunicipio, Date.Now.ToString("dd/MM/yyyy HH:mm"))
                    MsgCabecario.AppendFormat("Empresa da RPS: {0}" & vbCrLf, Empresa_nf)
                    MsgCabecario.AppendFormat("Número de controle da RPS: {0}" & vbCrLf, Num_nf)
                    MsgCabecario.AppendFormat("Empresa de escrituração da RPS: {0}" & vbCrLf & IIf(NumNfAux_nfouNumRPS_nf <> "", "", vbCrLf), EmpresaEscr_nf)
                    If NumNfAux_nfouNumRPS_nf <> "" Then
                        MsgCabecario.AppendFormat("Número da NFSe: {0}" & vbCrLf & vbCrLf, NumNfAux_nfouNumRPS_nf)
                    End If
                    Me.CabecarioObservacao = MsgCabecario.ToString

                ' The cancel headers label the fields "NFSe" where the query headers say "RPS".
                ' Otherwise the layout and the blank-line rule are the same as above.
                Case ServicosNFSe.CancelarRPS
                    MsgCabecario.AppendFormat("Ao executar o serviço de cancelar RPS/DPS do município {0} foi identificado os seguintes problemas:" & vbCrLf, NomeMunicipio)
                    MsgCabecario.AppendFormat("Empresa da NFSe: {0}" & vbCrLf, Empresa_nf)
                    MsgCabecario.AppendFormat("Número de controle da NFSe: {0}" & vbCrLf, Num_nf)
                    MsgCabecario.AppendFormat("Empresa de escrituração da NFSe: {0}" & vbCrLf & IIf(NumNfAux_nfouNumRPS_nf <> "", "", vbCrLf), EmpresaEscr_nf)
                    If NumNfAux_nfouNumRPS_nf <> "" Then
                        MsgCabecario.AppendFormat("Número da NFSe: {0}" & vbCrLf & vbCrLf, NumNfAux_nfouNumRPS_nf)
                    End If
                    Me.CabecarioPendencia = MsgCabecario.ToString

                    MsgCabecario = New StringBuilder
                    MsgCabecario.AppendFormat("------ Cancelamento da RPS/DPS solicitada para o município {0} na data {1} ------" & vbCrLf, NomeMunicipio, Date.Now.ToString("dd/MM/yyyy HH:mm"))
                    MsgCabecario.AppendFormat("Empresa da NFSe: {0}" & vbCrLf, Empresa_nf)
                    MsgCabecario.AppendFormat("Número de controle da NFSe: {0}" & vbCrLf, Num_nf)
                    MsgCabecario.AppendFormat("Empresa de escrituração da NFSe: {0}" & vbCrLf & IIf(NumNfAux_nfouNumRPS_nf <> "", "", vbCrLf), EmpresaEscr_nf)
                    If NumNfAux_nfouNumRPS_nf <> "" Then
                        MsgCabecario.AppendFormat("Número da NFSe: {0}" & vbCrLf & vbCrLf, NumNfAux_nfouNumRPS_nf)
                    End If
                    Me.CabecarioObservacao = MsgCabecario.ToString
            End Select
        End Sub
        ''' <summary>
        ''' This constructor has no service switch and always sets both headers for one RPS/DPS. For
        ''' example, "123", 1 and 45 give "A RPS/DPS de número 123 da empresa 1 e número de controle
        ''' 45, tem as seguintes pendências:". Unlike the other headers, these end with a single
        ''' line break, not a blank line.
        ''' </summary>
        Public Sub New(Empresa_nf As Integer, Num_nf As Integer, NumNfAux_nfouNumRPS_nf As String)
            MyBase.New()

            Dim MsgCabecario As New StringBuilder
            MsgCabecario.AppendFormat("A RPS/DPS de número {0} da empresa {1} e número de controle {2}, tem as seguintes pendências:" & vbCrLf, NumNfAux_nfouNumRPS_nf, Empresa_nf, Num_nf)
            Me.CabecarioPendencia = MsgCabecario.ToString

            MsgCabecario = New StringBuilder
            MsgCabecario.AppendFormat("O resultado do serviço realizado para a RPS/DPS de número {0} da empresa {1} e número de controle {2} foi:" & vbCrLf, NumNfAux_nfouNumRPS_nf, Empresa_nf, Num_nf)
            Me.CabecarioObservacao = MsgCabecario.ToString

        End Sub
        ''' <summary>
        ''' This constructor covers the query by period. The dates are printed with "dd/MM/yyyy", so
        ''' the time part of DataInicio and DataFinal never appears.
        ''' </summary>
        Public Sub New(QualServico As ServicosNFSe, NomeMunicipio As String, EmpresaEscr_nf As Integer, DataInicio As Date, DataFinal As Date)
            MyBase.New()
            Dim MsgCabecario As New StringBuilder

            ' Only ConsultarPeriodo sets headers. Any other service leaves both headers empty.
            Select Case QualServico
                Case ServicosNFSe.ConsultarPeriodo
                    MsgCabecario.AppendFormat("Ao executar o serviço de consulta das RPS/DPS por período do município {0} foi identificado os seguintes problemas:" & vbCrLf, NomeMunicipio)
                    MsgCabecario.AppendFormat("Data início da consulta: {0}" & vbCrLf, DataInicio.ToString("dd/MM/yyyy"))
                    MsgCabecario.AppendFormat("Data final da consulta: {0}" & vbCrLf, DataFinal.ToString("dd/MM/yyyy"))
                    MsgCabecario.AppendFormat("Empresa de escrituração da consulta: {0}" & vbCrLf & vbCrLf, EmpresaEscr_nf)
                    Me.CabecarioPendencia = MsgCabecario.ToString

                    MsgCabecario = New StringBuilder
                    ' The observation header is a single line holding both dates, the municipality
                    ' and the current time, followed by a blank line. It carries no company line,
                    ' unlike the pendency header above.
                    MsgCabecario.AppendFormat("------ Consulta da RPS/DPS pelo serviço de consulta por período de {0} até {1} solicitada para o município {2} na data {3} ------" & vbCrLf & vbCrLf, DataInicio.ToString("dd/MM/yyyy"), DataFinal.ToString("dd/MM/yyyy"), NomeMunicipio, Date.Now.ToString("dd/MM/yyyy HH:mm"))
                    Me.CabecarioObservacao = MsgCabecario.ToString
            End Select
        End Sub

        ''' <summary>
        ''' This method adds the fixed text whose private constant has the same name as Coluna.
        ''' Const fields compile to static literal fields, so GetFields with NonPublic and Static
        ''' returns them, and GetValue(Nothing) reads them without an instance. The field list is
        ''' fetched again on every call.
        ''' </summary>
        Public Sub MensagemPendenciaAdd(Coluna As MensagensServicosNFSe)
            Dim Campos() As Reflection.FieldInfo = Me.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.FlattenHierarchy)
            For Each Campo In Campos
                ' For a defined member, Coluna.ToString gives its name, for example "CGC_emp",
                ' which then picks CGC_emp's text. An undefined numeric value turns into digits,
                ' which match no field, so nothing is added and no error is raised.
                If Campo.Name = Coluna.ToString Then
                    ListaMensagensPendencia.Add(Campo.GetValue(Nothing))
                    ' Field names are unique within the class, so stopping at the first match
                    ' cannot skip a second text.
                    Exit Sub
                End If
            Next
        End Sub
		''' <summary>
		''' This adds the text exactly as given, with no header and no added line break. The block
		''' getter puts the breaks between lines.
		''' </summary>
		Public Sub MensagemPendenciaAdd(Texto As String)
            ListaMensagensPendencia.Add(Texto)
        End Sub

		''' <summary>
		''' This adds a free observation line as given. It is counted by QuantidadeObservacao like
		''' any other line.
		''' </summary>
		Public Sub MensagemObservacaoAdd(Texto As String)
            ListaMensagensObservacao.Add(Texto)
        End Sub
		''' <summary>
		''' This formats one coded return message. For example, "E10" and "RPS já informado" with an
		''' empty Correcao give "Código: E10 - Mensagem: RPS já informado" plus a line break. A
		''' non-empty Correcao adds a "Correção:" line. Because the entry already ends with a break,
		''' the getter's separator leaves a blank line between entries.
		''' </summary>
		Public Sub MensagemObservacaoAdd(Codigo As String, Descricao As String, Correcao As String)
			Dim Msg As New StringBuilder
			Msg.AppendFormat("Código: {0} - Mensagem: {1}" & vbCrLf, Codigo, Descricao)
			If Correcao <> "" Then
				Msg.AppendFormat("Correção: {0}" & vbCrLf, Correcao)
			End If
			ListaMensagensObservacao.Add(Msg.ToString)
		End Sub

        ''' <summary>
        ''' This rebuilds the pendency block on every read. Each added line is put after a line
        ''' break unless the text so far is empty, and one final break is added at the end.
        ''' </summary>
        Public ReadOnly Property MensagemPendencia As String
            Get
                Dim Msg As String = Me.CabecarioPendencia
                For Each Texto In ListaMensagensPendencia
                    ' Trace: header "H" plus a blank line, with lines A and B, gives H, two blank
                    ' lines, A, B and a final break, because the header's own blank line comes
                    ' before the separator. With an empty header, the result starts with A.
                    Msg &= IIf(Msg = "", "", vbCrLf) & Texto
                Next
                ' The result is never empty: with no header and no lines it is a bare line break.
                ' Callers should test QuantidadePendencia, not the text, to know whether any
                ' problem was reported.
                Return Msg & vbCrLf
            End Get
        End Property
        Public ReadOnly Property QuantidadePendencia As Integer
            Get
                ' This counts only the added lines and leaves out the header, so a block holding
                ' just its header returns 0.
                Return ListaMensagensPendencia.Count
            End Get
        End Property
        ''' <summary>
        ''' This builds the observation block the same way as MensagemPendencia, including the
        ''' trailing line break, so the same separator and blank-line rules apply.
        ''' </summary>
        Public ReadOnly Property MensagemObservacao As String
            Get
                Dim Msg As String = Me.CabecarioObservacao
                For Each Texto In ListaMensagensObservacao
                    Msg &= IIf(Msg = "", "", vbCrLf) & Texto
                Next
                Return Msg & vbCrLf
            End Get
        End Property
        ''' <summary>
        ''' This returns the observation header alone, without the added lines and without the
        ''' trailing break, and an empty string when no constructor set it.
        ''' </summary>
        Public ReadOnly Property MensagemObservacaoSomenteCabecario As String
            Get
                Return Me.CabecarioObservacao
            End Get
        End Property
        ''' <summary>
        ''' This counts only the observation lines added by the MensagemObservacaoAdd overloads and
        ''' leaves out the header.
        ''' </summary>
        Public ReadOnly Property QuantidadeObservacao As Integer
            Get
                Return ListaMensagensObservacao.Count
            End Get
        End Property
    End Class
End Namespace
