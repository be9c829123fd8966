' Request and reply types of the NotaFiscalSoap proxy in this folder that its other files lack, as the proxy generator writes them: only the members the code uses. The ABRASF complex types they hold are those of the project's namespace.

Namespace WsImaAbrasf203

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class ConsultarNfsePorRpsConsultarNfseRpsEnvio

        Private identificacaoRpsField As tcIdentificacaoRps

        Private prestadorField As tcIdentificacaoPrestador

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property IdentificacaoRps() As tcIdentificacaoRps
            Get
                ' The getter hands back the stored object itself, not a copy, so changing its
                ' members after reading it changes what a later serialization writes.
                Return Me.identificacaoRpsField
            End Get
            Set
                ' The setter stores the value with no checks; setting Nothing makes XmlSerializer
                ' leave the IdentificacaoRps element out of the request, and reading a message
                ' without that element leaves the property Nothing.
                Me.identificacaoRpsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Prestador() As tcIdentificacaoPrestador
            Get
                ' Form Unqualified on this property means the Prestador child element is written
                ' and matched with no namespace, even though the enclosing type sits in the ABRASF
                ' namespace; an incoming element that carries that namespace is not bound here.
                Return Me.prestadorField
            End Get
            Set
                ' Any tcIdentificacaoPrestador instance is accepted as is; while it is Nothing the
                ' Prestador element is omitted.
                Me.prestadorField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class ConsultarNfsePorRpsResponseConsultarNfseRpsResposta

        ''' <summary>
        ''' Read from a wrapper element ListaMensagemRetorno holding one MensagemRetorno child per
        ''' message; when the reply has no wrapper element the field stays Nothing, so callers
        ''' should test for Nothing before walking the array.
        ''' </summary>
        Private listaMensagemRetornoField As tcMensagemRetorno()

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property ListaMensagemRetorno() As tcMensagemRetorno()
            Get
                ' The array itself is returned, not a copy, so replacing an entry changes this
                ' reply object.
                Return Me.listaMensagemRetornoField
            End Get
            Set
                ' Because the item attribute sets IsNullable to false, entries that are Nothing
                ' are skipped on write instead of being written as nil elements; a three-entry
                ' array with one Nothing entry produces two MensagemRetorno elements.
                Me.listaMensagemRetornoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class ConsultarNfseServicoTomadoConsultarNfseServicoTomadoEnvioPeriodoEmissao

        ''' <summary>
        ''' Date is a value type with no companion Specified member here, so a field that is never
        ''' set still holds Date.MinValue and is written as the first day of year 1 rather than
        ''' being left out.
        ''' </summary>
        Private dataInicialField As Date

        ''' <summary>
        ''' No check ties DataFinal to DataInicial; the setters accept a final date earlier than the
        ''' initial one and pass it on unchanged.
        ''' </summary>
        Private dataFinalField As Date

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
        Public Property DataInicial() As Date
            Get
                ' DataType date makes XmlSerializer write only the calendar day as an xs:date
                ' value, so any time of day stored in the field is not sent.
                Return Me.dataInicialField
            End Get
            Set
                ' A value carrying a time, such as a day at 15:30, is stored as given here but
                ' comes back at midnight of that day after a round trip through XML.
                Me.dataInicialField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
        Public Property DataFinal() As Date
            Get
                ' Returns the stored Date by value; editing the returned copy does not change this
                ' object.
                Return Me.dataFinalField
            End Get
            Set
                ' Stored without range checks, like DataInicial.
                Me.dataFinalField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class ConsultarNfseServicoTomadoConsultarNfseServicoTomadoEnvioPeriodoCompetencia

        ''' <summary>
        ''' Same shape as the emission-period type above but a distinct class, so a period built as
        ''' one cannot be assigned where the other is expected without copying DataInicial and
        ''' DataFinal across.
        ''' </summary>
        Private dataInicialField As Date

        ''' <summary>
        ''' Like every Date field in this file, it defaults to Date.MinValue and is always written.
        ''' </summary>
        Private dataFinalField As Date

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
        Public Property DataInicial() As Date
            Get
                ' Serialized as xs:date, so only the day part reaches the request.
                Return Me.dataInicialField
            End Get
            Set
                ' Accepts any Date; the time part is dropped on serialization.
                Me.dataInicialField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
        Public Property DataFinal() As Date
            Get
                ' Returns a copy of the value-typed Date.
                Return Me.dataFinalField
            End Get
            Set
                ' No check against DataInicial is made here.
                Me.dataFinalField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class RecepcionarLoteRpsEnviarLoteRpsEnvio

        ''' <summary>
        ''' Holds the whole batch as one tcLoteRps; when it is Nothing the LoteRps element is
        ''' omitted and the envelope carries no batch.
        ''' </summary>
        Private loteRpsField As tcLoteRps

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property LoteRps() As tcLoteRps
            Get
                ' Returns the same tcLoteRps instance that was set, so changes made to it
                ' afterwards still appear in the request.
                Return Me.loteRpsField
            End Get
            Set
                ' Stored without validation.
                Me.loteRpsField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class RecepcionarLoteRpsSincronoEnviarLoteRpsSincronoEnvio

        ''' <summary>
        ''' Same content as the asynchronous batch request above but a separate class, so a batch
        ''' object prepared for one request type has to be assigned to this property explicitly to
        ''' be sent through the synchronous operation.
        ''' </summary>
        Private loteRpsField As tcLoteRps

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property LoteRps() As tcLoteRps
            Get
                ' Returns the stored batch by reference.
                Return Me.loteRpsField
            End Get
            Set
                ' Setting Nothing drops the LoteRps element.
                Me.loteRpsField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class ConsultarNfseFaixaResponse

        ''' <summary>
        ''' Unlike the anonymous types, this class is declared without AnonymousType, so it maps to
        ''' a named type in the ABRASF namespace; it wraps the anonymous reply type that carries the
        ''' range query result.
        ''' </summary>
        Private consultarNfseFaixaRespostaField As ConsultarNfseFaixaResponseConsultarNfseFaixaResposta

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ConsultarNfseFaixaResposta() As ConsultarNfseFaixaResponseConsultarNfseFaixaResposta
            Get
                ' Nothing when the reply has no ConsultarNfseFaixaResposta element.
                Return Me.consultarNfseFaixaRespostaField
            End Get
            Set
                ' Stores the reply object without copying it.
                Me.consultarNfseFaixaRespostaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class GerarNfse

        ''' <summary>
        ''' The outer GerarNfse type only wraps the anonymous GerarNfseEnvio element, so the
        ''' declaration to be generated is reached through GerarNfseEnvio.Rps.
        ''' </summary>
        Private gerarNfseEnvioField As GerarNfseGerarNfseEnvio

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property GerarNfseEnvio() As GerarNfseGerarNfseEnvio
            Get
                ' Returns the wrapped request object by reference.
                Return Me.gerarNfseEnvioField
            End Get
            Set
                ' When this is Nothing, the GerarNfseEnvio element is omitted and the request body
                ' is left empty.
                Me.gerarNfseEnvioField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class GerarNfseGerarNfseEnvio

        ''' <summary>
        ''' The single service declaration sent for generation; it is written as an unqualified Rps
        ''' child element.
        ''' </summary>
        Private rpsField As tcDeclaracaoPrestacaoServico

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Rps() As tcDeclaracaoPrestacaoServico
            Get
                ' Returns the declaration object itself, not a copy.
                Return Me.rpsField
            End Get
            Set
                ' No validation is done on assignment.
                Me.rpsField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class GerarNfseResponse

        ''' <summary>
        ''' Named-type wrapper around the generation reply; callers reach the messages through
        ''' GerarNfseResposta.ListaMensagemRetorno.
        ''' </summary>
        Private gerarNfseRespostaField As GerarNfseResponseGerarNfseResposta

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property GerarNfseResposta() As GerarNfseResponseGerarNfseResposta
            Get
                ' Nothing if the reply carries no GerarNfseResposta element.
                Return Me.gerarNfseRespostaField
            End Get
            Set
                ' Stores the reply by reference.
                Me.gerarNfseRespostaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class GerarNfseResponseGerarNfseResposta

        ''' <summary>
        ''' Messages come in a ListaMensagemRetorno wrapper with MensagemRetorno items, bound the
        ''' same way as in the RPS query reply.
        ''' </summary>
        Private listaMensagemRetornoField As tcMensagemRetorno()

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property ListaMensagemRetorno() As tcMensagemRetorno()
            Get
                ' May be Nothing when the reply has no message list, so test it before indexing.
                Return Me.listaMensagemRetornoField
            End Get
            Set
                ' Entries that are Nothing are left out when the object is serialized.
                Me.listaMensagemRetornoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class SubstituirNfse

        ''' <summary>
        ''' Wraps the anonymous SubstituirNfseEnvio element; the substitution data itself lives in
        ''' that inner type.
        ''' </summary>
        Private substituirNfseEnvioField As SubstituirNfseSubstituirNfseEnvio

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property SubstituirNfseEnvio() As SubstituirNfseSubstituirNfseEnvio
            Get
                ' Returns the inner request object by reference.
                Return Me.substituirNfseEnvioField
            End Get
            Set
                ' Setting Nothing omits the SubstituirNfseEnvio element from the request.
                Me.substituirNfseEnvioField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class SubstituirNfseSubstituirNfseEnvio
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class SubstituirNfseResponse

        ''' <summary>
        ''' Named-type wrapper whose only content is the substitution reply element.
        ''' </summary>
        Private substituirNfseRespostaField As SubstituirNfseResponseSubstituirNfseResposta

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property SubstituirNfseResposta() As SubstituirNfseResponseSubstituirNfseResposta
            Get
                ' Nothing when the reply has no SubstituirNfseResposta element.
                Return Me.substituirNfseRespostaField
            End Get
            Set
                ' Stored without copying.
                Me.substituirNfseRespostaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class SubstituirNfseResponseSubstituirNfseResposta

        ''' <summary>
        ''' Bound from a ListaMensagemRetorno wrapper of MensagemRetorno items; when the wrapper is
        ''' absent the field stays Nothing.
        ''' </summary>
        Private listaMensagemRetornoField As tcMensagemRetorno()

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)>  _
        Public Property ListaMensagemRetorno() As tcMensagemRetorno()
            Get
                ' Returns the array itself, so changing an entry changes this reply.
                Return Me.listaMensagemRetornoField
            End Get
            Set
                ' Nothing entries are skipped on write because IsNullable is false for the items.
                Me.listaMensagemRetornoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Partial Public Class ManifestType
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Partial Public Class SignaturePropertiesType
    End Class

End Namespace
