' Describes a Bradesco boleto registration request as a flat set of String properties covering
' Pagador and SacadorAvalista data, title dates, amounts, discounts, interest, fines and protest
' settings. IAdaptadorRegistradorBoletoOnline accepts this type in both RegistreBoleto and
' TraduzirDTOBoletoEnviado, so a caller fills the properties and then hands the object to that
' adapter.
Namespace DTOs.Interfaces
Public Interface IDTOBoletoEnvioBradesco


    ''' <summary>
    ''' Gives a Boolean consistency verdict; it sits beside the read-only MensagemErro, which has no
    ''' setter here, so only an implementation can fill that text.
    ''' </summary>
    Function EstahConsistente() As Boolean

    ReadOnly Property MensagemErro As String

    ''' <summary>
    ''' Every data property is typed String, dates, percentages, amounts and day counts included, so
    ''' any numeric or date formatting falls to whoever sets them.
    ''' </summary>
    Property bairroPagador() As String
    Property bairroSacadorAvalista() As String
    Property cdBanco() As String
    Property cdEspecieTitulo() As String
    Property cdIndCpfcnpjPagador() As String
    Property cdIndCpfcnpjSacadorAvalista() As String
    Property cdPagamentoParcial() As String
    Property cdProduto() As String
    Property cdTipoAcesso() As String
    Property cdTipoContrato() As String
    Property cepPagador() As String
    Property cepSacadorAvalista() As String
    Property clubBanco() As String
    Property complementoCepPagador() As String
    Property complementoCepSacadorAvalista() As String
    Property complementoLogradouroPagador() As String
    Property complementoLogradouroSacadorAvalista() As String
    Property controleParticipante() As String
    Property ctrlCPFCNPJ() As String
    Property dataLimiteDesconto1() As String
    Property dataLimiteDesconto2() As String
    Property dataLimiteDesconto3() As String
    Property dtEmissaoTitulo() As String
    Property dtLimiteBonificacao() As String
    Property dtVencimentoTitulo() As String
    Property endEletronicoPagador() As String
    Property endEletronicoSacadorAvalista() As String
    ''' <summary>
    ''' Declared alongside nuSequenciaContrato; the two are separate properties and each must be set
    ''' on its own.
    ''' </summary>
    Property eNuSequenciaContrato() As String
    Property filialCPFCNPJ() As String
    Property idProduto() As String
    Property logradouroPagador() As String
    Property logradouroSacadorAvalista() As String
    Property municipioPagador() As String
    Property municipioSacadorAvalista() As String
    Property nomePagador() As String
    Property nomeSacadorAvalista() As String
    Property nuCliente() As String
    Property nuCPFCNPJ() As String
    Property nuCpfcnpjPagador() As String
    Property nuCpfcnpjSacadorAvalista() As String
    Property nuLogradouroPagador() As String
    Property nuLogradouroSacadorAvalista() As String
    Property nuNegociacao() As String
    Property nuSequenciaContrato() As String
    Property nuTitulo() As String
    Property percentualBonificacao() As String
    Property percentualDesconto1() As String
    Property percentualDesconto2() As String
    Property percentualDesconto3() As String
    Property percentualJuros() As String
    Property percentualMulta() As String
    Property prazoBonificacao() As String
    Property prazoProtestoAutomaticoNegativacao() As String
    Property qtdeDiasJuros() As String
    Property qtdeDiasMulta() As String
    Property qtdePagamentoParcial() As String
    Property tpProtestoAutomaticoNegativacao() As String
    Property tpRegistro() As String
    Property tpVencimento() As String
    Property ufPagador() As String
    Property ufSacadorAvalista() As String
    Property vlAbatimento() As String
    Property vlBonificacao() As String
    Property vlDesconto1() As String
    Property vlDesconto2() As String
    Property vlDesconto3() As String
    Property vlIOF() As String
    Property vlJuros() As String
    Property vlMulta() As String
    Property vlNominalTitulo() As String

    ''' <summary>
    ''' Declared apart from nuCPFCNPJ, filialCPFCNPJ and ctrlCPFCNPJ; nothing in this contract ties
    ''' it to them.
    ''' </summary>
    Property nuCPFCNPJCompleto() As String
    ''' <summary>
    ''' Read-only Copia yields another IDTOBoletoEnvioBradesco; how deep the copy goes is left to
    ''' the implementation.
    ''' </summary>
    ReadOnly Property Copia As IDTOBoletoEnvioBradesco

End Interface
End Namespace
