' Holds the fields of one NFS-e document for XmlSerializer, which fills it through the public
' setters when reading XML and consults the paired Specified flags when writing it. Each value
' lives in a private field, and its property pairs that field with a Boolean flag field, so the
' value and the decision to emit it are tracked apart. Setters raise their flag, most String
' setters only for non-empty text, and nothing but a direct assignment to a Specified property
' lowers it. The constructor must run first: it clears every flag, then creates the Itens list
' through its property, which turns that flag back on, and seeds four enum fields without flagging
' them.
Imports System.Xml.Serialization
Namespace NFSe.Importacao.Classes

    ''' <summary>
    ''' Serialization model of one NFS-e document. Each value has a companion Specified flag, and
    ''' XmlSerializer writes a value only while its flag is True. A freshly built instance therefore
    ''' writes nothing but an empty Itens element. String values mark themselves filled only when
    ''' non-empty. Most other types mark themselves filled on every assignment.
    ''' </summary>
    Public Class XmlNfse
        ''' <summary>
        ''' versao is written as an attribute of the root element, not as a child element.
        ''' versaoSpecified governs it the same way as the element flags.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute("versao")>
        Public Property versao As String
            Get
                ' The getter only hands back the stored field and never looks at the flag, so a
                ' non-empty versao can be held yet left out of the output when versaoSpecified has
                ' been set False; test the flag, not the value, to know what will be written.
                Return Me.versaoValue
            End Get
            Set(value As String)
                ' Only a value that is not Nothing and not empty marks the field filled. Assigning
                ' Nothing or an empty string later never clears the flag, so the emptied value is
                ' still treated as filled. To drop it, set versaoSpecified to False by hand. Every
                ' String property here follows this rule, except DtPagamento, NumeroGuia and
                ' ItemListaServico.
                If Not String.IsNullOrEmpty(value) Then
                    Me.versaoSpecified = True
                End If
                ' The value is stored whatever it is, after the flag decision. Example: on a new
                ' instance, assigning "" stores the empty string but leaves versaoSpecified False,
                ' so no versao attribute appears in the output.
                Me.versaoValue = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer pairs a member with its
        ''' flag by name, the member name plus "Specified", and writes the member only while the
        ''' flag is True. Renaming either one breaks the pairing without any error.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versaoSpecified As Boolean
            Get
                ' Reading the flag has no side effect, so it can be checked before serialization
                ' to predict whether the versao attribute will appear; the value getter alone
                ' cannot tell, because a held value may be unflagged and an empty one flagged.
                Return Me._versaoSpecified
            End Get
            Set(value As Boolean)
                ' Setting False leaves out a value that is still held. Setting True writes the
                ' current value even if it was never assigned.
                Me._versaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Members without an XML attribute are written as elements named after the property.
        ''' </summary>
        Public Property Id As String
            Get
                ' On a new instance this returns Nothing and IdSpecified is False, so no Id
                ' element is written until a non-empty Id is assigned.
                Return Me.IdValue
            End Get
            Set(value As String)
                ' Example: Id = "N1" raises IdSpecified and the output gains an Id element holding
                ' N1; Id = "" on a fresh instance stores the empty string but writes nothing.
                If Not String.IsNullOrEmpty(value) Then
                    Me.IdSpecified = True
                End If
                Me.IdValue = value
            End Set
        End Property

        ''' <summary>
        ''' The flag is public and writable, so code outside the class can send or suppress Id
        ''' independently of its value; the Id setter is not the only path that raises it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IdSpecified As Boolean
            Get
                Return Me._IdSpecified
            End Get
            Set(value As Boolean)
                Me._IdSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Numero is held as text, so it travels unchanged between reading and writing: leading
        ''' zeros, as in 000123, stay in place because nothing converts it to an integer.
        ''' </summary>
        Public Property Numero As String
            Get
                Return Me.NumeroValue
            End Get
            Set(value As String)
                ' A value of only spaces, such as " ", is not empty for String.IsNullOrEmpty, so
                ' it raises NumeroSpecified and an element holding those spaces is written.
                If Not String.IsNullOrEmpty(value) Then
                    Me.NumeroSpecified = True
                End If
                Me.NumeroValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NumeroSpecified As Boolean
            Get
                Return Me._NumeroSpecified
            End Get
            Set(value As Boolean)
                Me._NumeroSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored exactly as given; nothing here compares or checks it against any other field of
        ''' the document.
        ''' </summary>
        Public Property CodigoVerificacao As String
            Get
                Return Me.CodigoVerificacaoValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.CodigoVerificacaoSpecified = True
                End If
                Me.CodigoVerificacaoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CodigoVerificacaoSpecified As Boolean
            Get
                Return Me._CodigoVerificacaoSpecified
            End Get
            Set(value As Boolean)
                Me._CodigoVerificacaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Dates are held as the text read from the file. No date format is checked or converted in
        ''' either direction.
        ''' </summary>
        Public Property DtEmissao As String
            Get
                ' Callers that need a Date must parse this text themselves and choose the format;
                ' both this getter and the serializer treat it as plain text.
                Return Me.DtEmissaoValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.DtEmissaoSpecified = True
                End If
                Me.DtEmissaoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DtEmissaoSpecified As Boolean
            Get
                Return Me._DtEmissaoSpecified
            End Get
            Set(value As Boolean)
                Me._DtEmissaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' NumeroNFSeSubstituida has its own flag and no link to Numero, so filling one never
        ''' causes the other to be written.
        ''' </summary>
        Public Property NumeroNFSeSubstituida As String
            Get
                Return Me.NumeroNFSeSubstituidaValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.NumeroNFSeSubstituidaSpecified = True
                End If
                Me.NumeroNFSeSubstituidaValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NumeroNFSeSubstituidaSpecified As Boolean
            Get
                Return Me._NumeroNFSeSubstituidaSpecified
            End Get
            Set(value As Boolean)
                Me._NumeroNFSeSubstituidaSpecified = value
            End Set
        End Property

        Public Property Serie As String
            Get
                Return Me.SerieValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.SerieSpecified = True
                End If
                Me.SerieValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property SerieSpecified As Boolean
            Get
                Return Me._SerieSpecified
            End Get
            Set(value As Boolean)
                Me._SerieSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A file without this element leaves it Nothing and unflagged after reading, because the
        ''' constructor does not touch this field.
        ''' </summary>
        Public Property DtPrestacaoServico As String
            Get
                Return Me.DtPrestacaoServicoValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.DtPrestacaoServicoSpecified = True
                End If
                Me.DtPrestacaoServicoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DtPrestacaoServicoSpecified As Boolean
            Get
                Return Me._DtPrestacaoServicoSpecified
            End Get
            Set(value As Boolean)
                Me._DtPrestacaoServicoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Non-String members set their flag on every assignment, whatever the value, so assigning
        ''' Nulo here still marks the value filled. The constructor sets the initial Nulo through
        ''' the field to avoid that.
        ''' </summary>
        Public Property Exigibilidade As XmlNfseExigibilidade
            Get
                ' The getter cannot show whether Exigibilidade was ever set: a new instance and
                ' one explicitly assigned Nulo both return Nulo, and only ExigibilidadeSpecified
                ' differs.
                Return Me.ExigibilidadeValue
            End Get
            Set(value As XmlNfseExigibilidade)
                ' The flag is raised before the value is stored; nothing reads between the two
                ' lines, so their order has no effect on the result.
                Me.ExigibilidadeSpecified = True
                Me.ExigibilidadeValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ExigibilidadeSpecified As Boolean
            Get
                Return Me._ExigibilidadeSpecified
            End Get
            Set(value As Boolean)
                Me._ExigibilidadeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning Nothing still marks the party as filled. Reset DadosTomadorSpecified to leave
        ''' it out.
        ''' </summary>
        Public Property DadosTomador As XmlNfseDadosTomador
            Get
                ' Returns the held object itself, so changing members of the returned object
                ' changes this document without touching DadosTomadorSpecified; on a new instance
                ' it returns Nothing, so no member can be reached through it until an object is
                ' assigned.
                Return Me.DadosTomadorValue
            End Get
            Set(value As XmlNfseDadosTomador)
                Me.DadosTomadorSpecified = True
                Me.DadosTomadorValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DadosTomadorSpecified As Boolean
            Get
                Return Me._DadosTomadorSpecified
            End Get
            Set(value As Boolean)
                Me._DadosTomadorSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The constructor creates no object here, so reaching a member through DadosPrestador on a
        ''' new instance throws NullReferenceException until an object is assigned or read from XML.
        ''' </summary>
        Public Property DadosPrestador As XmlNfseDadosPrestador
            Get
                Return Me.DadosPrestadorValue
            End Get
            Set(value As XmlNfseDadosPrestador)
                Me.DadosPrestadorSpecified = True
                Me.DadosPrestadorValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DadosPrestadorSpecified As Boolean
            Get
                Return Me._DadosPrestadorSpecified
            End Get
            Set(value As Boolean)
                Me._DadosPrestadorSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Leaving this unassigned keeps DadosIntermediarioSpecified False, so no
        ''' DadosIntermediario element appears, whereas assigning even an object with no members
        ''' filled raises the flag and writes the element.
        ''' </summary>
        Public Property DadosIntermediario As XmlNfseDadosIntermediario
            Get
                Return Me.DadosIntermediarioValue
            End Get
            Set(value As XmlNfseDadosIntermediario)
                Me.DadosIntermediarioSpecified = True
                Me.DadosIntermediarioValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DadosIntermediarioSpecified As Boolean
            Get
                Return Me._DadosIntermediarioSpecified
            End Get
            Set(value As Boolean)
                Me._DadosIntermediarioSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' With IsNullable set to True, a list set to Nothing is written as an Itens element with
        ''' xsi:nil rather than left out, as long as ItensSpecified is True. Each entry is written
        ''' as an Item element inside Itens. Adding entries through the getter does not touch the
        ''' flag, which the constructor has already set.
        ''' </summary>
        <System.Xml.Serialization.XmlArray(IsNullable:=True)>
        <System.Xml.Serialization.XmlArrayItem("Item")>
        Public Property Itens As List(Of XmlNfseServicoItem)
            Get
                ' Returns the same list object each time, so entries added with Itens.Add go
                ' straight into the serialized data; two Add calls on a new instance give an Itens
                ' element with two Item children. If Itens has been set to Nothing, this returns
                ' Nothing and Add throws.
                Return Me.ItensValue
            End Get
            Set(value As List(Of XmlNfseServicoItem))
                ' Replacing the list keeps the flag True; to drop Itens from the output entirely,
                ' ItensSpecified must be set False after any assignment.
                Me.ItensSpecified = True
                Me.ItensValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ItensSpecified As Boolean
            Get
                Return Me._ItensSpecified
            End Get
            Set(value As Boolean)
                Me._ItensSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Free text: XmlSerializer escapes characters such as &lt; and &amp; when writing and
        ''' unescapes them when reading, so callers store plain text here, not pre-escaped markup.
        ''' </summary>
        Public Property DiscriminacaoServico As String
            Get
                Return Me.DiscriminacaoServicoValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.DiscriminacaoServicoSpecified = True
                End If
                Me.DiscriminacaoServicoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DiscriminacaoServicoSpecified As Boolean
            Get
                Return Me._DiscriminacaoServicoSpecified
            End Get
            Set(value As Boolean)
                Me._DiscriminacaoServicoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Text with CR LF line breaks comes back from a read with LF only, since XML reading
        ''' normalizes line ends; the setter stores whatever it receives and does not restore them.
        ''' </summary>
        Public Property OutrasInformacoes As String
            Get
                Return Me.OutrasInformacoesValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.OutrasInformacoesSpecified = True
                End If
                Me.OutrasInformacoesValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property OutrasInformacoesSpecified As Boolean
            Get
                Return Me._OutrasInformacoesSpecified
            End Get
            Set(value As Boolean)
                Me._OutrasInformacoesSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' ImpostosRetidos is written as a nested element only while ImpostosRetidosSpecified is
        ''' True; the members inside it are whatever the assigned object holds.
        ''' </summary>
        Public Property ImpostosRetidos As XmlNfseImpostosRetidos
            Get
                Return Me.ImpostosRetidosValue
            End Get
            Set(value As XmlNfseImpostosRetidos)
                Me.ImpostosRetidosSpecified = True
                Me.ImpostosRetidosValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ImpostosRetidosSpecified As Boolean
            Get
                Return Me._ImpostosRetidosSpecified
            End Get
            Set(value As Boolean)
                Me._ImpostosRetidosSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Iss and ImpostosRetidos are independent: assigning one raises only its own flag, so a
        ''' document can carry either, both or neither.
        ''' </summary>
        Public Property Iss As XmlNfseImpostosIss
            Get
                Return Me.IssValue
            End Get
            Set(value As XmlNfseImpostosIss)
                Me.IssSpecified = True
                Me.IssValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IssSpecified As Boolean
            Get
                Return Me._IssSpecified
            End Get
            Set(value As Boolean)
                Me._IssSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing until an Rps is assigned or read; a file without an Rps element leaves
        ''' it unset, so code reading a document must check for Nothing before reaching into it.
        ''' </summary>
        Public Property Rps As XmlNfseRps
            Get
                Return Me.RpsValue
            End Get
            Set(value As XmlNfseRps)
                Me.RpsSpecified = True
                Me.RpsValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RpsSpecified As Boolean
            Get
                Return Me._RpsSpecified
            End Get
            Set(value As Boolean)
                Me._RpsSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Any assignment raises ConstrucaoCivilSpecified; to send a document without this part
        ''' after one was assigned, set the flag False instead of relying on a new assignment.
        ''' </summary>
        Public Property ConstrucaoCivil As XmlNfseConstrucaoCivil
            Get
                Return Me.ConstrucaoCivilValue
            End Get
            Set(value As XmlNfseConstrucaoCivil)
                Me.ConstrucaoCivilSpecified = True
                Me.ConstrucaoCivilValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ConstrucaoCivilSpecified As Boolean
            Get
                Return Me._ConstrucaoCivilSpecified
            End Get
            Set(value As Boolean)
                Me._ConstrucaoCivilSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' This is the only amount held as a Decimal. XmlSerializer reads and writes it in XML
        ''' decimal form, with a period as separator, whatever the current culture. When reading,
        ''' the element must hold a valid number. Assigning 0 still marks it filled, so a zero total
        ''' is written, not omitted.
        ''' </summary>
        Public Property VlrTotal As Decimal
            Get
                ' A new instance returns 0 with VlrTotalSpecified False, and an explicit VlrTotal
                ' = 0 returns the same 0 with the flag True; only the flag tells a missing total
                ' from a real zero.
                Return Me.VlrTotalValue
            End Get
            Set(value As Decimal)
                ' Decimal keeps the scale it was given, so a total read as 150.00 is held with two
                ' decimals and written back as 150.00, while one assigned as 150D is written as
                ' 150.
                Me.VlrTotalSpecified = True
                Me.VlrTotalValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property VlrTotalSpecified As Boolean
            Get
                Return Me._VlrTotalSpecified
            End Get
            Set(value As Boolean)
                Me._VlrTotalSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Amounts other than VlrTotal are kept as text. They are written back exactly as read,
        ''' with no number check and no change of format.
        ''' </summary>
        Public Property VlrServicos As String
            Get
                ' Unlike VlrTotal, text here is never parsed. Example: 1500,00 with a comma is
                ' accepted and written back unchanged, while the same text in a VlrTotal element
                ' makes reading fail.
                Return Me.VlrServicosValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.VlrServicosSpecified = True
                End If
                Me.VlrServicosValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property VlrServicosSpecified As Boolean
            Get
                Return Me._VlrServicosSpecified
            End Get
            Set(value As Boolean)
                Me._VlrServicosSpecified = value
            End Set
        End Property

        Public Property VlrLiquido As String
            Get
                Return Me.VlrLiquidoValue
            End Get
            Set(value As String)
                ' No relation to VlrServicos or the deductions is computed or checked here; a
                ' value that does not agree with the other amounts is stored and written as given.
                If Not String.IsNullOrEmpty(value) Then
                    Me.VlrLiquidoSpecified = True
                End If
                Me.VlrLiquidoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property VlrLiquidoSpecified As Boolean
            Get
                Return Me._VlrLiquidoSpecified
            End Get
            Set(value As Boolean)
                Me._VlrLiquidoSpecified = value
            End Set
        End Property

        Public Property VlrDeducoes As String
            Get
                Return Me.VlrDeducoesValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.VlrDeducoesSpecified = True
                End If
                Me.VlrDeducoesValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property VlrDeducoesSpecified As Boolean
            Get
                Return Me._VlrDeducoesSpecified
            End Get
            Set(value As Boolean)
                Me._VlrDeducoesSpecified = value
            End Set
        End Property

        Public Property VlrCredito As String
            Get
                Return Me.VlrCreditoValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.VlrCreditoSpecified = True
                End If
                Me.VlrCreditoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property VlrCreditoSpecified As Boolean
            Get
                Return Me._VlrCreditoSpecified
            End Get
            Set(value As Boolean)
                Me._VlrCreditoSpecified = value
            End Set
        End Property

        Public Property VlrDesconto As String
            Get
                Return Me.VlrDescontoValue
            End Get
            Set(value As String)
                ' VlrDesconto, DescontoCondicionado and DescontoIncondicionado are three
                ' independent text fields; assigning one never fills or clears the others.
                If Not String.IsNullOrEmpty(value) Then
                    Me.VlrDescontoSpecified = True
                End If
                Me.VlrDescontoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property VlrDescontoSpecified As Boolean
            Get
                Return Me._VlrDescontoSpecified
            End Get
            Set(value As Boolean)
                Me._VlrDescontoSpecified = value
            End Set
        End Property

        Public Property VlrRetencoesFederais As String
            Get
                Return Me.VlrRetencoesFederaisValue
            End Get
            Set(value As String)
                ' Amount text "0" is not empty, so it raises the flag and writes the element; only
                ' Nothing or "" on a still unflagged field keeps it out.
                If Not String.IsNullOrEmpty(value) Then
                    Me.VlrRetencoesFederaisSpecified = True
                End If
                Me.VlrRetencoesFederaisValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property VlrRetencoesFederaisSpecified As Boolean
            Get
                Return Me._VlrRetencoesFederaisSpecified
            End Get
            Set(value As Boolean)
                Me._VlrRetencoesFederaisSpecified = value
            End Set
        End Property

        Public Property VlrOutrasRetencoes As String
            Get
                Return Me.VlrOutrasRetencoesValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.VlrOutrasRetencoesSpecified = True
                End If
                Me.VlrOutrasRetencoesValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property VlrOutrasRetencoesSpecified As Boolean
            Get
                Return Me._VlrOutrasRetencoesSpecified
            End Get
            Set(value As Boolean)
                Me._VlrOutrasRetencoesSpecified = value
            End Set
        End Property

        Public Property DescontoCondicionado As String
            Get
                Return Me.DescontoCondicionadoValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.DescontoCondicionadoSpecified = True
                End If
                Me.DescontoCondicionadoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DescontoCondicionadoSpecified As Boolean
            Get
                Return Me._DescontoCondicionadoSpecified
            End Get
            Set(value As Boolean)
                Me._DescontoCondicionadoSpecified = value
            End Set
        End Property

        Public Property DescontoIncondicionado As String
            Get
                Return Me.DescontoIncondicionadoValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.DescontoIncondicionadoSpecified = True
                End If
                Me.DescontoIncondicionadoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DescontoIncondicionadoSpecified As Boolean
            Get
                Return Me._DescontoIncondicionadoSpecified
            End Get
            Set(value As Boolean)
                Me._DescontoIncondicionadoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Held as text with no format check; a value such as 13, or any other layout, is stored
        ''' and written back unchanged.
        ''' </summary>
        Public Property MesCompetencia As String
            Get
                Return Me.MesCompetenciaValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.MesCompetenciaSpecified = True
                End If
                Me.MesCompetenciaValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property MesCompetenciaSpecified As Boolean
            Get
                Return Me._MesCompetenciaSpecified
            End Get
            Set(value As Boolean)
                Me._MesCompetenciaSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, so a code with leading zeros survives a read and write round trip digit
        ''' for digit.
        ''' </summary>
        Public Property MunicipioIncidencia As String
            Get
                Return Me.MunicipioIncidenciaValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.MunicipioIncidenciaSpecified = True
                End If
                Me.MunicipioIncidenciaValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property MunicipioIncidenciaSpecified As Boolean
            Get
                Return Me._MunicipioIncidenciaSpecified
            End Get
            Set(value As Boolean)
                Me._MunicipioIncidenciaSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Recolhimento and Tributacao are plain text under the non-empty rule and have no link to
        ''' the Iss object, so filling them fills nothing else.
        ''' </summary>
        Public Property Recolhimento As String
            Get
                Return Me.RecolhimentoValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.RecolhimentoSpecified = True
                End If
                Me.RecolhimentoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RecolhimentoSpecified As Boolean
            Get
                Return Me._RecolhimentoSpecified
            End Get
            Set(value As Boolean)
                Me._RecolhimentoSpecified = value
            End Set
        End Property

        Public Property Tributacao As String
            Get
                Return Me.TributacaoValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.TributacaoSpecified = True
                End If
                Me.TributacaoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property TributacaoSpecified As Boolean
            Get
                Return Me._TributacaoSpecified
            End Get
            Set(value As Boolean)
                Me._TributacaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Any non-empty text raises the flag; the code is not checked against any list here.
        ''' </summary>
        Public Property CNAE As String
            Get
                Return Me.CNAEValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.CNAESpecified = True
                End If
                Me.CNAEValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CNAESpecified As Boolean
            Get
                Return Me._CNAESpecified
            End Get
            Set(value As Boolean)
                Me._CNAESpecified = value
            End Set
        End Property

        Public Property DescricaoAtividade As String
            Get
                Return Me.DescricaoAtividadeValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.DescricaoAtividadeSpecified = True
                End If
                Me.DescricaoAtividadeValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DescricaoAtividadeSpecified As Boolean
            Get
                Return Me._DescricaoAtividadeSpecified
            End Get
            Set(value As Boolean)
                Me._DescricaoAtividadeSpecified = value
            End Set
        End Property

        Public Property DescricaoTipoServico As String
            Get
                Return Me.DescricaoTipoServicoValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.DescricaoTipoServicoSpecified = True
                End If
                Me.DescricaoTipoServicoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DescricaoTipoServicoSpecified As Boolean
            Get
                Return Me._DescricaoTipoServicoSpecified
            End Get
            Set(value As Boolean)
                Me._DescricaoTipoServicoSpecified = value
            End Set
        End Property

        Public Property LocalPrestacao As String
            Get
                Return Me.LocalPrestacaoValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.LocalPrestacaoSpecified = True
                End If
                Me.LocalPrestacaoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property LocalPrestacaoSpecified As Boolean
            Get
                Return Me._LocalPrestacaoSpecified
            End Get
            Set(value As Boolean)
                Me._LocalPrestacaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text rather than an enum, so reading accepts any content here, unlike
        ''' Exigibilidade and the XmlNfseSimNao fields, whose element text must match an enum member
        ''' or reading fails.
        ''' </summary>
        Public Property NaturezaOperacao As String
            Get
                Return Me.NaturezaOperacaoValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.NaturezaOperacaoSpecified = True
                End If
                Me.NaturezaOperacaoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NaturezaOperacaoSpecified As Boolean
            Get
                Return Me._NaturezaOperacaoSpecified
            End Get
            Set(value As Boolean)
                Me._NaturezaOperacaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning any member, Nulo included, marks the value filled.
        ''' </summary>
        Public Property OptanteSimplesNacional As XmlNfseSimNao
            Get
                ' Nulo with the flag False means the field was never set; Nulo with the flag True
                ' means Nulo was assigned and that member will be written.
                Return Me.OptanteSimplesNacionalValue
            End Get
            Set(value As XmlNfseSimNao)
                Me.OptanteSimplesNacionalSpecified = True
                Me.OptanteSimplesNacionalValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property OptanteSimplesNacionalSpecified As Boolean
            Get
                Return Me._OptanteSimplesNacionalSpecified
            End Get
            Set(value As Boolean)
                Me._OptanteSimplesNacionalSpecified = value
            End Set
        End Property

        Public Property IncentivadorCultural As XmlNfseSimNao
            Get
                ' Shares the XmlNfseSimNao type with OptanteSimplesNacional but has its own field
                ' and flag, so each is set and written separately.
                Return Me.IncentivadorCulturalValue
            End Get
            Set(value As XmlNfseSimNao)
                Me.IncentivadorCulturalSpecified = True
                Me.IncentivadorCulturalValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IncentivadorCulturalSpecified As Boolean
            Get
                Return Me._IncentivadorCulturalSpecified
            End Get
            Set(value As Boolean)
                Me._IncentivadorCulturalSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning any member, Nulo included, marks the value filled, as for the Sim/Nao fields
        ''' above.
        ''' </summary>
        Public Property RegimeEspecialTributacao As XmlNfseRegimeEspecialTrib
            Get
                Return Me.RegimeEspecialTributacaoValue
            End Get
            Set(value As XmlNfseRegimeEspecialTrib)
                Me.RegimeEspecialTributacaoSpecified = True
                Me.RegimeEspecialTributacaoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RegimeEspecialTributacaoSpecified As Boolean
            Get
                Return Me._RegimeEspecialTributacaoSpecified
            End Get
            Set(value As Boolean)
                Me._RegimeEspecialTributacaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike most String properties, this setter marks the value filled on any assignment,
        ''' including Nothing or an empty string. Only resetting DtPagamentoSpecified keeps it out
        ''' of the output.
        ''' </summary>
        Public Property DtPagamento As String
            Get
                ' Returns Nothing on a new instance; a file without a DtPagamento element leaves
                ' it so, since the constructor does not touch this field.
                Return Me.DtPagamentoValue
            End Get
            Set(value As String)
                ' Example: DtPagamento = "" writes an empty DtPagamento element, while DtEmissao =
                ' "" on a new instance writes nothing.
                Me.DtPagamentoSpecified = True
                Me.DtPagamentoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DtPagamentoSpecified As Boolean
            Get
                Return Me._DtPagamentoSpecified
            End Get
            Set(value As Boolean)
                Me._DtPagamentoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Marks the value filled on any assignment, as DtPagamento does, even when the value is
        ''' Nothing or empty.
        ''' </summary>
        Public Property NumeroGuia As String
            Get
                Return Me.NumeroGuiaValue
            End Get
            Set(value As String)
                ' Copying a value from another object straight into this setter raises the flag
                ' even when the source is Nothing, so copy code that should leave NumeroGuia out
                ' must test the source or reset NumeroGuiaSpecified.
                Me.NumeroGuiaSpecified = True
                Me.NumeroGuiaValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NumeroGuiaSpecified As Boolean
            Get
                Return Me._NumeroGuiaSpecified
            End Get
            Set(value As Boolean)
                Me._NumeroGuiaSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Marks the value filled on any assignment, as DtPagamento does, even when the value is
        ''' Nothing or empty.
        ''' </summary>
        Public Property ItemListaServico As String
            Get
                ' An empty or Nothing result does not mean the element is absent from the output,
                ' since the flag may already be True.
                Return Me.ItemListaServicoValue
            End Get
            Set(value As String)
                Me.ItemListaServicoSpecified = True
                Me.ItemListaServicoValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ItemListaServicoSpecified As Boolean
            Get
                Return Me._ItemListaServicoSpecified
            End Get
            Set(value As Boolean)
                Me._ItemListaServicoSpecified = value
            End Set
        End Property

        Public Property CodigoTributacaoMunicipio As String
            Get
                Return Me.CodigoTributacaoMunicipioValue
            End Get
            Set(value As String)
                ' Flags only non-empty text, unlike ItemListaServico just above, so the two codes
                ' behave differently when given an empty string.
                If Not String.IsNullOrEmpty(value) Then
                    Me.CodigoTributacaoMunicipioSpecified = True
                End If
                Me.CodigoTributacaoMunicipioValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CodigoTributacaoMunicipioSpecified As Boolean
            Get
                Return Me._CodigoTributacaoMunicipioSpecified
            End Get
            Set(value As Boolean)
                Me._CodigoTributacaoMunicipioSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing on a new instance, and any assignment, Nothing included, raises
        ''' PedidoCompraSpecified.
        ''' </summary>
        Public Property PedidoCompra As XmlNfsePedidoCompra
            Get
                Return Me.PedidoCompraValue
            End Get
            Set(value As XmlNfsePedidoCompra)
                Me.PedidoCompraSpecified = True
                Me.PedidoCompraValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property PedidoCompraSpecified As Boolean
            Get
                Return Me._PedidoCompraSpecified
            End Get
            Set(value As Boolean)
                Me._PedidoCompraSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer writes a Byte array as base64 text. Any assignment, Nothing or an empty
        ''' array included, marks it filled.
        ''' </summary>
        Public Property NfsImagem As Byte()
            Get
                ' Returns the held array itself, so writing bytes into it changes what is
                ' serialized without touching NfsImagemSpecified.
                Return Me.NfsImagemValue
            End Get
            Set(value As Byte())
                ' Base64 turns every 3 bytes into 4 characters, so a 3000-byte image becomes 4000
                ' characters of element text.
                Me.NfsImagemSpecified = True
                Me.NfsImagemValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NfsImagemSpecified As Boolean
            Get
                Return Me._NfsImagemSpecified
            End Get
            Set(value As Boolean)
                Me._NfsImagemSpecified = value
            End Set
        End Property

        Public Property Particularidades As String
            Get
                Return Me.ParticularidadesValue
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    Me.ParticularidadesSpecified = True
                End If
                Me.ParticularidadesValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ParticularidadesSpecified As Boolean
            Get
                Return Me._ParticularidadesSpecified
            End Get
            Set(value As Boolean)
                Me._ParticularidadesSpecified = value
            End Set
        End Property

        Public Property ChaveAcessoNfse As String
            Get
                Return Me.ChaveAcessoNfseValue
            End Get
            Set(value As String)
                ' Held as text, so the key keeps every digit and any leading zeros; no length or
                ' format check is made.
                If Not String.IsNullOrEmpty(value) Then
                    Me.ChaveAcessoNfseSpecified = True
                End If
                Me.ChaveAcessoNfseValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ChaveAcessoNfseSpecified As Boolean
            Get
                Return Me._ChaveAcessoNfseSpecified
            End Get
            Set(value As Boolean)
                Me._ChaveAcessoNfseSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Only the constructor writes these fields directly. Everywhere else they change through
        ''' the properties, which keep the flags in step.
        ''' </summary>
        Private IdValue As String
        Private NumeroValue As String
        Private CodigoVerificacaoValue As String
        Private DtEmissaoValue As String
        Private NumeroNFSeSubstituidaValue As String
        Private SerieValue As String
        Private DtPrestacaoServicoValue As String
        Private ExigibilidadeValue As XmlNfseExigibilidade
        Private DadosTomadorValue As XmlNfseDadosTomador
        Private DadosPrestadorValue As XmlNfseDadosPrestador
        Private DadosIntermediarioValue As XmlNfseDadosIntermediario
        ''' <summary>
        ''' ItensValue is the only reference field the constructor fills; every other object, String
        ''' and array field starts as Nothing.
        ''' </summary>
        Private ItensValue As List(Of XmlNfseServicoItem)
        Private DiscriminacaoServicoValue As String
        Private OutrasInformacoesValue As String
        Private ImpostosRetidosValue As XmlNfseImpostosRetidos
        Private IssValue As XmlNfseImpostosIss
        Private RpsValue As XmlNfseRps
        Private ConstrucaoCivilValue As XmlNfseConstrucaoCivil
        Private VlrTotalValue As Decimal
        Private VlrServicosValue As String
        Private VlrLiquidoValue As String
        Private VlrDeducoesValue As String
        Private VlrCreditoValue As String
        Private VlrDescontoValue As String
        Private VlrRetencoesFederaisValue As String
        Private VlrOutrasRetencoesValue As String
        Private DescontoCondicionadoValue As String
        Private DescontoIncondicionadoValue As String
        Private MesCompetenciaValue As String
        Private MunicipioIncidenciaValue As String
        Private RecolhimentoValue As String
        Private TributacaoValue As String
        Private CNAEValue As String
        Private DescricaoAtividadeValue As String
        Private DescricaoTipoServicoValue As String
        Private LocalPrestacaoValue As String
        Private NaturezaOperacaoValue As String
        Private OptanteSimplesNacionalValue As XmlNfseSimNao
        Private IncentivadorCulturalValue As XmlNfseSimNao
        Private RegimeEspecialTributacaoValue As XmlNfseRegimeEspecialTrib
        Private DtPagamentoValue As String
        Private NumeroGuiaValue As String
        Private ItemListaServicoValue As String
        Private CodigoTributacaoMunicipioValue As String
        Private PedidoCompraValue As XmlNfsePedidoCompra
        Private NfsImagemValue As Byte()
        Private ParticularidadesValue As String
        ''' <summary>
        ''' versaoValue sits among the element fields, but field order has no bearing on output; the
        ''' attribute on the versao property decides that it is written as an attribute.
        ''' </summary>
        Private versaoValue As String
        Private ChaveAcessoNfseValue As String
        ''' <summary>
        ''' Boolean fields start False, so every value begins as not filled.
        ''' </summary>
        Private _versaoSpecified As Boolean
        Private _IdSpecified As Boolean
        Private _NumeroSpecified As Boolean
        Private _CodigoVerificacaoSpecified As Boolean
        Private _DtEmissaoSpecified As Boolean
        Private _NumeroNFSeSubstituidaSpecified As Boolean
        Private _SerieSpecified As Boolean
        Private _DtPrestacaoServicoSpecified As Boolean
        Private _ExigibilidadeSpecified As Boolean
        Private _DadosTomadorSpecified As Boolean
        Private _DadosPrestadorSpecified As Boolean
        Private _DadosIntermediarioSpecified As Boolean
        ''' <summary>
        ''' The one flag that is True once construction finishes, because the Itens assignment in
        ''' the constructor raises it.
        ''' </summary>
        Private _ItensSpecified As Boolean
        Private _DiscriminacaoServicoSpecified As Boolean
        Private _OutrasInformacoesSpecified As Boolean
        Private _ImpostosRetidosSpecified As Boolean
        Private _IssSpecified As Boolean
        Private _RpsSpecified As Boolean
        Private _ConstrucaoCivilSpecified As Boolean
        Private _VlrTotalSpecified As Boolean
        Private _VlrServicosSpecified As Boolean
        Private _VlrLiquidoSpecified As Boolean
        Private _VlrDeducoesSpecified As Boolean
        Private _VlrCreditoSpecified As Boolean
        Private _VlrDescontoSpecified As Boolean
        Private _VlrRetencoesFederaisSpecified As Boolean
        Private _VlrOutrasRetencoesSpecified As Boolean
        Private _DescontoCondicionadoSpecified As Boolean
        Private _DescontoIncondicionadoSpecified As Boolean
        Private _MesCompetenciaSpecified As Boolean
        Private _MunicipioIncidenciaSpecified As Boolean
        Private _RecolhimentoSpecified As Boolean
        Private _TributacaoSpecified As Boolean
        Private _CNAESpecified As Boolean
        Private _DescricaoAtividadeSpecified As Boolean
        Private _DescricaoTipoServicoSpecified As Boolean
        Private _LocalPrestacaoSpecified As Boolean
        Private _NaturezaOperacaoSpecified As Boolean
        Private _OptanteSimplesNacionalSpecified As Boolean
        Private _IncentivadorCulturalSpecified As Boolean
        Private _RegimeEspecialTributacaoSpecified As Boolean
        Private _DtPagamentoSpecified As Boolean
        Private _NumeroGuiaSpecified As Boolean
        Private _ItemListaServicoSpecified As Boolean
        Private _CodigoTributacaoMunicipioSpecified As Boolean
        Private _PedidoCompraSpecified As Boolean
        Private _NfsImagemSpecified As Boolean
        Private _ParticularidadesSpecified As Boolean
        Private _ChaveAcessoNfseSpecified As Boolean

        ''' <summary>
        ''' Leaves every value unfilled except Itens, and starts the four enum values at Nulo.
        ''' </summary>
        Public Sub New()
            ' XmlSerializer needs this public parameterless constructor and calls it before
            ' applying what it reads, so every document read from XML starts from the state set
            ' here.
            MyBase.New()
            ' These explicit resets repeat the Boolean default. Their order matters only relative
            ' to the Itens assignment below.
            Me.IdSpecified = False
            ' Each reset goes through the public property, whose setter only assigns the backing
            ' field, so it has the same effect as writing the field directly.
            Me.NumeroSpecified = False
            Me.CodigoVerificacaoSpecified = False
            Me.DtEmissaoSpecified = False
            Me.NumeroNFSeSubstituidaSpecified = False
            Me.SerieSpecified = False
            Me.DtPrestacaoServicoSpecified = False
            Me.ExigibilidadeSpecified = False
            Me.DadosTomadorSpecified = False
            Me.DadosPrestadorSpecified = False
            Me.DadosIntermediarioSpecified = False
            ' Because the constructor ends with ItensSpecified True again, a document read from a
            ' file that has no Itens element still writes an empty Itens element when serialized
            ' again.
            Me.ItensSpecified = False
            Me.DiscriminacaoServicoSpecified = False
            Me.OutrasInformacoesSpecified = False
            Me.ImpostosRetidosSpecified = False
            Me.IssSpecified = False
            Me.RpsSpecified = False
            Me.ConstrucaoCivilSpecified = False
            ' A new instance therefore writes no VlrTotal even though its value is 0.
            Me.VlrTotalSpecified = False
            Me.VlrServicosSpecified = False
            Me.VlrLiquidoSpecified = False
            Me.VlrDeducoesSpecified = False
            Me.VlrCreditoSpecified = False
            Me.VlrDescontoSpecified = False
            Me.VlrRetencoesFederaisSpecified = False
            Me.VlrOutrasRetencoesSpecified = False
            Me.DescontoCondicionadoSpecified = False
            Me.DescontoIncondicionadoSpecified = False
            Me.MesCompetenciaSpecified = False
            Me.MunicipioIncidenciaSpecified = False
            Me.RecolhimentoSpecified = False
            Me.TributacaoSpecified = False
            Me.CNAESpecified = False
            Me.DescricaoAtividadeSpecified = False
            Me.DescricaoTipoServicoSpecified = False
            Me.LocalPrestacaoSpecified = False
            Me.NaturezaOperacaoSpecified = False
            Me.OptanteSimplesNacionalSpecified = False
            Me.IncentivadorCulturalSpecified = False
            Me.RegimeEspecialTributacaoSpecified = False
            Me.DtPagamentoSpecified = False
            Me.NumeroGuiaSpecified = False
            Me.ItemListaServicoSpecified = False
            Me.CodigoTributacaoMunicipioSpecified = False
            Me.PedidoCompraSpecified = False
            Me.NfsImagemSpecified = False
            Me.ParticularidadesSpecified = False
            Me.ChaveAcessoNfseSpecified = False
            Me.versaoSpecified = False
            ' Going through the property sets ItensSpecified back to True right after it was
            ' cleared above. So every new instance writes an Itens element, which is empty when no
            ' items are added. If this assignment moved above the flag resets, the list would
            ' start unwritten.
            Me.Itens = New List(Of XmlNfseServicoItem)
            ' These four go straight to the fields, not through the properties, so the values
            ' start at Nulo while their flags stay False and nothing is written for them. Using
            ' the properties here would mark all four as filled. Without these lines, an enum
            ' field would start at whichever member has the value 0.
            Me.ExigibilidadeValue = XmlNfseExigibilidade.Nulo
            Me.OptanteSimplesNacionalValue = XmlNfseSimNao.Nulo
            Me.IncentivadorCulturalValue = XmlNfseSimNao.Nulo
            ' After this, RegimeEspecialTributacao returns Nulo, yet nothing is written for it;
            ' setting RegimeEspecialTributacaoSpecified to True alone, without any assignment,
            ' makes Nulo appear in the output.
            Me.RegimeEspecialTributacaoValue = XmlNfseRegimeEspecialTrib.Nulo
        End Sub
    End Class
End Namespace
