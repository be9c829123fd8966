' Describes Bradesco's reply to a boleto registration as String properties: beneficiary, Pagador
' and SacadorAvalista data, title status, barcode and digitable line, dates, discount, interest
' and fine details, and error fields. It repeats the EstahConsistente and MensagemErro pair of the
' request contract IDTOBoletoEnvioBradesco.
Namespace DTOs.Interfaces
Public Interface IDTOBoletoRespostaBradesco

''' <summary>
''' Boolean consistency check on the filled reply, paired with MensagemErro, which this contract
''' exposes read-only.
''' </summary>
Function EstahConsistente() As Boolean

ReadOnly Property MensagemErro As String

Property agenciaCreditoBeneficiario() As String
Property bairroBeneficiario() As String
Property bairroPagador() As String
Property cdAcessorioEscrituralEmpresa() As String
''' <summary>
''' cdBarras, like linhaDigitavel below, is a plain String; this contract enforces no length or
''' digit format on either.
''' </summary>
Property cdBarras() As String
Property cdCipTitulo() As String
''' <summary>
''' cdErro and msgErro are settable error fields, while MensagemErro has no setter through this
''' contract, so reply error data is written through these two.
''' </summary>
Property cdErro() As String
Property cdIdentificacaoTituloDDACIP() As String
Property cdJuros() As String
Property cdProduto() As String
Property cdValorDesconto1Bonificacao() As String
Property cdValorDesconto2() As String
Property cdValorDesconto3() As String
Property cdValorJuros() As String
Property cdValorMulta() As String
Property cepBeneficiario() As String
Property cepComplementoBeneficiario() As String
Property cepComplementoPagador() As String
Property cepComplementoSacadorAvalista() As String
Property cepPagador() As String
Property cepSacadorAvalista() As String
Property clubBanco() As String
Property complementoLogradouroBeneficiario() As String
Property contaCreditoBeneficiario() As String
Property cpfcnpjBeneficiario() As String
Property cpfcnpjPagador() As String
Property cpfcnpjSacadorAvalista() As String
Property descCdDesconto1Bonificacao() As String
Property descCdDesconto2() As String
Property descCdDesconto3() As String
Property descCdMulta() As String
Property descEspecie() As String
Property descStatusTitulo() As String
Property diasDispensaJuros() As String
Property diasDispensaMulta() As String
Property diasInstrucaoProtestoNegativacao() As String
Property diasJuros() As String
Property digCreditoBeneficiario() As String
Property dtDesconto1Bonificacao() As String
Property dtDesconto2() As String
Property dtDesconto3() As String
Property dtEmissao() As String
Property dtInstrucaoProtestoNegativacao() As String
Property dtJuros() As String
Property dtLimitePagamentoBoleto() As String
Property dtMulta() As String
Property dtRegistro() As String
Property dtVencimento() As String
Property dtVencimentoBoleto() As String
Property endEletronicoPagador() As String
Property enderecoPagador() As String
Property enderecoSacadorAvalista() As String
Property especieDocumentoTitulo() As String
Property idProduto() As String
Property indInstrucaoProtesto() As String
Property indPagamentoParcial() As String
Property indTituloPertenceBaseTitulos() As String
Property linhaDigitavel() As String
Property logradouroBeneficiario() As String
Property municipioBeneficiario() As String
Property municipioPagador() As String
Property municipioSacadorAvalista() As String
Property negociacao() As String
Property nomeBeneficiario() As String
Property nomePagador() As String
Property nomeSacadorAvalista() As String
Property nuControleParticipante() As String
Property nuLogradouroBeneficiario() As String
Property numeroTitulo() As String
Property nuSequenciaContrato() As String
Property nuTituloGerado() As String
''' <summary>
''' Decimal-place counts for the discounts and the fine are Strings too, so they must be parsed
''' before any arithmetic.
''' </summary>
Property qtdeCasasDecimaisDesconto1Bonificacao() As String
Property qtdeCasasDecimaisDesconto2() As String
Property qtdeCasasDecimaisDesconto3() As String
Property qtdeCasasDecimaisMulta() As String
Property qtdePagamentoParciais() As String
Property razaoContaBeneficiario() As String
Property statusTitulo() As String
Property tipoAbatimentoTitulo() As String
Property tpContrato() As String
Property tpDesconto1() As String
Property tpDesconto2() As String
Property tpDesconto3() As String
Property tpVencimento() As String
Property ufBeneficiario() As String
Property ufPagador() As String
Property ufSacadorAvalista() As String
Property vlAbatimento() As String
Property vlDesconto1Bonificacao() As String
Property vlDesconto2() As String
Property vlDesconto3() As String
Property vlIOF() As String
Property vlJuros() As String
Property vlJurosAoDia() As String
Property vlMulta() As String
Property vlTitulo() As String
Property vlTituloEmitidoBoleto() As String
''' <summary>
''' Writable msgErro is a distinct member from the read-only MensagemErro; the contract does not
''' state how the two relate.
''' </summary>
Property msgErro As String

End Interface
End Namespace
