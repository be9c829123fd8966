' Holds one registered payment-slip response as a flat set of string properties and checks it
' against the presence and length rules declared on those properties. Values come in through plain
' setters, which store them untouched in private backing fields. They go out through getters and
' through DataContract or Serializable serialization. EstahConsistente builds a
' ValidadorPropriedades for this type and hands it the instance together with a StringBuilder the
' instance keeps for its whole life. MensagemErro runs that same validation on every read and
' returns the builder's text only when the record fails, so no call order is needed before reading
' it.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization
Imports System.Text
Imports Talledex.UAU.Repositorio.Modelos
Imports Talledex.UAU.Comp.DTOs.Interfaces

Namespace DTOs
    ''' <summary>
    ''' Response record for one registered payment slip. Every value, amounts and dates included, is
    ''' kept as text exactly as received; nothing is parsed or converted here. Each property
    ''' implements IDTOBoletoRespostaBradesco, so a rename or type change must be made in the
    ''' interface too. DataContract serialization writes only the members marked DataMember.
    ''' Serializable serialization writes fields, so it also carries the private error builder
    ''' below. ComVisible exposes the public members to COM callers as well.
    ''' </summary>
    <Serializable()>
    <ComVisible(True)>
    <DataContract()>
    Public Class DTOBoletoRespostaBradesco
        Implements IDTOBoletoRespostaBradesco


        ''' <summary>
        ''' Error text collected during validation. The builder is created once per instance and
        ''' handed to the validator on every EstahConsistente call. Nothing in this class clears it.
        ''' It is not a DataMember, so it never appears in the data contract.
        ''' </summary>
        Private _mensagemErro As New StringBuilder

#Region "Atributos"


        ''' <summary>
        ''' Backing fields start as Nothing. Required rejects Nothing even when empty strings are
        ''' allowed. So, under the attributes below, a fresh instance fails on every member except
        ''' cdBarras until each value has been assigned, even if only an empty string.
        ''' </summary>
        Private _cdErro As String

        ''' <summary>
        ''' Only msgErro reads or writes this field. Serializable serialization writes fields, so a
        ''' binary-formatted copy carries this field's name, while the data contract carries the
        ''' property name. Renaming either one changes a different stream.
        ''' </summary>
        Private _msgErro As String

        ''' <summary>
        ''' Backs idProduto, whose limit is 2 characters. "01" passes and "001" fails. Required with
        ''' empty strings allowed also lets whitespace through, but the spaces still count toward
        ''' length, so three spaces fail this limit too.
        ''' </summary>
        Private _idProduto As String

        ''' <summary>
        ''' Backs negociacao. StringLength sets an inclusive maximum, so a value of exactly 18
        ''' characters passes and 19 fails.
        ''' </summary>
        Private _negociacao As String

        ''' <summary>
        ''' Backs clubBanco, limited to 10 characters. "1234567890" is the longest ten-digit value
        ''' that fits, and any extra character makes validation fail.
        ''' </summary>
        Private _clubBanco As String

        ''' <summary>
        ''' Backs tpContrato. The 3-character limit here is the same one used by cdCipTitulo,
        ''' especieDocumentoTitulo, the day counts and the CEP complements.
        ''' </summary>
        Private _tpContrato As String

        ''' <summary>
        ''' Backs nuSequenciaContrato, limited to 10 characters like clubBanco. Left-padding with
        ''' zeros counts toward that total.
        ''' </summary>
        Private _nuSequenciaContrato As String

        ''' <summary>
        ''' Backs cdProduto. Its 8-character limit equals the one used by most date members, but the
        ''' two groups are checked separately.
        ''' </summary>
        Private _cdProduto As String

        ''' <summary>
        ''' Backs nuTituloGerado, limited to 11 characters. numeroTitulo allows 15, so a 12- to
        ''' 15-character value that passes there fails here.
        ''' </summary>
        Private _nuTituloGerado As String

        ''' <summary>
        ''' Backs agenciaCreditoBeneficiario (5 characters). A 4-digit agency with one check digit
        ''' appended is exactly 5 and still fits.
        ''' </summary>
        Private _agenciaCreditoBeneficiario As String

        ''' <summary>
        ''' Backs contaCreditoBeneficiario. At 13 characters it is the widest of the three
        ''' bank-account parts.
        ''' </summary>
        Private _contaCreditoBeneficiario As String

        ''' <summary>
        ''' Backs digCreditoBeneficiario. The setter stores whatever is given, so a digit that
        ''' belongs to the agency ends up here only if the caller puts it here.
        ''' </summary>
        Private _digCreditoBeneficiario As String

        ''' <summary>
        ''' Backs cdCipTitulo, limited to 3 characters. It is checked on its own, with no link to
        ''' cdIdentificacaoTituloDDACIP.
        ''' </summary>
        Private _cdCipTitulo As String

        ''' <summary>
        ''' Backs statusTitulo (2 characters). Its 40-character description is a separate member,
        ''' and no code here checks that the two agree.
        ''' </summary>
        Private _statusTitulo As String

        ''' <summary>
        ''' Backs descStatusTitulo. Text longer than 40 characters is kept intact and only fails
        ''' when EstahConsistente runs.
        ''' </summary>
        Private _descStatusTitulo As String

        ''' <summary>
        ''' Backs nomeBeneficiario. The 40-character name limit is shared with nomePagador and
        ''' nomeSacadorAvalista.
        ''' </summary>
        Private _nomeBeneficiario As String

        ''' <summary>
        ''' Backs logradouroBeneficiario (40 characters). The beneficiary address is split across
        ''' street, number, complement, district, city, state and CEP members.
        ''' </summary>
        Private _logradouroBeneficiario As String

        ''' <summary>
        ''' Backs nuLogradouroBeneficiario. The street number is text of up to 7 characters, so
        ''' non-numeric content passes as long as it fits.
        ''' </summary>
        Private _nuLogradouroBeneficiario As String

        ''' <summary>
        ''' Backs complementoLogradouroBeneficiario. Its 20-character limit matches
        ''' bairroBeneficiario and bairroPagador.
        ''' </summary>
        Private _complementoLogradouroBeneficiario As String

        Private _bairroBeneficiario As String

        ''' <summary>
        ''' An 8-digit CEP such as "12345678" must be stored as "12345" here and "678" in the
        ''' complement field to pass both checks. Storing all 8 digits here fails.
        ''' </summary>
        Private _cepBeneficiario As String

        Private _cepComplementoBeneficiario As String

        ''' <summary>
        ''' Backs municipioBeneficiario. The beneficiary city allows 50 characters, while the payer
        ''' and guarantor cities allow 40. A 45-character city name passes only here.
        ''' </summary>
        Private _municipioBeneficiario As String

        Private _ufBeneficiario As String

        ''' <summary>
        ''' Backs razaoContaBeneficiario, limited to 6 characters.
        ''' </summary>
        Private _razaoContaBeneficiario As String

        ''' <summary>
        ''' Backs nomePagador. A name longer than 40 characters is not trimmed anywhere in this
        ''' class, so the whole record fails.
        ''' </summary>
        Private _nomePagador As String

        ''' <summary>
        ''' As bare digits, an 11-digit CPF and a 14-digit CNPJ both fit the 15-character limit. A
        ''' punctuated CPF is 14 characters and also fits; only the punctuated CNPJ, at 18, does
        ''' not.
        ''' </summary>
        Private _cpfcnpjPagador As String

        ''' <summary>
        ''' Backs enderecoPagador. The payer's street address is a single 40-character member,
        ''' unlike the beneficiary's, which has separate number and complement members.
        ''' </summary>
        Private _enderecoPagador As String

        ''' <summary>
        ''' Backs bairroPagador, limited to 20 characters.
        ''' </summary>
        Private _bairroPagador As String

        ''' <summary>
        ''' Backs municipioPagador. At 40 characters it is 10 shorter than municipioBeneficiario.
        ''' </summary>
        Private _municipioPagador As String

        ''' <summary>
        ''' Backs ufPagador. Like the other two state members, it allows exactly 2 characters.
        ''' </summary>
        Private _ufPagador As String

        ''' <summary>
        ''' Backs cepPagador, the 5-character part of the payer CEP. The remaining 3 digits go in
        ''' _cepComplementoPagador.
        ''' </summary>
        Private _cepPagador As String

        ''' <summary>
        ''' Backs cepComplementoPagador, limited to 3 characters.
        ''' </summary>
        Private _cepComplementoPagador As String

        ''' <summary>
        ''' Backs endEletronicoPagador. The 50-character limit applies to the whole text, and no
        ''' format check of any kind runs here.
        ''' </summary>
        Private _endEletronicoPagador As String

        ''' <summary>
        ''' Backs nomeSacadorAvalista. The guarantor block mirrors the payer block, except that it
        ''' has no district or electronic-address member.
        ''' </summary>
        Private _nomeSacadorAvalista As String

        ''' <summary>
        ''' Backs cpfcnpjSacadorAvalista, with the same 15-character rule as the payer document.
        ''' </summary>
        Private _cpfcnpjSacadorAvalista As String

        ''' <summary>
        ''' Backs enderecoSacadorAvalista, limited to 40 characters.
        ''' </summary>
        Private _enderecoSacadorAvalista As String

        ''' <summary>
        ''' Backs municipioSacadorAvalista, limited to 40 characters like municipioPagador.
        ''' </summary>
        Private _municipioSacadorAvalista As String

        ''' <summary>
        ''' Backs ufSacadorAvalista, limited to 2 characters.
        ''' </summary>
        Private _ufSacadorAvalista As String

        ''' <summary>
        ''' Backs cepSacadorAvalista, the 5-character part of the guarantor CEP.
        ''' </summary>
        Private _cepSacadorAvalista As String

        ''' <summary>
        ''' Backs cepComplementoSacadorAvalista, the 3-character remainder of the guarantor CEP.
        ''' </summary>
        Private _cepComplementoSacadorAvalista As String

        ''' <summary>
        ''' Backs numeroTitulo. At 15 characters it allows 4 more than nuTituloGerado.
        ''' </summary>
        Private _numeroTitulo As String

        ''' <summary>
        ''' Backs dtRegistro. An unseparated day, month and four-digit year take 8 characters and
        ''' fit. Adding two separators makes 10 and fails here.
        ''' </summary>
        Private _dtRegistro As String

        ''' <summary>
        ''' Backs especieDocumentoTitulo (3 characters). Its text form is descEspecie, with a
        ''' separate 40-character limit.
        ''' </summary>
        Private _especieDocumentoTitulo As String

        ''' <summary>
        ''' Backs descEspecie, limited to 40 characters.
        ''' </summary>
        Private _descEspecie As String

        ''' <summary>
        ''' The 15-character amount limit counts every character, so separators and a sign reduce
        ''' the digits available. "1234567890123,45" is 13 + 1 + 2 = 16 characters and fails.
        ''' </summary>
        Private _vlIOF As String

        ''' <summary>
        ''' Backs dtEmissao, held to 8 characters like dtRegistro.
        ''' </summary>
        Private _dtEmissao As String

        ''' <summary>
        ''' Backs dtVencimento. Its 10-character limit admits a date with two separators, which the
        ''' 8-character dates reject.
        ''' </summary>
        Private _dtVencimento As String

        ''' <summary>
        ''' Backs vlTitulo, limited to 15 characters. No conversion takes place, so "0" and "" both
        ''' pass.
        ''' </summary>
        Private _vlTitulo As String

        ''' <summary>
        ''' Backs vlAbatimento, with the same 15-character amount limit.
        ''' </summary>
        Private _vlAbatimento As String

        ''' <summary>
        ''' Backs dtInstrucaoProtestoNegativacao (8 characters). It has a companion day count of up
        ''' to 3 characters in the next field.
        ''' </summary>
        Private _dtInstrucaoProtestoNegativacao As String

        ''' <summary>
        ''' Backs diasInstrucaoProtestoNegativacao. At 3 characters, "999" fits and "1000" fails.
        ''' </summary>
        Private _diasInstrucaoProtestoNegativacao As String

        ''' <summary>
        ''' The fine is described by five members (date, value, decimal count, code and code text)
        ''' with limits of 8, 15, 1, 1 and 40. Each discount block below repeats that pattern.
        ''' </summary>
        Private _dtMulta As String

        ''' <summary>
        ''' Backs vlMulta, limited to 15 characters.
        ''' </summary>
        Private _vlMulta As String

        ''' <summary>
        ''' Backs qtdeCasasDecimaisMulta. The single-character rule means two-digit decimal counts
        ''' cannot be stored and pass.
        ''' </summary>
        Private _qtdeCasasDecimaisMulta As String

        ''' <summary>
        ''' Backs cdValorMulta, a single-character code.
        ''' </summary>
        Private _cdValorMulta As String

        ''' <summary>
        ''' Backs descCdMulta, limited to 40 characters.
        ''' </summary>
        Private _descCdMulta As String

        ''' <summary>
        ''' Backs dtJuros, an 8-character date.
        ''' </summary>
        Private _dtJuros As String

        ''' <summary>
        ''' Backs vlJurosAoDia. It is one of two 15-character interest amounts; vlJuros is the
        ''' other.
        ''' </summary>
        Private _vlJurosAoDia As String

        ''' <summary>
        ''' The first discount block uses the same 8, 15, 1, 1, 40 limits as the fine block. A value
        ''' that fits the matching fine member fits here too.
        ''' </summary>
        Private _dtDesconto1Bonificacao As String

        ''' <summary>
        ''' Backs vlDesconto1Bonificacao, limited to 15 characters.
        ''' </summary>
        Private _vlDesconto1Bonificacao As String

        ''' <summary>
        ''' Backs qtdeCasasDecimaisDesconto1Bonificacao, limited to 1 character.
        ''' </summary>
        Private _qtdeCasasDecimaisDesconto1Bonificacao As String

        ''' <summary>
        ''' Backs cdValorDesconto1Bonificacao, limited to 1 character.
        ''' </summary>
        Private _cdValorDesconto1Bonificacao As String

        ''' <summary>
        ''' Backs descCdDesconto1Bonificacao, limited to 40 characters.
        ''' </summary>
        Private _descCdDesconto1Bonificacao As String

        ''' <summary>
        ''' The second discount block repeats the first block's limits. Its type code is the
        ''' separate one-character tpDesconto2.
        ''' </summary>
        Private _dtDesconto2 As String

        ''' <summary>
        ''' Backs vlDesconto2, limited to 15 characters.
        ''' </summary>
        Private _vlDesconto2 As String

        ''' <summary>
        ''' Backs qtdeCasasDecimaisDesconto2, limited to 1 character.
        ''' </summary>
        Private _qtdeCasasDecimaisDesconto2 As String

        ''' <summary>
        ''' Backs cdValorDesconto2, limited to 1 character.
        ''' </summary>
        Private _cdValorDesconto2 As String

        ''' <summary>
        ''' Backs descCdDesconto2, limited to 40 characters.
        ''' </summary>
        Private _descCdDesconto2 As String

        ''' <summary>
        ''' The third discount block is the last of the three, again with limits of 8, 15, 1, 1 and
        ''' 40. Its type code is tpDesconto3.
        ''' </summary>
        Private _dtDesconto3 As String

        ''' <summary>
        ''' Backs vlDesconto3, limited to 15 characters.
        ''' </summary>
        Private _vlDesconto3 As String

        ''' <summary>
        ''' Backs qtdeCasasDecimaisDesconto3, limited to 1 character.
        ''' </summary>
        Private _qtdeCasasDecimaisDesconto3 As String

        ''' <summary>
        ''' Backs cdValorDesconto3, limited to 1 character.
        ''' </summary>
        Private _cdValorDesconto3 As String

        ''' <summary>
        ''' Backs descCdDesconto3, limited to 40 characters.
        ''' </summary>
        Private _descCdDesconto3 As String

        ''' <summary>
        ''' Backs diasDispensaMulta. Three characters allow "999", or "030" when zero-padded.
        ''' </summary>
        Private _diasDispensaMulta As String

        ''' <summary>
        ''' Backs diasDispensaJuros, with the same 3-character limit as diasDispensaMulta.
        ''' </summary>
        Private _diasDispensaJuros As String

        ''' <summary>
        ''' cdBarras has no Required attribute, so this field can stay Nothing and the record can
        ''' still validate. Every other backing field in this region must be assigned first.
        ''' </summary>
        Private _cdBarras As String

        ''' <summary>
        ''' Backs linhaDigitavel. A typed line of 47 bare digits also fits the 54-character limit,
        ''' with 7 characters to spare.
        ''' </summary>
        Private _linhaDigitavel As String

        ''' <summary>
        ''' Backs cdAcessorioEscrituralEmpresa, limited to 18 characters.
        ''' </summary>
        Private _cdAcessorioEscrituralEmpresa As String

        ''' <summary>
        ''' Backs tpVencimento, limited to 1 character.
        ''' </summary>
        Private _tpVencimento As String

        ''' <summary>
        ''' Backs indInstrucaoProtesto, a one-character indicator.
        ''' </summary>
        Private _indInstrucaoProtesto As String

        ''' <summary>
        ''' Backs tipoAbatimentoTitulo, limited to 1 character.
        ''' </summary>
        Private _tipoAbatimentoTitulo As String

        ''' <summary>
        ''' Backs cdValorJuros, a one-character code like cdValorMulta.
        ''' </summary>
        Private _cdValorJuros As String

        ''' <summary>
        ''' Backs tpDesconto1, one of three single-character discount type codes.
        ''' </summary>
        Private _tpDesconto1 As String

        ''' <summary>
        ''' Backs tpDesconto2, limited to 1 character.
        ''' </summary>
        Private _tpDesconto2 As String

        ''' <summary>
        ''' Backs tpDesconto3, limited to 1 character.
        ''' </summary>
        Private _tpDesconto3 As String

        ''' <summary>
        ''' Backs nuControleParticipante. A value of 26 or more characters is kept by the setter and
        ''' fails only during validation.
        ''' </summary>
        Private _nuControleParticipante As String

        ''' <summary>
        ''' Backs diasJuros. This 3-character day count is separate from diasDispensaJuros, and each
        ''' is checked alone.
        ''' </summary>
        Private _diasJuros As String

        ''' <summary>
        ''' Backs cdJuros, limited to 1 character.
        ''' </summary>
        Private _cdJuros As String

        ''' <summary>
        ''' Backs vlJuros, a 15-character amount separate from vlJurosAoDia.
        ''' </summary>
        Private _vlJuros As String

        ''' <summary>
        ''' Backs cpfcnpjBeneficiario. It follows the 15-character rule of the payer and guarantor
        ''' documents.
        ''' </summary>
        Private _cpfcnpjBeneficiario As String

        ''' <summary>
        ''' Backs vlTituloEmitidoBoleto. It is a separate 15-character amount, and nothing compares
        ''' it with vlTitulo.
        ''' </summary>
        Private _vlTituloEmitidoBoleto As String

        ''' <summary>
        ''' Backs dtVencimentoBoleto, with the 10-character date limit.
        ''' </summary>
        Private _dtVencimentoBoleto As String

        ''' <summary>
        ''' Backs indTituloPertenceBaseTitulos, a one-character indicator.
        ''' </summary>
        Private _indTituloPertenceBaseTitulos As String

        ''' <summary>
        ''' Backs dtLimitePagamentoBoleto. It is the third and last member using the 10-character
        ''' date limit.
        ''' </summary>
        Private _dtLimitePagamentoBoleto As String

        ''' <summary>
        ''' Backs cdIdentificacaoTituloDDACIP, limited to 17 characters.
        ''' </summary>
        Private _cdIdentificacaoTituloDDACIP As String

        ''' <summary>
        ''' Backs indPagamentoParcial, a one-character indicator paired with the count in the next
        ''' field.
        ''' </summary>
        Private _indPagamentoParcial As String

        ''' <summary>
        ''' Backs qtdePagamentoParciais, the last of the 98 serialized values. No code here links it
        ''' to indPagamentoParcial.
        ''' </summary>
        Private _qtdePagamentoParciais As String

#End Region

#Region "Propriedades"

        ''' <summary>
        ''' This attribute set repeats on every member but cdBarras. DataMember Order fixes the
        ''' position in the serialized contract. The orders run 0 to 97 with no gaps, so a new
        ''' member belongs at 98; reusing a middle number shifts the wire layout. With no Name
        ''' given, the property name is the element name, so a rename also renames the element.
        ''' Required with AllowEmptyStrings:=True accepts "" and rejects only Nothing. StringLength
        ''' sets only a maximum and passes Nothing, so the Required attribute is the one that
        ''' catches a missing value. In ErrorMessage, {0} takes the member name and {1} the limit. A
        ''' 9-character cdErro gives "cdErro tem tamanho máximo de 7 caracteres."
        ''' </summary>
        <DataMember(Order:=0)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(7, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cdErro As String Implements IDTOBoletoRespostaBradesco.cdErro
            Get
                ' Returns the field unchanged, Nothing included. Serialization and any reader
                ' therefore see exactly what was last assigned.
                Return _cdErro
            End Get
            Set(value As String)
                ' The setter stores the value as given, with no trimming or length check. An
                ' over-long value is accepted here and is only reported when EstahConsistente
                ' runs.
                _cdErro = value
            End Set
        End Property

        ''' <summary>
        ''' At 200 characters this is the widest limit in the class. Longer error text passed into
        ''' the setter is kept whole and then makes the record fail validation.
        ''' </summary>
        <DataMember(Order:=1)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(200, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property msgErro As String Implements IDTOBoletoRespostaBradesco.msgErro
            Get
                Return _msgErro
            End Get
            Set(value As String)
                ' Assigning Nothing is allowed here. It undoes an earlier "", so the next
                ' EstahConsistente fails on Required again.
                _msgErro = value
            End Set
        End Property

        ''' <summary>
        ''' A 3-character idProduto fails this rule, producing a message with {1} filled in as 2.
        ''' </summary>
        <DataMember(Order:=2)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property idProduto As String Implements IDTOBoletoRespostaBradesco.idProduto
            Get
                Return _idProduto
            End Get
            Set(value As String)
                _idProduto = value
            End Set
        End Property

        ''' <summary>
        ''' Allows up to 18 characters, the same limit as cdAcessorioEscrituralEmpresa.
        ''' </summary>
        <DataMember(Order:=3)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(18, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property negociacao As String Implements IDTOBoletoRespostaBradesco.negociacao
            Get
                Return _negociacao
            End Get
            Set(value As String)
                _negociacao = value
            End Set
        End Property

        ''' <summary>
        ''' The longest value that passes is 10 characters; the 11th character turns this member's
        ''' check into an error.
        ''' </summary>
        <DataMember(Order:=4)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property clubBanco As String Implements IDTOBoletoRespostaBradesco.clubBanco
            Get
                Return _clubBanco
            End Get
            Set(value As String)
                _clubBanco = value
            End Set
        End Property

        <DataMember(Order:=5)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property tpContrato As String Implements IDTOBoletoRespostaBradesco.tpContrato
            Get
                Return _tpContrato
            End Get
            Set(value As String)
                _tpContrato = value
            End Set
        End Property

        <DataMember(Order:=6)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property nuSequenciaContrato As String Implements IDTOBoletoRespostaBradesco.nuSequenciaContrato
            Get
                Return _nuSequenciaContrato
            End Get
            Set(value As String)
                _nuSequenciaContrato = value
            End Set
        End Property

        <DataMember(Order:=7)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cdProduto As String Implements IDTOBoletoRespostaBradesco.cdProduto
            Get
                Return _cdProduto
            End Get
            Set(value As String)
                _cdProduto = value
            End Set
        End Property

        <DataMember(Order:=8)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(11, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property nuTituloGerado As String Implements IDTOBoletoRespostaBradesco.nuTituloGerado
            Get
                Return _nuTituloGerado
            End Get
            Set(value As String)
                _nuTituloGerado = value
            End Set
        End Property

        ''' <summary>
        ''' Agency, account and check digit are three separate members with limits of 5, 13 and 2.
        ''' Each is measured on its own, so a combined "agency-account" string will not fit any one
        ''' of them.
        ''' </summary>
        <DataMember(Order:=9)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(5, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property agenciaCreditoBeneficiario As String Implements IDTOBoletoRespostaBradesco.agenciaCreditoBeneficiario
            Get
                Return _agenciaCreditoBeneficiario
            End Get
            Set(value As String)
                _agenciaCreditoBeneficiario = value
            End Set
        End Property

        <DataMember(Order:=10)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(13, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property contaCreditoBeneficiario As String Implements IDTOBoletoRespostaBradesco.contaCreditoBeneficiario
            Get
                Return _contaCreditoBeneficiario
            End Get
            Set(value As String)
                _contaCreditoBeneficiario = value
            End Set
        End Property

        ''' <summary>
        ''' The check digit allows two characters, not one.
        ''' </summary>
        <DataMember(Order:=11)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property digCreditoBeneficiario As String Implements IDTOBoletoRespostaBradesco.digCreditoBeneficiario
            Get
                Return _digCreditoBeneficiario
            End Get
            Set(value As String)
                _digCreditoBeneficiario = value
            End Set
        End Property

        <DataMember(Order:=12)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cdCipTitulo As String Implements IDTOBoletoRespostaBradesco.cdCipTitulo
            Get
                Return _cdCipTitulo
            End Get
            Set(value As String)
                _cdCipTitulo = value
            End Set
        End Property

        <DataMember(Order:=13)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property statusTitulo As String Implements IDTOBoletoRespostaBradesco.statusTitulo
            Get
                Return _statusTitulo
            End Get
            Set(value As String)
                _statusTitulo = value
            End Set
        End Property

        <DataMember(Order:=14)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property descStatusTitulo As String Implements IDTOBoletoRespostaBradesco.descStatusTitulo
            Get
                Return _descStatusTitulo
            End Get
            Set(value As String)
                _descStatusTitulo = value
            End Set
        End Property

        <DataMember(Order:=15)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property nomeBeneficiario As String Implements IDTOBoletoRespostaBradesco.nomeBeneficiario
            Get
                Return _nomeBeneficiario
            End Get
            Set(value As String)
                _nomeBeneficiario = value
            End Set
        End Property

        <DataMember(Order:=16)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property logradouroBeneficiario As String Implements IDTOBoletoRespostaBradesco.logradouroBeneficiario
            Get
                Return _logradouroBeneficiario
            End Get
            Set(value As String)
                _logradouroBeneficiario = value
            End Set
        End Property

        <DataMember(Order:=17)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(7, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property nuLogradouroBeneficiario As String Implements IDTOBoletoRespostaBradesco.nuLogradouroBeneficiario
            Get
                Return _nuLogradouroBeneficiario
            End Get
            Set(value As String)
                _nuLogradouroBeneficiario = value
            End Set
        End Property

        <DataMember(Order:=18)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(20, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property complementoLogradouroBeneficiario As String Implements IDTOBoletoRespostaBradesco.complementoLogradouroBeneficiario
            Get
                Return _complementoLogradouroBeneficiario
            End Get
            Set(value As String)
                _complementoLogradouroBeneficiario = value
            End Set
        End Property

        <DataMember(Order:=19)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(20, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property bairroBeneficiario As String Implements IDTOBoletoRespostaBradesco.bairroBeneficiario
            Get
                Return _bairroBeneficiario
            End Get
            Set(value As String)
                _bairroBeneficiario = value
            End Set
        End Property

        ''' <summary>
        ''' The postal code is split into a 5-character part and a 3-character complement. Together
        ''' they make the 8 digits of a CEP. A full 8-digit CEP stored in this member fails the
        ''' 5-character limit. The same 5 + 3 split is used for the payer and the guarantor.
        ''' </summary>
        <DataMember(Order:=20)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(5, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cepBeneficiario As String Implements IDTOBoletoRespostaBradesco.cepBeneficiario
            Get
                Return _cepBeneficiario
            End Get
            Set(value As String)
                _cepBeneficiario = value
            End Set
        End Property

        <DataMember(Order:=21)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cepComplementoBeneficiario As String Implements IDTOBoletoRespostaBradesco.cepComplementoBeneficiario
            Get
                Return _cepComplementoBeneficiario
            End Get
            Set(value As String)
                _cepComplementoBeneficiario = value
            End Set
        End Property

        <DataMember(Order:=22)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(50, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property municipioBeneficiario As String Implements IDTOBoletoRespostaBradesco.municipioBeneficiario
            Get
                Return _municipioBeneficiario
            End Get
            Set(value As String)
                _municipioBeneficiario = value
            End Set
        End Property

        ''' <summary>
        ''' Two characters hold a state abbreviation; a spelled-out state name fails the limit.
        ''' </summary>
        <DataMember(Order:=23)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property ufBeneficiario As String Implements IDTOBoletoRespostaBradesco.ufBeneficiario
            Get
                Return _ufBeneficiario
            End Get
            Set(value As String)
                _ufBeneficiario = value
            End Set
        End Property

        <DataMember(Order:=24)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(6, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property razaoContaBeneficiario As String Implements IDTOBoletoRespostaBradesco.razaoContaBeneficiario
            Get
                Return _razaoContaBeneficiario
            End Get
            Set(value As String)
                _razaoContaBeneficiario = value
            End Set
        End Property

        <DataMember(Order:=25)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property nomePagador As String Implements IDTOBoletoRespostaBradesco.nomePagador
            Get
                Return _nomePagador
            End Get
            Set(value As String)
                _nomePagador = value
            End Set
        End Property

        ''' <summary>
        ''' The limit is 15 characters. A CNPJ written with its punctuation takes 18 characters, so
        ''' the value must arrive as bare digits or it fails. The same limit applies to
        ''' cpfcnpjSacadorAvalista and cpfcnpjBeneficiario.
        ''' </summary>
        <DataMember(Order:=26)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cpfcnpjPagador As String Implements IDTOBoletoRespostaBradesco.cpfcnpjPagador
            Get
                Return _cpfcnpjPagador
            End Get
            Set(value As String)
                _cpfcnpjPagador = value
            End Set
        End Property

        <DataMember(Order:=27)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property enderecoPagador As String Implements IDTOBoletoRespostaBradesco.enderecoPagador
            Get
                Return _enderecoPagador
            End Get
            Set(value As String)
                _enderecoPagador = value
            End Set
        End Property

        <DataMember(Order:=28)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(20, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property bairroPagador As String Implements IDTOBoletoRespostaBradesco.bairroPagador
            Get
                Return _bairroPagador
            End Get
            Set(value As String)
                _bairroPagador = value
            End Set
        End Property

        <DataMember(Order:=29)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property municipioPagador As String Implements IDTOBoletoRespostaBradesco.municipioPagador
            Get
                Return _municipioPagador
            End Get
            Set(value As String)
                _municipioPagador = value
            End Set
        End Property

        <DataMember(Order:=30)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property ufPagador As String Implements IDTOBoletoRespostaBradesco.ufPagador
            Get
                Return _ufPagador
            End Get
            Set(value As String)
                _ufPagador = value
            End Set
        End Property

        <DataMember(Order:=31)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(5, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cepPagador As String Implements IDTOBoletoRespostaBradesco.cepPagador
            Get
                Return _cepPagador
            End Get
            Set(value As String)
                _cepPagador = value
            End Set
        End Property

        <DataMember(Order:=32)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cepComplementoPagador As String Implements IDTOBoletoRespostaBradesco.cepComplementoPagador
            Get
                Return _cepComplementoPagador
            End Get
            Set(value As String)
                _cepComplementoPagador = value
            End Set
        End Property

        <DataMember(Order:=33)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(50, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property endEletronicoPagador As String Implements IDTOBoletoRespostaBradesco.endEletronicoPagador
            Get
                Return _endEletronicoPagador
            End Get
            Set(value As String)
                _endEletronicoPagador = value
            End Set
        End Property

        <DataMember(Order:=34)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property nomeSacadorAvalista As String Implements IDTOBoletoRespostaBradesco.nomeSacadorAvalista
            Get
                Return _nomeSacadorAvalista
            End Get
            Set(value As String)
                _nomeSacadorAvalista = value
            End Set
        End Property

        <DataMember(Order:=35)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cpfcnpjSacadorAvalista As String Implements IDTOBoletoRespostaBradesco.cpfcnpjSacadorAvalista
            Get
                Return _cpfcnpjSacadorAvalista
            End Get
            Set(value As String)
                _cpfcnpjSacadorAvalista = value
            End Set
        End Property

        <DataMember(Order:=36)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property enderecoSacadorAvalista As String Implements IDTOBoletoRespostaBradesco.enderecoSacadorAvalista
            Get
                Return _enderecoSacadorAvalista
            End Get
            Set(value As String)
                _enderecoSacadorAvalista = value
            End Set
        End Property

        <DataMember(Order:=37)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property municipioSacadorAvalista As String Implements IDTOBoletoRespostaBradesco.municipioSacadorAvalista
            Get
                Return _municipioSacadorAvalista
            End Get
            Set(value As String)
                _municipioSacadorAvalista = value
            End Set
        End Property

        <DataMember(Order:=38)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(2, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property ufSacadorAvalista As String Implements IDTOBoletoRespostaBradesco.ufSacadorAvalista
            Get
                Return _ufSacadorAvalista
            End Get
            Set(value As String)
                _ufSacadorAvalista = value
            End Set
        End Property

        <DataMember(Order:=39)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(5, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cepSacadorAvalista As String Implements IDTOBoletoRespostaBradesco.cepSacadorAvalista
            Get
                Return _cepSacadorAvalista
            End Get
            Set(value As String)
                _cepSacadorAvalista = value
            End Set
        End Property

        <DataMember(Order:=40)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cepComplementoSacadorAvalista As String Implements IDTOBoletoRespostaBradesco.cepComplementoSacadorAvalista
            Get
                Return _cepComplementoSacadorAvalista
            End Get
            Set(value As String)
                _cepComplementoSacadorAvalista = value
            End Set
        End Property

        <DataMember(Order:=41)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property numeroTitulo As String Implements IDTOBoletoRespostaBradesco.numeroTitulo
            Get
                Return _numeroTitulo
            End Get
            Set(value As String)
                _numeroTitulo = value
            End Set
        End Property

        ''' <summary>
        ''' This date allows 8 characters. dtVencimento, dtVencimentoBoleto and
        ''' dtLimitePagamentoBoleto allow 10. A value that fits one group of dates can still fail
        ''' the other.
        ''' </summary>
        <DataMember(Order:=42)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property dtRegistro As String Implements IDTOBoletoRespostaBradesco.dtRegistro
            Get
                Return _dtRegistro
            End Get
            Set(value As String)
                _dtRegistro = value
            End Set
        End Property

        <DataMember(Order:=43)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property especieDocumentoTitulo As String Implements IDTOBoletoRespostaBradesco.especieDocumentoTitulo
            Get
                Return _especieDocumentoTitulo
            End Get
            Set(value As String)
                _especieDocumentoTitulo = value
            End Set
        End Property

        <DataMember(Order:=44)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property descEspecie As String Implements IDTOBoletoRespostaBradesco.descEspecie
            Get
                Return _descEspecie
            End Get
            Set(value As String)
                _descEspecie = value
            End Set
        End Property

        ''' <summary>
        ''' Amounts are text of up to 15 characters. Nothing here parses them, so the decimal
        ''' separator and sign are whatever the sender wrote.
        ''' </summary>
        <DataMember(Order:=45)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property vlIOF As String Implements IDTOBoletoRespostaBradesco.vlIOF
            Get
                Return _vlIOF
            End Get
            Set(value As String)
                _vlIOF = value
            End Set
        End Property

        <DataMember(Order:=46)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property dtEmissao As String Implements IDTOBoletoRespostaBradesco.dtEmissao
            Get
                Return _dtEmissao
            End Get
            Set(value As String)
                _dtEmissao = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike most dates in this record, this one allows 10 characters.
        ''' </summary>
        <DataMember(Order:=47)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property dtVencimento As String Implements IDTOBoletoRespostaBradesco.dtVencimento
            Get
                Return _dtVencimento
            End Get
            Set(value As String)
                _dtVencimento = value
            End Set
        End Property

        <DataMember(Order:=48)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property vlTitulo As String Implements IDTOBoletoRespostaBradesco.vlTitulo
            Get
                Return _vlTitulo
            End Get
            Set(value As String)
                _vlTitulo = value
            End Set
        End Property

        <DataMember(Order:=49)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property vlAbatimento As String Implements IDTOBoletoRespostaBradesco.vlAbatimento
            Get
                Return _vlAbatimento
            End Get
            Set(value As String)
                _vlAbatimento = value
            End Set
        End Property

        <DataMember(Order:=50)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property dtInstrucaoProtestoNegativacao As String Implements IDTOBoletoRespostaBradesco.dtInstrucaoProtestoNegativacao
            Get
                Return _dtInstrucaoProtestoNegativacao
            End Get
            Set(value As String)
                _dtInstrucaoProtestoNegativacao = value
            End Set
        End Property

        <DataMember(Order:=51)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property diasInstrucaoProtestoNegativacao As String Implements IDTOBoletoRespostaBradesco.diasInstrucaoProtestoNegativacao
            Get
                Return _diasInstrucaoProtestoNegativacao
            End Get
            Set(value As String)
                _diasInstrucaoProtestoNegativacao = value
            End Set
        End Property

        <DataMember(Order:=52)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property dtMulta As String Implements IDTOBoletoRespostaBradesco.dtMulta
            Get
                Return _dtMulta
            End Get
            Set(value As String)
                _dtMulta = value
            End Set
        End Property

        <DataMember(Order:=53)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property vlMulta As String Implements IDTOBoletoRespostaBradesco.vlMulta
            Get
                Return _vlMulta
            End Get
            Set(value As String)
                _vlMulta = value
            End Set
        End Property

        ''' <summary>
        ''' The limit is one character, so only a single-digit count passes; "10" fails. The same
        ''' one-character rule covers every qtdeCasasDecimais and cdValor member.
        ''' </summary>
        <DataMember(Order:=54)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property qtdeCasasDecimaisMulta As String Implements IDTOBoletoRespostaBradesco.qtdeCasasDecimaisMulta
            Get
                Return _qtdeCasasDecimaisMulta
            End Get
            Set(value As String)
                _qtdeCasasDecimaisMulta = value
            End Set
        End Property

        ''' <summary>
        ''' A one-character code; its meaning is given by the matching descCd member that follows,
        ''' which allows up to 40 characters.
        ''' </summary>
        <DataMember(Order:=55)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cdValorMulta As String Implements IDTOBoletoRespostaBradesco.cdValorMulta
            Get
                Return _cdValorMulta
            End Get
            Set(value As String)
                _cdValorMulta = value
            End Set
        End Property

        <DataMember(Order:=56)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property descCdMulta As String Implements IDTOBoletoRespostaBradesco.descCdMulta
            Get
                Return _descCdMulta
            End Get
            Set(value As String)
                _descCdMulta = value
            End Set
        End Property

        <DataMember(Order:=57)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property dtJuros As String Implements IDTOBoletoRespostaBradesco.dtJuros
            Get
                Return _dtJuros
            End Get
            Set(value As String)
                _dtJuros = value
            End Set
        End Property

        <DataMember(Order:=58)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property vlJurosAoDia As String Implements IDTOBoletoRespostaBradesco.vlJurosAoDia
            Get
                Return _vlJurosAoDia
            End Get
            Set(value As String)
                _vlJurosAoDia = value
            End Set
        End Property

        <DataMember(Order:=59)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property dtDesconto1Bonificacao As String Implements IDTOBoletoRespostaBradesco.dtDesconto1Bonificacao
            Get
                Return _dtDesconto1Bonificacao
            End Get
            Set(value As String)
                _dtDesconto1Bonificacao = value
            End Set
        End Property

        <DataMember(Order:=60)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property vlDesconto1Bonificacao As String Implements IDTOBoletoRespostaBradesco.vlDesconto1Bonificacao
            Get
                Return _vlDesconto1Bonificacao
            End Get
            Set(value As String)
                _vlDesconto1Bonificacao = value
            End Set
        End Property

        <DataMember(Order:=61)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property qtdeCasasDecimaisDesconto1Bonificacao As String Implements IDTOBoletoRespostaBradesco.qtdeCasasDecimaisDesconto1Bonificacao
            Get
                Return _qtdeCasasDecimaisDesconto1Bonificacao
            End Get
            Set(value As String)
                _qtdeCasasDecimaisDesconto1Bonificacao = value
            End Set
        End Property

        <DataMember(Order:=62)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cdValorDesconto1Bonificacao As String Implements IDTOBoletoRespostaBradesco.cdValorDesconto1Bonificacao
            Get
                Return _cdValorDesconto1Bonificacao
            End Get
            Set(value As String)
                _cdValorDesconto1Bonificacao = value
            End Set
        End Property

        <DataMember(Order:=63)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property descCdDesconto1Bonificacao As String Implements IDTOBoletoRespostaBradesco.descCdDesconto1Bonificacao
            Get
                Return _descCdDesconto1Bonificacao
            End Get
            Set(value As String)
                _descCdDesconto1Bonificacao = value
            End Set
        End Property

        <DataMember(Order:=64)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property dtDesconto2 As String Implements IDTOBoletoRespostaBradesco.dtDesconto2
            Get
                Return _dtDesconto2
            End Get
            Set(value As String)
                _dtDesconto2 = value
            End Set
        End Property

        <DataMember(Order:=65)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property vlDesconto2 As String Implements IDTOBoletoRespostaBradesco.vlDesconto2
            Get
                Return _vlDesconto2
            End Get
            Set(value As String)
                _vlDesconto2 = value
            End Set
        End Property

        <DataMember(Order:=66)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property qtdeCasasDecimaisDesconto2 As String Implements IDTOBoletoRespostaBradesco.qtdeCasasDecimaisDesconto2
            Get
                Return _qtdeCasasDecimaisDesconto2
            End Get
            Set(value As String)
                _qtdeCasasDecimaisDesconto2 = value
            End Set
        End Property

        <DataMember(Order:=67)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cdValorDesconto2 As String Implements IDTOBoletoRespostaBradesco.cdValorDesconto2
            Get
                Return _cdValorDesconto2
            End Get
            Set(value As String)
                _cdValorDesconto2 = value
            End Set
        End Property

        <DataMember(Order:=68)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property descCdDesconto2 As String Implements IDTOBoletoRespostaBradesco.descCdDesconto2
            Get
                Return _descCdDesconto2
            End Get
            Set(value As String)
                _descCdDesconto2 = value
            End Set
        End Property

        <DataMember(Order:=69)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(8, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property dtDesconto3 As String Implements IDTOBoletoRespostaBradesco.dtDesconto3
            Get
                Return _dtDesconto3
            End Get
            Set(value As String)
                _dtDesconto3 = value
            End Set
        End Property

        <DataMember(Order:=70)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property vlDesconto3 As String Implements IDTOBoletoRespostaBradesco.vlDesconto3
            Get
                Return _vlDesconto3
            End Get
            Set(value As String)
                _vlDesconto3 = value
            End Set
        End Property

        <DataMember(Order:=71)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property qtdeCasasDecimaisDesconto3 As String Implements IDTOBoletoRespostaBradesco.qtdeCasasDecimaisDesconto3
            Get
                Return _qtdeCasasDecimaisDesconto3
            End Get
            Set(value As String)
                _qtdeCasasDecimaisDesconto3 = value
            End Set
        End Property

        <DataMember(Order:=72)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cdValorDesconto3 As String Implements IDTOBoletoRespostaBradesco.cdValorDesconto3
            Get
                Return _cdValorDesconto3
            End Get
            Set(value As String)
                _cdValorDesconto3 = value
            End Set
        End Property

        <DataMember(Order:=73)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(40, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property descCdDesconto3 As String Implements IDTOBoletoRespostaBradesco.descCdDesconto3
            Get
                Return _descCdDesconto3
            End Get
            Set(value As String)
                _descCdDesconto3 = value
            End Set
        End Property

        ''' <summary>
        ''' Day counts allow 3 characters, so "999" is the largest unpadded value that fits. The
        ''' same holds for diasDispensaJuros and diasJuros.
        ''' </summary>
        <DataMember(Order:=74)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property diasDispensaMulta As String Implements IDTOBoletoRespostaBradesco.diasDispensaMulta
            Get
                ' Day-count text is returned as stored, with no conversion to a number, so "007"
                ' and "7" both pass.
                Return _diasDispensaMulta
            End Get
            Set(value As String)
                _diasDispensaMulta = value
            End Set
        End Property

        <DataMember(Order:=75)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property diasDispensaJuros As String Implements IDTOBoletoRespostaBradesco.diasDispensaJuros
            Get
                Return _diasDispensaJuros
            End Get
            Set(value As String)
                _diasDispensaJuros = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike every other member, this one has no Required and no StringLength attribute. Any
        ''' check driven by those attributes therefore lets Nothing and values of any length through
        ''' here. Adding them later changes which existing records validate.
        ''' </summary>
        <DataMember(Order:=76)>
        Public Property cdBarras As String Implements IDTOBoletoRespostaBradesco.cdBarras
            Get
                ' May return Nothing even on a record that passes validation, since no attribute
                ' on this member rejects it.
                Return _cdBarras
            End Get
            Set(value As String)
                _cdBarras = value
            End Set
        End Property

        ''' <summary>
        ''' The limit is 54 characters: the 47 digits of the typed line plus the usual 3 dots and 4
        ''' spaces (47 + 3 + 4 = 54). Text with extra separators fails.
        ''' </summary>
        <DataMember(Order:=77)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(54, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property linhaDigitavel As String Implements IDTOBoletoRespostaBradesco.linhaDigitavel
            Get
                Return _linhaDigitavel
            End Get
            Set(value As String)
                _linhaDigitavel = value
            End Set
        End Property

        ''' <summary>
        ''' The 18-character limit matches negociacao, but the two values are checked independently.
        ''' </summary>
        <DataMember(Order:=78)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(18, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cdAcessorioEscrituralEmpresa As String Implements IDTOBoletoRespostaBradesco.cdAcessorioEscrituralEmpresa
            Get
                Return _cdAcessorioEscrituralEmpresa
            End Get
            Set(value As String)
                _cdAcessorioEscrituralEmpresa = value
            End Set
        End Property

        ''' <summary>
        ''' From here down, most indicators and type codes are limited to one character.
        ''' </summary>
        <DataMember(Order:=79)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property tpVencimento As String Implements IDTOBoletoRespostaBradesco.tpVencimento
            Get
                Return _tpVencimento
            End Get
            Set(value As String)
                _tpVencimento = value
            End Set
        End Property

        <DataMember(Order:=80)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property indInstrucaoProtesto As String Implements IDTOBoletoRespostaBradesco.indInstrucaoProtesto
            Get
                Return _indInstrucaoProtesto
            End Get
            Set(value As String)
                _indInstrucaoProtesto = value
            End Set
        End Property

        <DataMember(Order:=81)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property tipoAbatimentoTitulo As String Implements IDTOBoletoRespostaBradesco.tipoAbatimentoTitulo
            Get
                Return _tipoAbatimentoTitulo
            End Get
            Set(value As String)
                _tipoAbatimentoTitulo = value
            End Set
        End Property

        <DataMember(Order:=82)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cdValorJuros As String Implements IDTOBoletoRespostaBradesco.cdValorJuros
            Get
                Return _cdValorJuros
            End Get
            Set(value As String)
                _cdValorJuros = value
            End Set
        End Property

        <DataMember(Order:=83)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property tpDesconto1 As String Implements IDTOBoletoRespostaBradesco.tpDesconto1
            Get
                Return _tpDesconto1
            End Get
            Set(value As String)
                _tpDesconto1 = value
            End Set
        End Property

        <DataMember(Order:=84)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property tpDesconto2 As String Implements IDTOBoletoRespostaBradesco.tpDesconto2
            Get
                Return _tpDesconto2
            End Get
            Set(value As String)
                _tpDesconto2 = value
            End Set
        End Property

        <DataMember(Order:=85)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property tpDesconto3 As String Implements IDTOBoletoRespostaBradesco.tpDesconto3
            Get
                Return _tpDesconto3
            End Get
            Set(value As String)
                _tpDesconto3 = value
            End Set
        End Property

        ''' <summary>
        ''' At 25 characters, this is the longest identifier in the record after the 54-character
        ''' typed line.
        ''' </summary>
        <DataMember(Order:=86)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(25, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property nuControleParticipante As String Implements IDTOBoletoRespostaBradesco.nuControleParticipante
            Get
                Return _nuControleParticipante
            End Get
            Set(value As String)
                _nuControleParticipante = value
            End Set
        End Property

        <DataMember(Order:=87)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property diasJuros As String Implements IDTOBoletoRespostaBradesco.diasJuros
            Get
                Return _diasJuros
            End Get
            Set(value As String)
                _diasJuros = value
            End Set
        End Property

        <DataMember(Order:=88)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cdJuros As String Implements IDTOBoletoRespostaBradesco.cdJuros
            Get
                Return _cdJuros
            End Get
            Set(value As String)
                _cdJuros = value
            End Set
        End Property

        <DataMember(Order:=89)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property vlJuros As String Implements IDTOBoletoRespostaBradesco.vlJuros
            Get
                Return _vlJuros
            End Get
            Set(value As String)
                _vlJuros = value
            End Set
        End Property

        <DataMember(Order:=90)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cpfcnpjBeneficiario As String Implements IDTOBoletoRespostaBradesco.cpfcnpjBeneficiario
            Get
                Return _cpfcnpjBeneficiario
            End Get
            Set(value As String)
                _cpfcnpjBeneficiario = value
            End Set
        End Property

        <DataMember(Order:=91)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(15, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property vlTituloEmitidoBoleto As String Implements IDTOBoletoRespostaBradesco.vlTituloEmitidoBoleto
            Get
                Return _vlTituloEmitidoBoleto
            End Get
            Set(value As String)
                _vlTituloEmitidoBoleto = value
            End Set
        End Property

        ''' <summary>
        ''' Uses the same 10-character limit as dtVencimento and dtLimitePagamentoBoleto, not the 8
        ''' used by the other dates.
        ''' </summary>
        <DataMember(Order:=92)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property dtVencimentoBoleto As String Implements IDTOBoletoRespostaBradesco.dtVencimentoBoleto
            Get
                Return _dtVencimentoBoleto
            End Get
            Set(value As String)
                _dtVencimentoBoleto = value
            End Set
        End Property

        <DataMember(Order:=93)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property indTituloPertenceBaseTitulos As String Implements IDTOBoletoRespostaBradesco.indTituloPertenceBaseTitulos
            Get
                Return _indTituloPertenceBaseTitulos
            End Get
            Set(value As String)
                _indTituloPertenceBaseTitulos = value
            End Set
        End Property

        ''' <summary>
        ''' Ten characters admit a separated date. An 8-character unseparated one also passes,
        ''' because only a maximum is set.
        ''' </summary>
        <DataMember(Order:=94)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(10, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property dtLimitePagamentoBoleto As String Implements IDTOBoletoRespostaBradesco.dtLimitePagamentoBoleto
            Get
                Return _dtLimitePagamentoBoleto
            End Get
            Set(value As String)
                _dtLimitePagamentoBoleto = value
            End Set
        End Property

        ''' <summary>
        ''' Limited to 17 characters.
        ''' </summary>
        <DataMember(Order:=95)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(17, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property cdIdentificacaoTituloDDACIP As String Implements IDTOBoletoRespostaBradesco.cdIdentificacaoTituloDDACIP
            Get
                Return _cdIdentificacaoTituloDDACIP
            End Get
            Set(value As String)
                _cdIdentificacaoTituloDDACIP = value
            End Set
        End Property

        ''' <summary>
        ''' One character only, so an indicator written as a word fails, while "" and a single space
        ''' pass.
        ''' </summary>
        <DataMember(Order:=96)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(1, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property indPagamentoParcial As String Implements IDTOBoletoRespostaBradesco.indPagamentoParcial
            Get
                Return _indPagamentoParcial
            End Get
            Set(value As String)
                _indPagamentoParcial = value
            End Set
        End Property

        ''' <summary>
        ''' Three characters, so at most "999" without padding.
        ''' </summary>
        <DataMember(Order:=97)>
        <Required(AllowEmptyStrings:=True)>
        <StringLength(3, ErrorMessage:="{0} tem tamanho máximo de {1} caracteres.")>
        Public Property qtdePagamentoParciais As String Implements IDTOBoletoRespostaBradesco.qtdePagamentoParciais
            Get
                ' Like every getter here, it does no validation of its own. Checks happen only
                ' when EstahConsistente or MensagemErro runs.
                Return _qtdePagamentoParciais
            End Get
            Set(value As String)
                ' Stored without checks. A value such as "1000" is kept and makes the next
                ' EstahConsistente return False, with the error text added to the instance's
                ' builder.
                _qtdePagamentoParciais = value
            End Set
        End Property

#End Region

#Region "Métodos"

        ''' <summary>
        ''' Runs a full validation pass over this instance and returns its result. Errors go into
        ''' the instance's shared builder, not into a value this method returns. A caller needing
        ''' the text reads MensagemErro, which validates again.
        ''' </summary>
        Public Function EstahConsistente() As Boolean Implements IDTOBoletoRespostaBradesco.EstahConsistente
            ' A new validator is built for every call, so no validator state is shared between
            ' calls or instances.
            Dim c As New ValidadorPropriedades(Of DTOBoletoRespostaBradesco)()
            ' Passes the instance's own builder. Any text the validator writes therefore stays on
            ' this object and is what MensagemErro later returns.
            Return c.Validar(Me, _mensagemErro)
        End Function

        ''' <summary>
        ''' Every read runs EstahConsistente again, so reading this property costs a full validation
        ''' and can add to the shared builder. Reading it after changing a property reflects the new
        ''' values. A valid record always yields "", whatever the builder holds.
        ''' </summary>
        Public ReadOnly Property MensagemErro As String Implements IDTOBoletoRespostaBradesco.MensagemErro
            Get
                ' IIf is an ordinary function, so both branches are evaluated and the builder's
                ' ToString runs even when the record is valid. IIf returns Object, which is why
                ' CStr is needed.
                Return CStr(IIf(EstahConsistente(), "", _mensagemErro.ToString()))
            End Get
        End Property

#End Region

    End Class
End Namespace
