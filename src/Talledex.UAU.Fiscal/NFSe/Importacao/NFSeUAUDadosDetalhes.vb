' Wraps one imported NFSe, held as an XmlNfse, and exposes its data as read-only properties named
' after the receiving record's fields. Each getter checks the relevant Specified flags before it
' reads a value. When that part is absent, the getter returns a default instead: an empty string,
' "0,00", 0 or Date.MinValue. Callers can therefore read any property without null checks of their
' own. Amounts come back as text with a comma decimal separator and at least two decimals, and
' service items are reached through the count property and the indexed NotaFiscalItem, which wraps
' one item in the nested NFSeUAUDadosDetalhesItens class.
Imports Talledex.UAU.Fiscal.NFSe.Importacao.Classes

Namespace NFSe.Importacao
''' <summary>
''' ComClass exposes the public members to COM clients through a generated class interface, which is
''' why items are also offered through an indexed property and a Short count rather than only as a
''' generic list.
''' </summary>
<ComClass()> _
Public Class NFSeUAUDadosDetalhes
    ''' <summary>
    ''' Every property reads from this document. The constructor sets it once and nothing in this
    ''' class reassigns it, so every getter works on the same parsed data.
    ''' </summary>
    Private NFSeImportada As XmlNfse

    ''' <summary>
    ''' The document is stored as given, without a null check. Callers must pass a non-null value,
    ''' because every getter dereferences it directly.
    ''' </summary>
    Public Sub New(ByVal value As XmlNfse)
        NFSeImportada = value
    End Sub

    ''' <summary>
    ''' Returns the access key only when the document flags it as present; otherwise it returns an
    ''' empty string.
    ''' </summary>
    Public ReadOnly Property ChaveAcessoNfse() As String
        Get
            If Not NFSeImportada.ChaveAcessoNfseSpecified Then
                Return String.Empty
            End If

            Return NFSeImportada.ChaveAcessoNfse
        End Get
    End Property

    ''' <summary>
    ''' A fixed value for every imported document, independent of its contents; the same holds for
    ''' the type property below.
    ''' </summary>
    Public ReadOnly Property NotaFiscalEspecie_nfse() As String
        Get
            Return "NF"
        End Get
    End Property

    Public ReadOnly Property NotaFiscalTipoNF_nfse() As String
        Get
            Return "Municipal"
        End Get
    End Property

    ''' <summary>
    ''' Always empty, because no source field is read for this value; NotaFiscalModelo_nfse behaves
    ''' the same way.
    ''' </summary>
    Public ReadOnly Property NotaFiscalUfPgto_nfse() As String
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Prefers the municipality of incidence and falls back to the place of service. When neither
    ''' is flagged as present, the result is empty.
    ''' </summary>
    Public ReadOnly Property NotaFiscalLocalPgto_nfse() As String
        Get
            If NFSeImportada.MunicipioIncidenciaSpecified Then
                Return NFSeImportada.MunicipioIncidencia
            ElseIf NFSeImportada.LocalPrestacaoSpecified Then
                Return NFSeImportada.LocalPrestacao
            End If

            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Without the Specified flag the result is Date.MinValue, which callers must treat as "no
    ''' date", since the return type is a non-nullable Date.
    ''' </summary>
    Public ReadOnly Property NotaFiscalDataEmis_nfse() As Date
        Get
            If Not NFSeImportada.DtEmissaoSpecified Then
                Return Date.MinValue
            End If

            '2017-03-01T18:26:56.784
            If NFSeImportada.DtEmissao.IndexOf("T") > -1 Then
                Dim dataNota() As String
                Dim horaNota() As String

                ' The date part is split on "-" and the time part on ":". The pieces are strings
                ' and reach the Date constructor through VB's implicit string-to-integer
                ' conversion. A trailing zone marker or offset is cut off before the time split, and
                ' a missing seconds part counts as 0.
                dataNota = NFSeImportada.DtEmissao.Split("T"c)(0).Split("-"c)
                ' With "18:26:56-03:00" the time part becomes "18:26:56". The offset is dropped
                ' without converting the time, so the clock time stays as written in the document.
                horaNota = NFSeImportada.DtEmissao.Split("T"c)(1).Split("Z"c, "z"c, "+"c, "-"c)(0).Split(":"c)

                ' Example: "2017-03-01T18:26:56.784" gives date pieces {"2017","03","01"} and time
                ' pieces {"18","26","56.784"}. The seconds piece is cut at ".", so the result is 1
                ' March 2017 18:26:56 with the milliseconds discarded. Text that does not convert
                ' to a valid date, such as month 13, makes the conversion or the Date constructor
                ' throw, and the exception leaves the getter.
                Return New Date(dataNota(0), dataNota(1), dataNota(2), horaNota(0), horaNota(1), If(horaNota.Length > 2, horaNota(2).Split("."c)(0), "0"))
            End If

            ' Reached when the text has no "T", for example a date-only "2017-03-01". Such values
            ' are not parsed and yield Date.MinValue.
            Return Date.MinValue
        End Get
    End Property

    ''' <summary>
    ''' This date has no source field of its own, so it reuses the emission date and parses it again
    ''' on every read.
    ''' </summary>
    Public ReadOnly Property NotaFiscalDataSaiEnt_nfse() As Date
        Get
            Return NotaFiscalDataEmis_nfse
        End Get
    End Property

    ''' <summary>
    ''' Returns the note number only when it is flagged as present; otherwise it returns an empty
    ''' string.
    ''' </summary>
    Public ReadOnly Property NotaFiscalNumNfAux_nfSe() As String
        Get
            If Not NFSeImportada.NumeroSpecified Then
                Return String.Empty
            End If

            Return NFSeImportada.Numero
        End Get
    End Property

    Public ReadOnly Property NotaFiscalNaturezaOperacaoAux_nfse() As String
        Get
            If Not NFSeImportada.NaturezaOperacaoSpecified Then
                Return String.Empty
            End If

            Return NFSeImportada.NaturezaOperacao
        End Get
    End Property

    Public ReadOnly Property NotaFiscalModelo_nfse() As String
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Prefers the series inside the RPS block, and only when that block and its series are present
    ''' and non-empty. Otherwise it uses the document-level series under the same non-empty rule. An
    ''' RPS series of "" therefore falls through to the document series instead of being returned.
    ''' </summary>
    Public ReadOnly Property NotaFiscalSerie_nfse() As String
        Get
            If NFSeImportada.RpsSpecified AndAlso _
                NFSeImportada.Rps.SerieSpecified AndAlso _
                    (Not String.IsNullOrEmpty(NFSeImportada.Rps.Serie)) Then

                Return NFSeImportada.Rps.Serie
            ElseIf NFSeImportada.SerieSpecified AndAlso _
                (Not String.IsNullOrEmpty(NFSeImportada.Serie)) Then

                Return NFSeImportada.Serie
            End If

            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Joins the other-information text and the particularities into one observation string. Either
    ''' part may be missing.
    ''' </summary>
    Public ReadOnly Property NotaFiscalObs_nfse() As String
        Get
            Dim obs As String = String.Empty

            If NFSeImportada.OutrasInformacoesSpecified Then
                obs = NFSeImportada.OutrasInformacoes
            End If

            If NFSeImportada.ParticularidadesSpecified Then
                ' The line break is inserted only when text is already in obs. Example: "A" plus
                ' "B" gives "A", a newline, then "B"; with only "B" present, the result is just
                ' "B" with no leading blank line.
                obs &= _
                    IIf(Not String.IsNullOrEmpty(obs), _
                        vbNewLine, _
                        String.Empty) & _
                    NFSeImportada.Particularidades
            End If

            Return obs
        End Get
    End Property

    ''' <summary>
    ''' A value that is flagged present but empty or Nothing also becomes String.Empty, so callers
    ''' see a single "no description" value.
    ''' </summary>
    Public ReadOnly Property NotaFiscalDiscrServ_nfse() As String
        Get
            If Not NFSeImportada.DiscriminacaoServicoSpecified OrElse String.IsNullOrEmpty(NFSeImportada.DiscriminacaoServico) Then
                Return String.Empty
            End If

            Return NFSeImportada.DiscriminacaoServico
        End Get
    End Property

    ''' <summary>
    ''' Reads Art from the civil-construction block. OrElse guarantees the block is flagged present
    ''' before its own flag is examined.
    ''' </summary>
    Public ReadOnly Property NotaFiscalCEI_nfse() As String
        Get
            If Not NFSeImportada.ConstrucaoCivilSpecified OrElse Not NFSeImportada.ConstrucaoCivil.ArtSpecified Then
                Return String.Empty
            End If

            Return NFSeImportada.ConstrucaoCivil.Art
        End Get
    End Property

    ''' <summary>
    ''' Like the other simple text getters, it returns the raw document value when flagged and an
    ''' empty string otherwise.
    ''' </summary>
    Public ReadOnly Property NotaFiscalRegimeTributacao_nfse() As String
        Get
            If Not NFSeImportada.RegimeEspecialTributacaoSpecified Then
                Return String.Empty
            End If

            Return NFSeImportada.RegimeEspecialTributacao
        End Get
    End Property

    Public ReadOnly Property NotaFiscalCodigoServico_nfse() As String
        Get
            If Not NFSeImportada.ItemListaServicoSpecified Then
                Return String.Empty
            End If

            Return NFSeImportada.ItemListaServico
        End Get
    End Property

    Public ReadOnly Property NotaFiscalCodigoTributacao_nfse() As String
        Get
            If Not NFSeImportada.CodigoTributacaoMunicipioSpecified Then
                Return String.Empty
            End If

            Return NFSeImportada.CodigoTributacaoMunicipio
        End Get
    End Property

    ''' <summary>
    ''' The customer id prefers the CNPJ and falls back to the CPF. The outer check must come first,
    ''' because DadosTomador is dereferenced only after its own flag is confirmed.
    ''' </summary>
    Public ReadOnly Property DestinatarioCGC_emp() As String
        Get
            If Not NFSeImportada.DadosTomadorSpecified Then
                Return String.Empty
            End If

            If NFSeImportada.DadosTomador.CnpjSpecified Then
                Return NFSeImportada.DadosTomador.Cnpj
            ElseIf NFSeImportada.DadosTomador.CpfSpecified Then
                Return NFSeImportada.DadosTomador.Cpf
            End If

            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Name takes precedence over RazaoSocial. If both are unflagged, or the customer block is
    ''' absent, the result is empty.
    ''' </summary>
    Public ReadOnly Property DestinatarioDesc_emp() As String
        Get
            If Not NFSeImportada.DadosTomadorSpecified Then
                Return String.Empty
            End If

            If NFSeImportada.DadosTomador.NomeSpecified Then
                Return NFSeImportada.DadosTomador.Nome
            ElseIf NFSeImportada.DadosTomador.RazaoSocialSpecified Then
                Return NFSeImportada.DadosTomador.RazaoSocial
            End If

            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' The three flags are chained with OrElse in parent-to-child order. Each nested object is
    ''' therefore touched only after its parent is flagged present.
    ''' </summary>
    Public ReadOnly Property DestinatarioEndrUf_emp() As String
        Get
            If Not NFSeImportada.DadosTomadorSpecified OrElse Not NFSeImportada.DadosTomador.EnderecoSpecified OrElse Not NFSeImportada.DadosTomador.Endereco.UfSpecified Then
                Return String.Empty
            End If

            Return NFSeImportada.DadosTomador.Endereco.Uf
        End Get
    End Property

    ''' <summary>
    ''' Applies the same CNPJ-then-CPF preference as DestinatarioCGC_emp to the provider block.
    ''' </summary>
    Public ReadOnly Property FornecedorCpf_pes() As String
        Get
            If Not NFSeImportada.DadosPrestadorSpecified Then
                Return String.Empty
            End If

            If NFSeImportada.DadosPrestador.CnpjSpecified Then
                Return NFSeImportada.DadosPrestador.Cnpj
            ElseIf NFSeImportada.DadosPrestador.CpfSpecified Then
                Return NFSeImportada.DadosPrestador.Cpf
            Else
                Return String.Empty
            End If

        End Get
    End Property

    ''' <summary>
    ''' Applies the same Nome-then-RazaoSocial preference as DestinatarioDesc_emp to the provider
    ''' block.
    ''' </summary>
    Public ReadOnly Property FornecedorNome_pes() As String
        Get
            If Not NFSeImportada.DadosPrestadorSpecified Then
                Return String.Empty
            End If

            If NFSeImportada.DadosPrestador.NomeSpecified Then
                Return NFSeImportada.DadosPrestador.Nome
            ElseIf NFSeImportada.DadosPrestador.RazaoSocialSpecified Then
                Return NFSeImportada.DadosPrestador.RazaoSocial
            End If

            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Returns the provider's NomeFantasia only when both the provider block and that field are
    ''' flagged; otherwise empty.
    ''' </summary>
    Public ReadOnly Property FornecedorNomeFant_Pes() As String
        Get
            If Not NFSeImportada.DadosPrestadorSpecified OrElse Not NFSeImportada.DadosPrestador.NomeFantasiaSpecified Then
                Return String.Empty
            End If

            Return NFSeImportada.DadosPrestador.NomeFantasia
        End Get
    End Property

    Public ReadOnly Property FornecedorInscrMunic_pes() As String
        Get
            If Not NFSeImportada.DadosPrestadorSpecified OrElse Not NFSeImportada.DadosPrestador.InscricaoMunicipalSpecified Then
                Return String.Empty
            End If

            Return NFSeImportada.DadosPrestador.InscricaoMunicipal
        End Get
    End Property

    Public ReadOnly Property FornecedorInscrEst_pes() As String
        Get
            If Not NFSeImportada.DadosPrestadorSpecified OrElse Not NFSeImportada.DadosPrestador.InscricaoEstadualSpecified Then
                Return String.Empty
            End If

            Return NFSeImportada.DadosPrestador.InscricaoEstadual
        End Get
    End Property

    ''' <summary>
    ''' Unlike the other provider getters, this one reads CNAE from the document root rather than
    ''' from DadosPrestador.
    ''' </summary>
    Public ReadOnly Property FornecedorCNAE_pes() As String
        Get
            If Not NFSeImportada.CNAESpecified Then
                Return String.Empty
            End If

            Return NFSeImportada.CNAE
        End Get
    End Property

    ''' <summary>
    ''' Maps the yes/no value to a Short flag: 1 only for Sim. Nao, any other enum value, and an
    ''' absent flag all give 0, so callers cannot tell "no" from "not informed".
    ''' </summary>
    Public ReadOnly Property FornecedorOptanteSimplesNacional_nfe() As Short
        Get
            If Not NFSeImportada.OptanteSimplesNacionalSpecified Then
                Return 0
            End If

            Select Case NFSeImportada.OptanteSimplesNacional
                Case XmlNfseSimNao.Sim
                    Return 1

                Case Else
                    Return 0
            End Select
        End Get
    End Property

    Public ReadOnly Property FornecedorFone_tel() As String
        Get
            ' The contact getter and the address getters that follow all walk the same chain:
            ' provider block, then sub-block, then field flag. Each returns an empty string as
            ' soon as any link is unflagged.
            If Not NFSeImportada.DadosPrestadorSpecified OrElse _
                Not NFSeImportada.DadosPrestador.ContatoSpecified OrElse _
                Not NFSeImportada.DadosPrestador.Contato.TelefoneSpecified Then

                Return String.Empty
            End If

            Return NFSeImportada.DadosPrestador.Contato.Telefone
        End Get
    End Property

    ''' <summary>
    ''' Reads the street line from the provider's address block. Number, complement, district, city,
    ''' state and postal code come from the sibling getters below, following the same pattern.
    ''' </summary>
    Public ReadOnly Property FornecedorEndrEnder_pes() As String
        Get
            If Not NFSeImportada.DadosPrestadorSpecified OrElse _
                Not NFSeImportada.DadosPrestador.EnderecoSpecified OrElse _
                Not NFSeImportada.DadosPrestador.Endereco.EnderecoSpecified Then

                Return String.Empty
            End If

            Return NFSeImportada.DadosPrestador.Endereco.Endereco
        End Get
    End Property

    Public ReadOnly Property FornecedorEndrSetor_pes() As String
        Get
            If Not NFSeImportada.DadosPrestadorSpecified OrElse _
                Not NFSeImportada.DadosPrestador.EnderecoSpecified OrElse _
                Not NFSeImportada.DadosPrestador.Endereco.BairroSpecified Then

                Return String.Empty
            End If

            Return NFSeImportada.DadosPrestador.Endereco.Bairro
        End Get
    End Property

    Public ReadOnly Property FornecedorEndrCidadeDescr_pes() As String
        Get
            If Not NFSeImportada.DadosPrestadorSpecified OrElse _
                Not NFSeImportada.DadosPrestador.EnderecoSpecified OrElse _
                Not NFSeImportada.DadosPrestador.Endereco.MunicipioSpecified Then

                Return String.Empty
            End If

            Return NFSeImportada.DadosPrestador.Endereco.Municipio
        End Get
    End Property

    Public ReadOnly Property FornecedorEndrUf_pes() As String
        Get
            If Not NFSeImportada.DadosPrestadorSpecified OrElse _
                Not NFSeImportada.DadosPrestador.EnderecoSpecified OrElse _
                Not NFSeImportada.DadosPrestador.Endereco.UfSpecified Then

                Return String.Empty
            End If

            Return NFSeImportada.DadosPrestador.Endereco.Uf
        End Get
    End Property

    Public ReadOnly Property FornecedorEndrCep_pes() As String
        Get
            If Not NFSeImportada.DadosPrestadorSpecified OrElse _
                Not NFSeImportada.DadosPrestador.EnderecoSpecified OrElse _
                Not NFSeImportada.DadosPrestador.Endereco.CepSpecified Then

                Return String.Empty
            End If

            Return NFSeImportada.DadosPrestador.Endereco.Cep
        End Get
    End Property

    Public ReadOnly Property FornecedorEndrNumEnd_Pes() As String
        Get
            If Not NFSeImportada.DadosPrestadorSpecified OrElse _
                Not NFSeImportada.DadosPrestador.EnderecoSpecified OrElse _
                Not NFSeImportada.DadosPrestador.Endereco.NumeroSpecified Then

                Return String.Empty
            End If

            Return NFSeImportada.DadosPrestador.Endereco.Numero
        End Get
    End Property

    Public ReadOnly Property FornecedorEndrComplEnd_pes() As String
        Get
            If Not NFSeImportada.DadosPrestadorSpecified OrElse _
                Not NFSeImportada.DadosPrestador.EnderecoSpecified OrElse _
                Not NFSeImportada.DadosPrestador.Endereco.ComplementoSpecified Then

                Return String.Empty
            End If

            Return NFSeImportada.DadosPrestador.Endereco.Complemento
        End Get
    End Property

    ''' <summary>
    ''' Normalises a decimal string to comma form with at least two decimals. An absent, Nothing or
    ''' empty value gives "0,00".
    ''' </summary>
    Public ReadOnly Property NotaFiscalValBaseIss_nfse() As String
        Get
            If Not NFSeImportada.IssSpecified OrElse _
                Not NFSeImportada.Iss.BaseCalculoSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.Iss.BaseCalculo) Then

                Return "0,00"
            End If

            ' Replacing "." by "," lets input written with either separator be split the same way.
            ' Example: "1500" gives one piece and becomes "1500,00".
            Dim partesNumero() As String = NFSeImportada.Iss.BaseCalculo.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                ' PadRight only lengthens the fraction and never shortens it. So "1500.5" becomes
                ' "1500,50", while "1500.125" keeps all its digits as "1500,125".
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Uses the same formatting as NotaFiscalValBaseIss_nfse, applied to Iss.Aliquota.
    ''' </summary>
    Public ReadOnly Property NotaFiscalValAliqIss_nfse() As String
        Get
            If Not NFSeImportada.IssSpecified OrElse _
                Not NFSeImportada.Iss.AliquotaSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.Iss.Aliquota) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.Iss.Aliquota.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Uses the same formatting as NotaFiscalValBaseIss_nfse, applied to Iss.Vlr.
    ''' </summary>
    Public ReadOnly Property NotaFiscalValIss_nfse() As String
        Get
            If Not NFSeImportada.IssSpecified OrElse _
                Not NFSeImportada.Iss.VlrSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.Iss.Vlr) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.Iss.Vlr.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Uses the same formatting, applied to a field of the ImpostosRetidos block. The getters that
    ''' follow for CSLL, COFINS, PIS, IRRF and INSS repeat this pattern for their own rate and value
    ''' fields.
    ''' </summary>
    Public ReadOnly Property NotaFiscalValAliqIssRetid_nfse() As String
        Get
            If Not NFSeImportada.ImpostosRetidosSpecified OrElse _
                Not NFSeImportada.ImpostosRetidos.AlqIssRetidoSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.ImpostosRetidos.AlqIssRetido) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.ImpostosRetidos.AlqIssRetido.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If

        End Get
    End Property

    Public ReadOnly Property NotaFiscalValIssRetid_nfse() As String
        Get
            If Not NFSeImportada.ImpostosRetidosSpecified OrElse _
                Not NFSeImportada.ImpostosRetidos.VlrIssRetidoSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.ImpostosRetidos.VlrIssRetido) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.ImpostosRetidos.VlrIssRetido.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If

        End Get
    End Property

    ''' <summary>
    ''' VlrTotal is numeric, unlike the string amounts elsewhere, so it is tested against 0 and
    ''' formatted instead of split directly. A zero total returns "0,00" at once.
    ''' </summary>
    Public ReadOnly Property NotaFiscalValTotal_nfse() As String
        Get
            If Not NFSeImportada.VlrTotalSpecified OrElse _
                NFSeImportada.VlrTotal = 0 Then
                Return "0,00"
            End If

            ' "#0.00" always produces exactly two decimals and no group separators. Example:
            ' 1234.5 becomes "1234.50" under a dot-decimal culture or "1234,50" under a
            ' comma-decimal culture, and the Replace makes both end as "1234,50".
            Dim partesNumero() As String = NFSeImportada.VlrTotal.ToString("#0.00").Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Falls back to the formatted total when the services value is absent, empty, or exactly the
    ''' text "0.00". Other spellings of zero, such as "0", do not fall back; they are formatted as
    ''' "0,00".
    ''' </summary>
    Public ReadOnly Property NotaFiscalValServicos_nfse() As String
        Get
            If Not NFSeImportada.VlrServicosSpecified OrElse _
                    (String.IsNullOrEmpty(NFSeImportada.VlrServicos) Or _
                    NFSeImportada.VlrServicos = "0.00") Then

                Return NotaFiscalValTotal_nfse
            End If

            ' Follows the split-and-pad rule of NotaFiscalValBaseIss_nfse. Example: "980.4" gives
            ' "980,40".
            Dim partesNumero() As String = NFSeImportada.VlrServicos.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Uses the same formatting as NotaFiscalValBaseIss_nfse, applied to ImpostosRetidos.AlqCsll;
    ''' an absent block or field gives "0,00".
    ''' </summary>
    Public ReadOnly Property NotaFiscalValAliqCsll_nfse() As String
        Get
            If Not NFSeImportada.ImpostosRetidosSpecified OrElse _
                Not NFSeImportada.ImpostosRetidos.AlqCsllSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.ImpostosRetidos.AlqCsll) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.ImpostosRetidos.AlqCsll.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If
        End Get
    End Property

    Public ReadOnly Property NotaFiscalValCsll_nfse() As String
        Get
            If Not NFSeImportada.ImpostosRetidosSpecified OrElse _
                Not NFSeImportada.ImpostosRetidos.VlrCsllSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.ImpostosRetidos.VlrCsll) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.ImpostosRetidos.VlrCsll.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Applies the split-and-pad rule to ImpostosRetidos.AlqCofins.
    ''' </summary>
    Public ReadOnly Property NotaFiscalValAliqCofins_nfse() As String
        Get
            If Not NFSeImportada.ImpostosRetidosSpecified OrElse _
                Not NFSeImportada.ImpostosRetidos.AlqCofinsSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.ImpostosRetidos.AlqCofins) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.ImpostosRetidos.AlqCofins.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If
        End Get
    End Property

    Public ReadOnly Property NotaFiscalValCofins_nfse() As String
        Get
            If Not NFSeImportada.ImpostosRetidosSpecified OrElse _
                Not NFSeImportada.ImpostosRetidos.VlrCofinsSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.ImpostosRetidos.VlrCofins) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.ImpostosRetidos.VlrCofins.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Applies the split-and-pad rule to ImpostosRetidos.AlqPisPasep.
    ''' </summary>
    Public ReadOnly Property NotaFiscalValAliqPis_nfse() As String
        Get
            If Not NFSeImportada.ImpostosRetidosSpecified OrElse _
                Not NFSeImportada.ImpostosRetidos.AlqPisPasepSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.ImpostosRetidos.AlqPisPasep) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.ImpostosRetidos.AlqPisPasep.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If
        End Get
    End Property

    Public ReadOnly Property NotaFiscalValPis_nfse() As String
        Get
            If Not NFSeImportada.ImpostosRetidosSpecified OrElse _
                Not NFSeImportada.ImpostosRetidos.VlrPisPasepSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.ImpostosRetidos.VlrPisPasep) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.ImpostosRetidos.VlrPisPasep.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Applies the split-and-pad rule to ImpostosRetidos.AlqIrrf.
    ''' </summary>
    Public ReadOnly Property NotaFiscalValAliqIrrf_nfse() As String
        Get
            If Not NFSeImportada.ImpostosRetidosSpecified OrElse _
                Not NFSeImportada.ImpostosRetidos.AlqIrrfSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.ImpostosRetidos.AlqIrrf) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.ImpostosRetidos.AlqIrrf.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If
        End Get
    End Property

    Public ReadOnly Property NotaFiscalValIrrf_nfse() As String
        Get
            If Not NFSeImportada.ImpostosRetidosSpecified OrElse _
                Not NFSeImportada.ImpostosRetidos.VlrIrrfSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.ImpostosRetidos.VlrIrrf) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.ImpostosRetidos.VlrIrrf.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Applies the split-and-pad rule to ImpostosRetidos.AlqInss.
    ''' </summary>
    Public ReadOnly Property NotaFiscalValAliqInss_nfse() As String
        Get
            If Not NFSeImportada.ImpostosRetidosSpecified OrElse _
                Not NFSeImportada.ImpostosRetidos.AlqInssSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.ImpostosRetidos.AlqInss) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.ImpostosRetidos.AlqInss.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Applies the split-and-pad rule to ImpostosRetidos.VlrInss. Example: "12.3" gives "12,30".
    ''' </summary>
    Public ReadOnly Property NotaFiscalValInss_nfse() As String
        Get
            If Not NFSeImportada.ImpostosRetidosSpecified OrElse _
                Not NFSeImportada.ImpostosRetidos.VlrInssSpecified OrElse _
                String.IsNullOrEmpty(NFSeImportada.ImpostosRetidos.VlrInss) Then

                Return "0,00"
            End If

            Dim partesNumero() As String = NFSeImportada.ImpostosRetidos.VlrInss.Replace(".", ",").Split(","c)

            If partesNumero.Length = 1 Then
                Return partesNumero(0) & ",00"
            Else
                Return partesNumero(0) & "," & partesNumero(1).PadRight(2, "0"c)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 when the items are unflagged, when the list is Nothing, or when it is empty.
    ''' Otherwise it returns the list count converted to Short.
    ''' </summary>
    <Obsolete("Deve ser usado somente no VB6 para mostrar a quantidade de itens existentes em NotaFiscalItens")> _
    Public ReadOnly Property NotaFiscalItensCount() As Short
        Get
            If Not NFSeImportada.ItensSpecified OrElse NFSeImportada.Itens Is Nothing Then
                Return 0
            End If

            If NFSeImportada.Itens.Count = 0 Then
                Return 0
            End If

            Return NFSeImportada.Itens.Count
        End Get
    End Property

    ''' <summary>
    ''' Indexed, zero-based access for COM clients that cannot use the generic list. Example: with 3
    ''' items, indexes 0 to 2 succeed and 3 throws. Each read builds a new NFSeUAUDadosDetalhesItens
    ''' around the stored item.
    ''' </summary>
    Public ReadOnly Property NotaFiscalItem(ByVal index As Short) As NFSeUAUDadosDetalhesItens
        Get
            ' Calling NotaFiscalItensCount first also covers the unflagged and Nothing cases. This
            ' ensures Itens is never dereferenced when absent.
            If NotaFiscalItensCount = 0 OrElse NFSeImportada.Itens.Count - 1 < index Then
                Throw New System.Exception("Não existe nenhum item na nota fiscal ou a posição é maior que a quantidade de itens")
            End If

            Return New NFSeUAUDadosDetalhesItens(NFSeImportada.Itens.Item(index))
        End Get
    End Property

    ''' <summary>
    ''' Hidden from COM because a generic List cannot be exposed to COM clients. .NET callers
    ''' receive whatever Itens returns, with no flag check.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property NotaFiscalItens() As System.Collections.Generic.List(Of XmlNfseServicoItem)
        Get
            Return (NFSeImportada.Itens)
        End Get
    End Property

    ''' <summary>
    ''' Wraps one service item for COM clients, using the same absent-value defaults as the outer
    ''' class.
    ''' </summary>
    <ComClass()> _
    Public Class NFSeUAUDadosDetalhesItens
        ''' <summary>
        ''' The item every property reads; the constructor sets it once.
        ''' </summary>
        Private NFSeItem As XmlNfseServicoItem

        Public Sub New(ByVal value As XmlNfseServicoItem)
            NFSeItem = value
        End Sub

        Public ReadOnly Property ItemNotaFiscalDescrServ_infsep() As String
            Get
                If Not NFSeItem.DescricaoSpecified Then
                    Return String.Empty
                End If

                Return NFSeItem.Descricao
            End Get
        End Property

        ''' <summary>
        ''' The quantity only has "." swapped for ",", with no decimal padding. So "2" stays "2" and
        ''' "2.5" becomes "2,5". A missing value gives "0", not "0,00".
        ''' </summary>
        Public ReadOnly Property ItemNotaFiscalQtdeServ_infsep() As String
            Get
                If Not NFSeItem.QtdeSpecified OrElse String.IsNullOrEmpty(NFSeItem.Qtde) Then
                    Return "0"
                End If

                Return NFSeItem.Qtde.Replace(".", ",")
            End Get
        End Property

        ''' <summary>
        ''' The unit price is swapped but not padded, so "10.5" gives "10,5". A missing value gives
        ''' "0,00".
        ''' </summary>
        Public ReadOnly Property ItemNotaFiscalValorUnit_infsep() As String
            Get
                If Not NFSeItem.VlrUnitarioSpecified OrElse String.IsNullOrEmpty(NFSeItem.VlrUnitario) Then
                    Return "0,00"
                End If

                Return NFSeItem.VlrUnitario.Replace(".", ",")
            End Get
        End Property

        ''' <summary>
        ''' The item total also gets only the separator swap: "100.5" gives "100,5".
        ''' </summary>
        Public ReadOnly Property ItemNotaFiscalValorTotal_infsep() As String
            Get
                If Not NFSeItem.VlrTotalSpecified OrElse String.IsNullOrEmpty(NFSeItem.VlrTotal) Then
                    Return "0,00"
                End If

                Return NFSeItem.VlrTotal.Replace(".", ",")
            End Get
        End Property

        ''' <summary>
        ''' Maps Sim to "S" and Nao to "N", and returns empty for an absent flag or any other value.
        ''' Unlike FornecedorOptanteSimplesNacional_nfe, "not informed" stays distinguishable from
        ''' "no".
        ''' </summary>
        Public ReadOnly Property ItemNotaFiscalTributa_infsep() As String
            Get
                If Not NFSeItem.TributavelSpecified Then
                    Return String.Empty
                End If

                Select Case NFSeItem.Tributavel
                    Case XmlNfseSimNao.Sim
                        Return "S"

                    Case XmlNfseSimNao.Nao
                        Return "N"

                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property

    End Class

End Class

End Namespace
