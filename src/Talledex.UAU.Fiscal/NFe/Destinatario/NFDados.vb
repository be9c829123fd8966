' Turns the deserialized XML of one processed NF-e or CT-e into flat text values and a list of
' items for the entry-invoice import. The constructor checks that the note is present, reports
' progress or pending items through the events object, and fills the ReadOnly auto-properties by
' writing their underscore-prefixed backing fields. Every field is reached by name through
' reflection: Grupo walks a group, Campo turns the member into text, and Valor and Data reformat
' the text. Missing groups therefore cascade into empty strings rather than null checks. Items are
' built by the nested NFDadosItem class in the same way, and CarregouNota is set only once loading
' has finished.
Imports System.Reflection
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Fiscal.Eventos
Imports Talledex.UAU.Fiscal.NFe.Classes
Imports NFeSerializar = Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.CTe.Classes.Serializar

Namespace NFe.Destinatario

    ''' <summary>
    ''' The data of one imported NF-e or CT-e, read from its XML, as the entry-invoice import takes
    ''' it. Every value is text as the XML carries it, with the decimal point turned into a comma;
    ''' a field the XML lacks comes back as an empty string. Dates come as dd/MM/yyyy.
    ''' </summary>
    Public Class NFDados

        ''' <summary>
        ''' Sink for the progress and pending-item messages. Both constructors assign it first,
        ''' because even the early exits use it.
        ''' </summary>
        Private ReadOnly NFEventosAcoes As NFTalledexEventos
        ''' <summary>
        ''' Filled in XML order by CarregarNFe for an NF-e, or with exactly one entry for a CT-e. It
        ''' stays empty when loading stops early.
        ''' </summary>
        Private ReadOnly Itens As New List(Of NFDadosItem)
        ''' <summary>
        ''' Starts False and is set as the last step of either constructor, so any early Return
        ''' leaves it False.
        ''' </summary>
        Private CarregouNota As Boolean

        ''' <summary>
        ''' Reads the NFe element of the processed note. A proc without it leaves the note not
        ''' loaded and reports a pending item; so does an NFe that can't be read.
        ''' </summary>
        Public Sub New(ByVal nfeProc As TNfeProc, ByVal eventos As NFTalledexEventos)
            ' Assigned before the null checks so that a missing NFe can still be reported.
            NFEventosAcoes = eventos

            ' OrElse short-circuits, so nfeProc.NFe is only read when nfeProc itself exists.
            If nfeProc Is Nothing OrElse nfeProc.NFe Is Nothing Then
                ' Returns with no property set, so every value keeps its String.Empty default and
                ' the item count is 0.
                NFEventosAcoes.onPendenciasExecucao("O XML não contém as informações da NF-e.")
                Return
            End If

            ' Progress message sent only after the proc has passed the presence check.
            NFEventosAcoes.onExecutarAcao("Carregando as informações da NF-e.")

            ' The NFe element arrives as raw XML (its OuterXml is read below), so it is
            ' deserialized again into the typed schema class.
            Dim NFe As New NFeSerializar.TNFe
            Dim serializador As New XMLSerializador
            ' Passed to Deserializar, and its Message is appended to the pending text when reading
            ' fails.
            Dim erroDeserializacao As New Exception

            'Sem o namespace da Sefaz como padrão as tags da NF-e não são lidas.
            serializador.NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/nfe", "")

            ' A note that deserializes but has no infNFe is treated the same as one that fails to
            ' deserialize. This keeps CarregarNFe from ever receiving Nothing.
            If Not serializador.Deserializar(nfeProc.NFe.OuterXml, NFe, erroDeserializacao) OrElse NFe.infNFe Is Nothing Then
                NFEventosAcoes.onPendenciasExecucao("Não foi possível ler as informações da NF-e. " & erroDeserializacao.Message)
                Return
            End If

            ' Fills every header, total, transport and item value before the key is chosen.
            CarregarNFe(NFe.infNFe)

            ' The key comes from the authorization protocol; a note without it keeps the digits of
            ' its Id.
            If nfeProc.protNFeSpecified AndAlso nfeProc.protNFe IsNot Nothing AndAlso nfeProc.protNFe.infProt IsNot Nothing AndAlso Not String.IsNullOrEmpty(nfeProc.protNFe.infProt.chNFe) Then
                ' Used only when the proc says the protocol was specified and the chain down to a
                ' non-empty chNFe is complete.
                _NotaFiscalChaveNFe_nfe = nfeProc.protNFe.infProt.chNFe
            Else
                ' Fallback when the protocol is missing, is not flagged as specified, or has an
                ' empty key.
                _NotaFiscalChaveNFe_nfe = SomenteNumeros(NFe.infNFe.Id)
            End If

            ' Reached only after deserialization and CarregarNFe have both completed.
            CarregouNota = True
        End Sub

        ''' <summary>
        ''' A CT-e gives one item: the freight service, with its CFOP, its operation nature as
        ''' description and the service total as value.
        ''' </summary>
        Public Sub New(ByVal cteProc As cteProc, ByVal eventos As NFTalledexEventos)
            ' Assigned first for the same reason as in the NF-e constructor.
            NFEventosAcoes = eventos

            ' Unlike the NF-e path, no re-deserialization happens here, because cteProc already
            ' holds typed objects. Only a missing infCte stops the load.
            If cteProc Is Nothing OrElse cteProc.CTe Is Nothing OrElse cteProc.CTe.infCte Is Nothing Then
                NFEventosAcoes.onPendenciasExecucao("O XML não contém as informações do CT-e.")
                Return
            End If

            NFEventosAcoes.onExecutarAcao("Carregando as informações do CT-e.")

            ' The ide, emit and vPrest groups are each checked before use, so a CT-e lacking one
            ' of them still loads with those values empty.
            Dim infCte As TCTeInfCte = cteProc.CTe.infCte

            ' The species is set before the group checks, so it is "CT" whenever the CT-e passes
            ' the presence check.
            _NotaFiscalEspecie_nfe = "CT"
            If infCte.ide IsNot Nothing Then
                _NotaFiscalModelo_nfe = Campo(infCte.ide, "mod")
                _NotaFiscalSerie_nf = Campo(infCte.ide, "serie")
                _NotaFiscalNumNfAux_nfe = Campo(infCte.ide, "nCT")
                ' The CT-e has no exit date and no CRT, so NotaFiscalDataSaiEnt_nfe and
                ' FornecedorOptanteSimplesNacional_nfe stay empty for it.
                _NotaFiscalDataEmis_nfe = Data(Campo(infCte.ide, "dhEmi"))
            End If

            If infCte.emit IsNot Nothing Then
                _FornecedorCpf_pes = Campo(infCte.emit, "CNPJ")
                _NotaFiscalIESubst_nfe = Campo(infCte.emit, "IEST")
            End If
            ' Runs even without ide, in which case CpfCnpjTomador returns String.Empty.
            _DestinatarioCGC_emp = CpfCnpjTomador(infCte)

            If infCte.vPrest IsNot Nothing Then
                ' The service total is the only total filled for a CT-e. All ICMS, ISSQN and
                ' retention totals stay empty.
                _NotaFiscalValTotProd_nfetp = Valor(Campo(infCte.vPrest, "vTPrest"))
            End If

            ' Added unconditionally, so a loaded CT-e always reports NotaFiscalItemCount = 1.
            Itens.Add(New NFDadosItem(infCte))

            ' Same choice as for the NF-e, except there is no Specified flag to test on protCTe.
            If cteProc.protCTe IsNot Nothing AndAlso cteProc.protCTe.infProt IsNot Nothing AndAlso Not String.IsNullOrEmpty(cteProc.protCTe.infProt.chCTe) Then
                _NotaFiscalChaveNFe_nfe = cteProc.protCTe.infProt.chCTe
            Else
                _NotaFiscalChaveNFe_nfe = SomenteNumeros(infCte.Id)
            End If

            CarregouNota = True
        End Sub

        ''' <summary>
        ''' Fills the note-level values of an NF-e and then its items. Because Grupo returns Nothing
        ''' for a Nothing parent, a missing total or transp also blanks all the child groups fetched
        ''' from it, with no further checks.
        ''' </summary>
        Private Sub CarregarNFe(ByVal infNFe As NFeSerializar.TNFeInfNFe)
            Dim ide As Object = Grupo(infNFe, "ide")
            Dim emit As Object = Grupo(infNFe, "emit")
            Dim total As Object = Grupo(infNFe, "total")
            Dim ICMSTot As Object = Grupo(total, "ICMSTot")
            Dim ISSQNtot As Object = Grupo(total, "ISSQNtot")
            Dim retTrib As Object = Grupo(total, "retTrib")
            Dim transp As Object = Grupo(infNFe, "transp")
            Dim veicTransp As Object = Grupo(transp, "veicTransp")
            Dim infAdic As Object = Grupo(infNFe, "infAdic")

            ' Always "NF" here, unlike the "CT" set by the CT-e constructor.
            _NotaFiscalEspecie_nfe = "NF"
            _NotaFiscalModelo_nfe = Campo(ide, "mMod")
            _NotaFiscalSerie_nf = Campo(ide, "serie")
            _NotaFiscalNumNfAux_nfe = Campo(ide, "nNF")
            ' Versions 3.10 and later carry date-times (dhEmi/dhSaiEnt), older ones dates only.
            _NotaFiscalDataEmis_nfe = Data(PrimeiroPreenchido(Campo(ide, "dhEmi"), Campo(ide, "dEmi")))
            _NotaFiscalDataSaiEnt_nfe = Data(PrimeiroPreenchido(Campo(ide, "dhSaiEnt"), Campo(ide, "dSaiEnt")))
            ' True only when the avulsa group is present and, if it has a Specified flag, that
            ' flag is set.
            _NotaFiscalAvulsa = Grupo(infNFe, "avulsa") IsNot Nothing
            _NotaFiscalObs_nfe = Campo(infAdic, "infCpl")

            ' Field names such as CpfCnpj are looked up exactly as written. A name with no
            ' matching property yields an empty string instead of an error.
            _FornecedorCpf_pes = Campo(emit, "CpfCnpj")
            _FornecedorOptanteSimplesNacional_nfe = Campo(emit, "CRT")
            _NotaFiscalIESubst_nfe = Campo(emit, "IEST")
            _DestinatarioCGC_emp = Campo(Grupo(infNFe, "dest"), "CpfCnpj")

            ' All of these totals go through Valor, so "1500.00" in vProd becomes "1500,00". A
            ' missing ICMSTot gives "" for each of them.
            _NotaFiscalValTotProd_nfetp = Valor(Campo(ICMSTot, "vProd"))
            _NotaFiscalValBaseIcms_nfetp = Valor(Campo(ICMSTot, "vBC"))
            _NotaFiscalValIcms_nfetp = Valor(Campo(ICMSTot, "vICMS"))
            _NotaFiscalValBaseIcmsSub_nfetp = Valor(Campo(ICMSTot, "vBCST"))
            _NotaFiscalValIcmsSub_nfetp = Valor(Campo(ICMSTot, "vST"))
            _NotaFiscalValIpi_nfetp = Valor(Campo(ICMSTot, "vIPI"))
            _NotaFiscalValFrete_nfetp = Valor(Campo(ICMSTot, "vFrete"))
            _NotaFiscalValSeguro_nfetp = Valor(Campo(ICMSTot, "vSeg"))
            _NotaFiscalValDesconto_nfetp = Valor(Campo(ICMSTot, "vDesc"))
            _NotaFiscalValDespAcess_nfetp = Valor(Campo(ICMSTot, "vOutro"))
            _NotaFiscalValPisCredito_nfetp = Valor(Campo(ICMSTot, "vPIS"))
            _NotaFiscalValCofinsCredito_nfetp = Valor(Campo(ICMSTot, "vCOFINS"))

            ' These stay empty unless the note carries an ISSQNtot group.
            _NotaFiscalValTotServISSQN_nfetp = Valor(Campo(ISSQNtot, "vServ"))
            _NotaFiscalValTotBaseISSQN_nfetp = Valor(Campo(ISSQNtot, "vBC"))
            _NotaFiscalValTotISSQN_nfetp = Valor(Campo(ISSQNtot, "vISS"))
            _NotaFiscalValTotPisISSQN_nfetp = Valor(Campo(ISSQNtot, "vPIS"))
            _NotaFiscalValTotCofinsISSQN_nfetp = Valor(Campo(ISSQNtot, "vCOFINS"))

            ' The retention totals come from retTrib and likewise stay empty when that group is
            ' absent or not flagged as specified.
            _NotaFiscalValTotRetPISRetTrib_nfetp = Valor(Campo(retTrib, "vRetPIS"))
            _NotaFiscalValTotRetCOFINSRetTrib_nfetp = Valor(Campo(retTrib, "vRetCOFINS"))
            _NotaFiscalValTotRetCSLLRetTrib_nfetp = Valor(Campo(retTrib, "vRetCSLL"))
            _NotaFiscalValTotBCIRRFRetTrib_infep = Valor(Campo(retTrib, "vBCIRRF"))
            _NotaFiscalValTotIRRFRetTrib_nfetp = Valor(Campo(retTrib, "vIRRF"))

            ' modFrete may be an enumeration, in which case TextoXML returns the code the XML
            ' wrote rather than the member name.
            _NotaFiscalFreteFrete_nfet = Campo(transp, "modFrete")
            _NotaFiscalFretePlaca_nfet = Campo(veicTransp, "placa")
            _NotaFiscalFreteUfPlaca_nfet = Campo(veicTransp, "UF")

            ' Only the first volume group is read.
            Dim volumes As Object = Grupo(transp, "vol")
            ' volumes is typed as Object, so Count and volumes(0) are late-bound. An empty
            ' collection skips the block and leaves all six volume fields empty.
            If volumes IsNot Nothing AndAlso volumes.Count > 0 Then
                _NotaFiscalFreteQtde_nfet = Campo(volumes(0), "qVol")
                _NotaFiscalFreteEspecie_nfet = Campo(volumes(0), "esp")
                _NotaFiscalFreteMarca_nfet = Campo(volumes(0), "marca")
                _NotaFiscalFreteNumero_nfet = Campo(volumes(0), "nVol")
                ' The weights get the decimal comma, while quantity, species, brand and number are
                ' passed through unchanged.
                _NotaFiscalFretePesoLiquido_nfet = Valor(Campo(volumes(0), "pesoL"))
                _NotaFiscalFretePesoBruto_nfet = Valor(Campo(volumes(0), "pesoB"))
            End If

            ' Without det the item list stays empty and NotaFiscalItemCount returns 0.
            If infNFe.det IsNot Nothing Then
                For Each det As NFeSerializar.TNFeInfNFeDet In infNFe.det
                    Itens.Add(New NFDadosItem(det))
                Next
            End If

            ' A note with ISSQN on any item is a service note.
            For Each item As NFDadosItem In Itens
                ' Only ever set to True, never reset. One ISSQN item among many product items is
                ' enough.
                If item.PossuiISSQN Then _NotaFiscalPossuiISSQN = True
            Next
        End Sub

        ''' <summary>
        ''' The CT-e taker: toma4 names it, toma3 points at the sender (0), the dispatcher (1), the
        ''' receiver (2) or the recipient (3).
        ''' </summary>
        Private Shared Function CpfCnpjTomador(ByVal infCte As TCTeInfCte) As String
            ' Without ide neither form of the taker can be read.
            If infCte.ide Is Nothing Then Return String.Empty

            If infCte.ide.toma4Specified AndAlso infCte.ide.toma4 IsNot Nothing Then
                Return TextoXML(infCte.ide.toma4.CpfCnpj)
            End If

            If infCte.ide.toma3Specified AndAlso infCte.ide.toma3 IsNot Nothing Then
                ' The toma code goes through TextoXML, so an enumeration compares by the text the
                ' XML wrote. For example, toma "2" takes the receb group.
                Select Case TextoXML(infCte.ide.toma3.toma)
                    Case "0" : Return Campo(infCte.[rem], "Item")
                    Case "1" : Return Campo(infCte.exped, "Item")
                    Case "2" : Return Campo(infCte.receb, "Item")
                    ' A code outside 0 to 3, or a pointed-at party group that is absent, falls
                    ' through to the empty result.
                    Case "3" : Return Campo(infCte.dest, "Item")
                End Select
            End If

            Return String.Empty
        End Function

#Region "Leitura do XML"
        ''' <summary>
        ''' The member of a schema group, or Nothing when the group or the member is absent. The
        ''' schema classes create their groups up front, so the member's Specified flag, where it
        ''' has one, says whether the XML carried it.
        ''' </summary>
        Private Shared Function Grupo(ByVal objeto As Object, ByVal nome As String) As Object
            If objeto Is Nothing Then Return Nothing

            ' Looks up a public property by its exact, case-sensitive name, so a misspelt name
            ' quietly yields Nothing.
            Dim propriedade As PropertyInfo = objeto.GetType.GetProperty(nome)
            If propriedade Is Nothing Then Return Nothing

            Dim especificado As PropertyInfo = objeto.GetType.GetProperty(nome & "Specified")
            ' A false Specified flag makes a present-but-defaulted member read as absent. For
            ' example, an unflagged value-type member is returned as Nothing rather than as 0.
            If especificado IsNot Nothing AndAlso Not CBool(especificado.GetValue(objeto, Nothing)) Then Return Nothing

            Return propriedade.GetValue(objeto, Nothing)
        End Function

        ''' <summary>
        ''' The text of a schema field: strings as they are, enumerations as the XML writes them.
        ''' </summary>
        Private Shared Function Campo(ByVal objeto As Object, ByVal nome As String) As String
            Return TextoXML(Grupo(objeto, nome))
        End Function

        ''' <summary>
        ''' Converts a schema value to its XML text. An enum member marked XmlEnum("1") gives "1"
        ''' rather than the member's name.
        ''' </summary>
        Private Shared Function TextoXML(ByVal valor As Object) As String
            If valor Is Nothing Then Return String.Empty

            If TypeOf valor Is [Enum] Then
                ' GetField finds nothing for a value that is not a single named member, and that
                ' case falls back to ToString.
                Dim membro As FieldInfo = valor.GetType.GetField(valor.ToString)
                If membro IsNot Nothing Then
                    ' Returns the first XmlEnum attribute found. A member without one drops
                    ' through to ToString, which gives the member name.
                    For Each atributo As Xml.Serialization.XmlEnumAttribute In membro.GetCustomAttributes(GetType(Xml.Serialization.XmlEnumAttribute), False)
                        Return atributo.Name
                    Next
                End If
            End If

            Return valor.ToString
        End Function

        ''' <summary>
        ''' Returns the first argument that is neither Nothing nor empty, else String.Empty. For
        ''' example, ("", "2017-03-01") gives "2017-03-01".
        ''' </summary>
        Private Shared Function PrimeiroPreenchido(ByVal ParamArray valores() As String) As String
            For Each valor As String In valores
                If Not String.IsNullOrEmpty(valor) Then Return valor
            Next
            Return String.Empty
        End Function

        ''' <summary>
        ''' Amounts and quantities with a decimal comma: "10.50" gives "10,50".
        ''' </summary>
        Private Shared Function Valor(ByVal texto As String) As String
            ' Replaces every dot. An empty input returns empty, so absent amounts stay "".
            Return texto.Replace(".", ",")
        End Function

        ''' <summary>
        ''' "2017-03-01" or "2017-03-01T18:26:56-03:00" gives "01/03/2017".
        ''' </summary>
        Private Shared Function Data(ByVal texto As String) As String
            ' Empty text from a missing field returns "" here, before Substring could fail.
            If texto.Length < 10 Then Return String.Empty

            ' Only the first ten characters are used, so the time and offset of a date-time are
            ' dropped.
            Dim partes() As String = texto.Substring(0, 10).Split("-"c)
            ' Text of ten or more characters that is not dash-separated, such as "01/03/2017",
            ' splits into one part and returns "".
            If partes.Length <> 3 Then Return String.Empty

            ' Reorders year-month-day to day/month/year. Each part is kept as written, with no
            ' parsing or validation.
            Return partes(2) & "/" & partes(1) & "/" & partes(0)
        End Function
#End Region

        ''' <summary>
        ''' Whether the constructor read the note. Until it did, every value is empty.
        ''' </summary>
        Public Function CarregouANotaFiscal() As Boolean
            ' Lets callers tell a note that failed to load from one whose fields are really empty,
            ' since both return "".
            Return CarregouNota
        End Function

        Public ReadOnly Property NotaFiscalItemCount As Integer
            Get
                ' Zero when the note did not load, or when an NF-e has no det groups.
                Return Itens.Count
            End Get
        End Property

        ''' <summary>
        ''' Zero-based, from 0 to NotaFiscalItemCount - 1.
        ''' </summary>
        Public ReadOnly Property NotaFiscalItem(ByVal index As Integer) As NFDadosItem
            Get
                ' The same exception covers an empty list and an out-of-range index. For example,
                ' index 0 on a zero-item note throws.
                If index < 0 OrElse index >= Itens.Count Then
                    Throw New System.Exception("Não existe nenhum item na nota fiscal ou a posição é maior que a quantidade de itens")
                End If

                Return Itens(index)
            End Get
        End Property

        ''' <summary>
        ''' Both Boolean properties default to False and are set only by CarregarNFe, so they are
        ''' False for every CT-e.
        ''' </summary>
        Public ReadOnly Property NotaFiscalPossuiISSQN As Boolean
        Public ReadOnly Property NotaFiscalAvulsa As Boolean

        ''' <summary>
        ''' Each of these ReadOnly auto-properties is written through its underscore-prefixed
        ''' backing field in the constructors or CarregarNFe. It keeps String.Empty when the XML
        ''' lacks the field or the note did not load.
        ''' </summary>
        Public ReadOnly Property NotaFiscalChaveNFe_nfe As String = String.Empty
        Public ReadOnly Property NotaFiscalEspecie_nfe As String = String.Empty
        Public ReadOnly Property NotaFiscalModelo_nfe As String = String.Empty
        Public ReadOnly Property NotaFiscalSerie_nf As String = String.Empty
        Public ReadOnly Property NotaFiscalNumNfAux_nfe As String = String.Empty
        Public ReadOnly Property NotaFiscalDataEmis_nfe As String = String.Empty
        Public ReadOnly Property NotaFiscalDataSaiEnt_nfe As String = String.Empty
        Public ReadOnly Property NotaFiscalIESubst_nfe As String = String.Empty
        Public ReadOnly Property NotaFiscalObs_nfe As String = String.Empty

        ''' <summary>
        ''' For an NF-e this is the dest CpfCnpj; for a CT-e it is the taker chosen by
        ''' CpfCnpjTomador.
        ''' </summary>
        Public ReadOnly Property DestinatarioCGC_emp As String = String.Empty
        Public ReadOnly Property FornecedorCpf_pes As String = String.Empty
        ''' <summary>
        ''' The issuer's tax regime code (CRT): 1 and 2 are Simples Nacional, 3 is the normal
        ''' regime.
        ''' </summary>
        Public ReadOnly Property FornecedorOptanteSimplesNacional_nfe As String = String.Empty

        ''' <summary>
        ''' For a CT-e this holds vTPrest, the service total, while the other totals below stay
        ''' empty.
        ''' </summary>
        Public ReadOnly Property NotaFiscalValTotProd_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValBaseIcms_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValIcms_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValBaseIcmsSub_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValIcmsSub_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValIpi_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValFrete_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValSeguro_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValDesconto_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValDespAcess_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValPisCredito_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValCofinsCredito_nfetp As String = String.Empty

        Public ReadOnly Property NotaFiscalValTotServISSQN_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValTotBaseISSQN_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValTotISSQN_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValTotPisISSQN_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValTotCofinsISSQN_nfetp As String = String.Empty

        Public ReadOnly Property NotaFiscalValTotRetPISRetTrib_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValTotRetCOFINSRetTrib_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValTotRetCSLLRetTrib_nfetp As String = String.Empty
        Public ReadOnly Property NotaFiscalValTotBCIRRFRetTrib_infep As String = String.Empty
        Public ReadOnly Property NotaFiscalValTotIRRFRetTrib_nfetp As String = String.Empty

        ''' <summary>
        ''' Filled only by the NF-e path. The quantity, species, brand and number come from the
        ''' first vol group only.
        ''' </summary>
        Public ReadOnly Property NotaFiscalFreteFrete_nfet As String = String.Empty
        Public ReadOnly Property NotaFiscalFretePlaca_nfet As String = String.Empty
        Public ReadOnly Property NotaFiscalFreteUfPlaca_nfet As String = String.Empty
        Public ReadOnly Property NotaFiscalFreteQtde_nfet As String = String.Empty
        Public ReadOnly Property NotaFiscalFreteEspecie_nfet As String = String.Empty
        Public ReadOnly Property NotaFiscalFreteMarca_nfet As String = String.Empty
        Public ReadOnly Property NotaFiscalFreteNumero_nfet As String = String.Empty
        Public ReadOnly Property NotaFiscalFretePesoBruto_nfet As String = String.Empty
        Public ReadOnly Property NotaFiscalFretePesoLiquido_nfet As String = String.Empty

        ''' <summary>
        ''' One item of the note, read from its det group (or, for a CT-e, from the service).
        ''' </summary>
        Public Class NFDadosItem

            ''' <summary>
            ''' Read by CarregarNFe to set NotaFiscalPossuiISSQN. It stays False for the CT-e item.
            ''' </summary>
            Friend ReadOnly PossuiISSQN As Boolean

            ''' <summary>
            ''' Reads the item's prod and imposto groups and every tax choice group by name. Any
            ''' group that is absent, or a field the chosen group lacks, leaves the matching value
            ''' empty.
            ''' </summary>
            Friend Sub New(ByVal det As NFeSerializar.TNFeInfNFeDet)
                Dim prod As Object = Grupo(det, "prod")
                Dim imposto As Object = Grupo(det, "imposto")
                ' ICMS and IPI hold one of several groups (ICMS00, ICMS10, ..., IPITrib, IPINT)
                ' whose fields share their names; PIS and COFINS hold one of four.
                Dim ICMS As Object = Grupo(Grupo(imposto, "ICMS"), "ICMS")
                Dim IPI As Object = Grupo(Grupo(imposto, "IPI"), "IPI")
                Dim PIS As Object = Grupo(imposto, "PIS")
                ' Nested If returns the first group that is not Nothing in the order Aliq, Outr,
                ' Qtde, NT. PISNT has no vBC, pPIS or vPIS, so those read as "" for it.
                PIS = If(Grupo(PIS, "PISAliq"), If(Grupo(PIS, "PISOutr"), If(Grupo(PIS, "PISQtde"), Grupo(PIS, "PISNT"))))
                Dim COFINS As Object = Grupo(imposto, "COFINS")
                ' The same precedence is used for COFINS, so the CST and amounts always come from
                ' a single group.
                COFINS = If(Grupo(COFINS, "COFINSAliq"), If(Grupo(COFINS, "COFINSOutr"), If(Grupo(COFINS, "COFINSQtde"), Grupo(COFINS, "COFINSNT"))))
                Dim ISSQN As Object = Grupo(imposto, "ISSQN")

                ' True only when the ISSQN group is present and, if it has one, its Specified flag
                ' is set.
                PossuiISSQN = ISSQN IsNot Nothing

                ' Concatenation turns nItem into text and gives "" if it is Nothing.
                _ItemNotaFiscalNum_infep = det.nItem & ""
                _ItemNotaFiscalNumProd_infep = Campo(prod, "cProd")
                _ItemNotaFiscalDescrProd_infep = Campo(prod, "xProd")
                _ItemNotaFiscalCodigoEAN_infep = Campo(prod, "cEAN")
                _ItemNotaFiscalNCM_infep = Campo(prod, "NCM")
                _ItemNotaFiscalCEST_infep = Campo(prod, "CEST")
                _ItemNotaFiscalCFOPOriginal_infepEntrada = Campo(prod, "CFOP")
                ' The issuer's code is kept in the Original property, and the converted entry code
                ' is stored separately.
                _ItemNotaFiscalCFOP_infepEntrada = CFOPEntrada(_ItemNotaFiscalCFOPOriginal_infepEntrada)
                _ItemNotaFiscalUnid_infep = Campo(prod, "uCom")
                _ItemNotaFiscalQtde_infepCom = Valor(Campo(prod, "qCom"))
                _ItemNotaFiscalValUnit_infepCom = Valor(Campo(prod, "vUnCom"))
                _ItemNotaFiscalValTotProd_infepBruto = Valor(Campo(prod, "vProd"))
                _ItemNotaFiscalValFrete_infep = Valor(Campo(prod, "vFrete"))
                _ItemNotaFiscalValSeguro_infep = Valor(Campo(prod, "vSeg"))
                _ItemNotaFiscalValDescProd_infep = Valor(Campo(prod, "vDesc"))
                _ItemNotaFiscalValOutras_infep = Valor(Campo(prod, "vOutro"))

                ' Simples Nacional issuers give a CSOSN instead of a CST.
                _ItemNotaFiscalSt_infep = PrimeiroPreenchido(Campo(ICMS, "CST"), Campo(ICMS, "CSOSN"))
                _ItemNotaFiscalModalidadeBaseICMS_infep = Campo(ICMS, "modBC")
                _ItemNotaFiscalPorcReduc_Infep = Valor(Campo(ICMS, "pRedBC"))
                _ItemNotaFiscalValBaseICMS_infep = Valor(Campo(ICMS, "vBC"))
                _ItemNotaFiscalPorcICMS_Infep = Valor(Campo(ICMS, "pICMS"))
                _ItemNotaFiscalValICMS_infep = Valor(Campo(ICMS, "vICMS"))
                _ItemNotaFiscalModalidadeBaseICMSSub_infep = Campo(ICMS, "modBCST")
                _ItemNotaFiscalPorcMargemICMSSub_infep = Valor(Campo(ICMS, "pMVAST"))
                _ItemNotaFiscalPorcReducICMSSub_infep = Valor(Campo(ICMS, "pRedBCST"))
                _ItemNotaFiscalValBaseICMSSub_infep = Valor(Campo(ICMS, "vBCST"))
                _ItemNotaFiscalPorcICMSSub_infep = Valor(Campo(ICMS, "pICMSST"))
                _ItemNotaFiscalValICMSSub_infep = Valor(Campo(ICMS, "vICMSST"))
                _ItemNotaFiscalMotivoDesoneracaoICMS_infep = Campo(ICMS, "motDesICMS")

                ' IPI fields come from the inner IPI member, which is either the taxed or the
                ' non-taxed group. The non-taxed group lacks the base and rate, so those read "".
                _ItemNotaFiscalStIPI_infep = Campo(IPI, "CST")
                _ItemNotaFiscalValBaseIPI_infep = Valor(Campo(IPI, "vBC"))
                _ItemNotaFiscalPorcIPI_Infep = Valor(Campo(IPI, "pIPI"))
                _ItemNotaFiscalValIpi_infep = Valor(Campo(IPI, "vIPI"))

                _ItemNotaFiscalSTPis_infep = Campo(PIS, "CST")
                _ItemNotaFiscalValBasePisCredito_infep = Valor(Campo(PIS, "vBC"))
                _ItemNotaFiscalPorcPisCredito_infep = Valor(Campo(PIS, "pPIS"))
                _ItemNotaFiscalValPisCredito_infep = Valor(Campo(PIS, "vPIS"))

                _ItemNotaFiscalSTCofins_infep = Campo(COFINS, "CST")
                _ItemNotaFiscalValBaseCofinsCredito_infep = Valor(Campo(COFINS, "vBC"))
                _ItemNotaFiscalPorcCofinsCredito_infep = Valor(Campo(COFINS, "pCOFINS"))
                _ItemNotaFiscalValCofinsCredito_infep = Valor(Campo(COFINS, "vCOFINS"))

                ' Empty for any item without ISSQN, since Grupo returned Nothing above.
                _ItemNotaFiscalListaServicoISSQN_infep = Campo(ISSQN, "cListServ")
                _ItemNotaFiscalPorcISSQN_infep = Valor(Campo(ISSQN, "vAliq"))
                _ItemNotaFiscalValISSRetISSQN_infep = Valor(Campo(ISSQN, "vISSRet"))
            End Sub

            ''' <summary>
            ''' Builds the single CT-e item. Quantity "1" times the unit value equals the total,
            ''' with both set to vTPrest, and every tax field stays empty.
            ''' </summary>
            Friend Sub New(ByVal infCte As TCTeInfCte)
                _ItemNotaFiscalNum_infep = "1"
                If infCte.ide IsNot Nothing Then
                    _ItemNotaFiscalDescrProd_infep = Campo(infCte.ide, "natOp")
                    _ItemNotaFiscalCFOPOriginal_infepEntrada = Campo(infCte.ide, "CFOP")
                    ' Converted only when ide exists. Without ide both CFOP properties stay "".
                    _ItemNotaFiscalCFOP_infepEntrada = CFOPEntrada(_ItemNotaFiscalCFOPOriginal_infepEntrada)
                End If
                _ItemNotaFiscalQtde_infepCom = "1"
                If infCte.vPrest IsNot Nothing Then
                    _ItemNotaFiscalValUnit_infepCom = Valor(Campo(infCte.vPrest, "vTPrest"))
                    ' The same text is reused, so the unit value and the gross total always match.
                    _ItemNotaFiscalValTotProd_infepBruto = _ItemNotaFiscalValUnit_infepCom
                End If
            End Sub

            ''' <summary>
            ''' The issuer's exit CFOP seen from the receiver: 5xxx, 6xxx and 7xxx become 1xxx,
            ''' 2xxx and 3xxx. Any other code stays as it is.
            ''' </summary>
            Private Shared Function CFOPEntrada(ByVal CFOP As String) As String
                ' The length guard protects the Substring calls. An empty CFOP from a missing
                ' field comes back as "".
                If CFOP.Length <> 4 Then Return CFOP

                ' For example, "5102" gives "1102" and "6403" gives "2403". An entry code such as
                ' "1102" falls to Case Else and is returned unchanged.
                Select Case CFOP.Substring(0, 1)
                    Case "5" : Return "1" & CFOP.Substring(1)
                    Case "6" : Return "2" & CFOP.Substring(1)
                    Case "7" : Return "3" & CFOP.Substring(1)
                    Case Else : Return CFOP
                End Select
            End Function

            ''' <summary>
            ''' Like the note's properties, these are set through their backing fields in the two
            ''' constructors and otherwise stay String.Empty.
            ''' </summary>
            Public ReadOnly Property ItemNotaFiscalNum_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalNumProd_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalDescrProd_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalCodigoEAN_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalNCM_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalCEST_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalCFOPOriginal_infepEntrada As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalCFOP_infepEntrada As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalUnid_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalQtde_infepCom As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValUnit_infepCom As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValTotProd_infepBruto As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValFrete_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValSeguro_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValDescProd_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValOutras_infep As String = String.Empty

            Public ReadOnly Property ItemNotaFiscalSt_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalModalidadeBaseICMS_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalPorcReduc_Infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValBaseICMS_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalPorcICMS_Infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValICMS_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalModalidadeBaseICMSSub_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalPorcMargemICMSSub_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalPorcReducICMSSub_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValBaseICMSSub_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalPorcICMSSub_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValICMSSub_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalMotivoDesoneracaoICMS_infep As String = String.Empty

            Public ReadOnly Property ItemNotaFiscalStIPI_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValBaseIPI_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalPorcIPI_Infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValIpi_infep As String = String.Empty

            Public ReadOnly Property ItemNotaFiscalSTPis_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValBasePisCredito_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalPorcPisCredito_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValPisCredito_infep As String = String.Empty

            Public ReadOnly Property ItemNotaFiscalSTCofins_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValBaseCofinsCredito_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalPorcCofinsCredito_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValCofinsCredito_infep As String = String.Empty

            Public ReadOnly Property ItemNotaFiscalListaServicoISSQN_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalPorcISSQN_infep As String = String.Empty
            Public ReadOnly Property ItemNotaFiscalValISSRetISSQN_infep As String = String.Empty

        End Class

    End Class

End Namespace
