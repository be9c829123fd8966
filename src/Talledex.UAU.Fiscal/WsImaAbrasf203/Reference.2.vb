Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsImaAbrasf203

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class RecepcionarLoteRpsSincronoResponseEnviarLoteRpsSincronoResposta

        ''' <summary>
        ''' Kept as String because the element is typed nonNegativeInteger, which XmlSerializer
        ''' binds to text. The digits therefore pass through unchanged and no Integer range applies.
        ''' Form Unqualified reads and writes the element without a namespace, as it does for the
        ''' other children here.
        ''' </summary>
        Private numeroLoteField As String

        ''' <summary>
        ''' Meaningful only when dataRecebimentoFieldSpecified is True. If the reply has no
        ''' DataRecebimento element, this stays at Date.MinValue, and code that reads it without
        ''' checking the flag would treat that default as a real receipt date.
        ''' </summary>
        Private dataRecebimentoField As Date

        ''' <summary>
        ''' Follows the XmlSerializer Specified convention. When it is False the DataRecebimento
        ''' element is left out on write, and on read the serializer sets it to True only if the
        ''' element was present.
        ''' </summary>
        Private dataRecebimentoFieldSpecified As Boolean

        ''' <summary>
        ''' Reference-typed members are simply not assigned when their element is missing, so this
        ''' is Nothing for a reply without Protocolo rather than an empty string.
        ''' </summary>
        Private protocoloField As String

        ''' <summary>
        ''' Points to the nested anonymous class that carries the CompNfse entries and the alert
        ''' messages. It is Nothing when the reply has no ListaNfse element, so callers test it
        ''' before reading CompNfse.
        ''' </summary>
        Private listaNfseField As RecepcionarLoteRpsSincronoResponseEnviarLoteRpsSincronoRespostaListaNfse

        ''' <summary>
        ''' Typed as Object, so the serializer applies no tcMensagemRetorno shape to this content.
        ''' Callers must check the run-time type of the value before casting or reading it.
        ''' </summary>
        Private listaMensagemRetornoField As Object

        ''' <summary>
        ''' Unlike ListaMensagemRetorno, this list is strongly typed. Each entry comes from a
        ''' MensagemRetorno child inside a ListaMensagemRetornoLote wrapper element, as set by the
        ''' XmlArray and XmlArrayItem pair below.
        ''' </summary>
        Private listaMensagemRetornoLoteField() As tcMensagemRetornoLote

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="nonNegativeInteger")>  _
        Public Property NumeroLote() As String
            Get
                Return Me.numeroLoteField
            End Get
            Set
                Me.numeroLoteField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property DataRecebimento() As Date
            Get
                Return Me.dataRecebimentoField
            End Get
            Set
                Me.dataRecebimentoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DataRecebimentoSpecified() As Boolean
            Get
                ' Test this before trusting DataRecebimento. When building a reply graph by hand,
                ' set it to True after assigning the date, or the serializer silently drops
                ' DataRecebimento from the output.
                Return Me.dataRecebimentoFieldSpecified
            End Get
            Set
                ' Setting True without ever assigning DataRecebimento makes the serializer emit
                ' the Date.MinValue default as if it were a real value.
                Me.dataRecebimentoFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Protocolo() As String
            Get
                Return Me.protocoloField
            End Get
            Set
                Me.protocoloField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ListaNfse() As RecepcionarLoteRpsSincronoResponseEnviarLoteRpsSincronoRespostaListaNfse
            Get
                Return Me.listaNfseField
            End Get
            Set
                Me.listaNfseField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ListaMensagemRetorno() As Object
            Get
                Return Me.listaMensagemRetornoField
            End Get
            Set
                Me.listaMensagemRetornoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)> _
        Public Property ListaMensagemRetornoLote() As tcMensagemRetornoLote()
            Get
                ' Nothing when the ListaMensagemRetornoLote wrapper is absent from the reply.
                ' Because IsNullable is False on the items, a Nothing entry in the array is not
                ' written back as a nil MensagemRetorno element.
                Return Me.listaMensagemRetornoLoteField
            End Get
            Set
                Me.listaMensagemRetornoLoteField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class RecepcionarLoteRpsSincronoResponseEnviarLoteRpsSincronoRespostaListaNfse

        ''' <summary>
        ''' Bound with XmlElement rather than XmlArray, so CompNfse items repeat directly under
        ''' ListaNfse with no wrapper element around them. Changing this to XmlArray would no longer
        ''' match replies laid out that way.
        ''' </summary>
        Private compNfseField() As tcCompNfse

        ''' <summary>
        ''' Alert messages reuse the typed tcMensagemRetorno from the other namespace. They sit
        ''' inside a ListaMensagemAlertaRetorno wrapper, and each item is named MensagemRetorno.
        ''' </summary>
        Private listaMensagemAlertaRetornoField() As tcMensagemRetorno

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CompNfse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CompNfse() As tcCompNfse()
            Get
                Return Me.compNfseField
            End Get
            Set
                Me.compNfseField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)> _
        Public Property ListaMensagemAlertaRetorno() As tcMensagemRetorno()
            Get
                Return Me.listaMensagemAlertaRetornoField
            End Get
            Set
                Me.listaMensagemAlertaRetornoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcMensagemRetorno

        ''' <summary>
        ''' Codigo, Mensagem and Correcao are plain strings with no schema type checks. Each one is
        ''' an unqualified child element and is Nothing when that element is missing from the
        ''' message.
        ''' </summary>
        Private codigoField As String

        Private mensagemField As String

        ''' <summary>
        ''' Like the two fields above, this is left Nothing when the Correcao element is not sent;
        ''' it is not an empty string.
        ''' </summary>
        Private correcaoField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Mensagem() As String
            Get
                Return Me.mensagemField
            End Get
            Set
                Me.mensagemField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Correcao() As String
            Get
                Return Me.correcaoField
            End Get
            Set
                Me.correcaoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class RecepcionarLoteRpsSincrono

        ''' <summary>
        ''' The only child of the RecepcionarLoteRpsSincrono wrapper. When it is Nothing the element
        ''' is omitted, so the wrapper is serialized with no content at all.
        ''' </summary>
        Private enviarLoteRpsSincronoEnvioField As RecepcionarLoteRpsSincronoEnviarLoteRpsSincronoEnvio

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property EnviarLoteRpsSincronoEnvio() As RecepcionarLoteRpsSincronoEnviarLoteRpsSincronoEnvio
            Get
                Return Me.enviarLoteRpsSincronoEnvioField
            End Get
            Set
                Me.enviarLoteRpsSincronoEnvioField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcLoteRps

        ''' <summary>
        ''' Uses the same text binding as the response NumeroLote. The String type itself accepts
        ''' any text, so the caller supplies a digit string that fits nonNegativeInteger.
        ''' </summary>
        Private numeroLoteField As String

        ''' <summary>
        ''' Written as a nested, unqualified CpfCnpj element, using tcCpfCnpj's own serialization
        ''' attributes for its content.
        ''' </summary>
        Private cpfCnpjField As tcCpfCnpj

        ''' <summary>
        ''' A plain string element that is omitted from the output when Nothing, like the other
        ''' reference members of tcLoteRps.
        ''' </summary>
        Private inscricaoMunicipalField As String

        ''' <summary>
        ''' A value type with no Specified companion, so QuantidadeRps is always written, as 0 when
        ''' never set. Nothing here ties it to listaRpsField: with three declarations in ListaRps,
        ''' the caller must set 3 itself.
        ''' </summary>
        Private quantidadeRpsField As Integer

        ''' <summary>
        ''' Each declaration is written as an Rps element inside a ListaRps wrapper element. Because
        ''' IsNullable is False, a Nothing entry in the array is not emitted as a nil Rps element.
        ''' </summary>
        Private listaRpsField() As tcDeclaracaoPrestacaoServico

        ''' <summary>
        ''' Serialized as an Id attribute on the lote element rather than as a child element. A
        ''' Nothing value leaves the attribute out.
        ''' </summary>
        Private idField As String

        ''' <summary>
        ''' Becomes the lower-case versao attribute, which is also omitted when Nothing. The
        ''' attribute name comes from the property name, so renaming the property changes the XML
        ''' that is produced.
        ''' </summary>
        Private versaoField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="nonNegativeInteger")>  _
        Public Property NumeroLote() As String
            Get
                Return Me.numeroLoteField
            End Get
            Set
                Me.numeroLoteField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CpfCnpj() As tcCpfCnpj
            Get
                Return Me.cpfCnpjField
            End Get
            Set
                Me.cpfCnpjField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property InscricaoMunicipal() As String
            Get
                Return Me.inscricaoMunicipalField
            End Get
            Set
                Me.inscricaoMunicipalField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property QuantidadeRps() As Integer
            Get
                Return Me.quantidadeRpsField
            End Get
            Set
                Me.quantidadeRpsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         System.Xml.Serialization.XmlArrayItemAttribute("Rps", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=false)> _
        Public Property ListaRps() As tcDeclaracaoPrestacaoServico()
            Get
                Return Me.listaRpsField
            End Get
            Set
                Me.listaRpsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class RecepcionarLoteRpsResponse

        ''' <summary>
        ''' The only member of the RecepcionarLoteRps reply wrapper. It is Nothing if the reply body
        ''' lacks EnviarLoteRpsResposta.
        ''' </summary>
        Private enviarLoteRpsRespostaField As RecepcionarLoteRpsResponseEnviarLoteRpsResposta

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property EnviarLoteRpsResposta() As RecepcionarLoteRpsResponseEnviarLoteRpsResposta
            Get
                Return Me.enviarLoteRpsRespostaField
            End Get
            Set
                Me.enviarLoteRpsRespostaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class RecepcionarLoteRpsResponseEnviarLoteRpsResposta

        ''' <summary>
        ''' This reply class mirrors the synchronous resposta without ListaNfse and
        ''' ListaMensagemRetornoLote. Only the lote number, receipt date, protocol and untyped
        ''' messages come back through it.
        ''' </summary>
        Private numeroLoteField As String

        ''' <summary>
        ''' As in the synchronous reply, this date holds Date.MinValue unless
        ''' dataRecebimentoFieldSpecified reports that the element was present.
        ''' </summary>
        Private dataRecebimentoField As Date

        ''' <summary>
        ''' The XmlSerializer Specified companion for DataRecebimento: False omits the date on
        ''' write, and on read it becomes True only when the date element appears.
        ''' </summary>
        Private dataRecebimentoFieldSpecified As Boolean

        Private protocoloField As String

        ''' <summary>
        ''' Object-typed like its synchronous counterpart, so no typed message list is produced
        ''' here. Callers inspect the run-time type before use.
        ''' </summary>
        Private listaMensagemRetornoField As Object

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="nonNegativeInteger")>  _
        Public Property NumeroLote() As String
            Get
                Return Me.numeroLoteField
            End Get
            Set
                Me.numeroLoteField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property DataRecebimento() As Date
            Get
                Return Me.dataRecebimentoField
            End Get
            Set
                Me.dataRecebimentoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DataRecebimentoSpecified() As Boolean
            Get
                ' Callers must check this flag rather than compare DataRecebimento against a
                ' sentinel, because the serializer never marks an absent date any other way.
                Return Me.dataRecebimentoFieldSpecified
            End Get
            Set
                Me.dataRecebimentoFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Protocolo() As String
            Get
                Return Me.protocoloField
            End Get
            Set
                Me.protocoloField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ListaMensagemRetorno() As Object
            Get
                Return Me.listaMensagemRetornoField
            End Get
            Set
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
    Partial Public Class RecepcionarLoteRps

        ''' <summary>
        ''' The only child of the RecepcionarLoteRps request wrapper. The envelope graph assigned
        ''' here is exactly what the serializer writes as the request body.
        ''' </summary>
        Private enviarLoteRpsEnvioField As RecepcionarLoteRpsEnviarLoteRpsEnvio

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property EnviarLoteRpsEnvio() As RecepcionarLoteRpsEnviarLoteRpsEnvio
            Get
                Return Me.enviarLoteRpsEnvioField
            End Get
            Set
                Me.enviarLoteRpsEnvioField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class ConsultarNfseServicoTomadoResponse

        ''' <summary>
        ''' The only member of the ConsultarNfseServicoTomado reply wrapper. It is Nothing when the
        ''' expected resposta element is absent.
        ''' </summary>
        Private consultarNfseServicoTomadoRespostaField As ConsultarNfseServicoTomadoResponseConsultarNfseServicoTomadoResposta

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ConsultarNfseServicoTomadoResposta() As ConsultarNfseServicoTomadoResponseConsultarNfseServicoTomadoResposta
            Get
                Return Me.consultarNfseServicoTomadoRespostaField
            End Get
            Set
                Me.consultarNfseServicoTomadoRespostaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class ConsultarNfseServicoTomadoResponseConsultarNfseServicoTomadoResposta

        ''' <summary>
        ''' Holds the found NFS-e entries and ProximaPagina. It is Nothing when the reply carries no
        ''' ListaNfse element, for example when only messages come back.
        ''' </summary>
        Private listaNfseField As ConsultarNfseServicoTomadoResponseConsultarNfseServicoTomadoRespostaListaNfse

        ''' <summary>
        ''' Object-typed, so message content is not mapped to tcMensagemRetorno. Callers check the
        ''' run-time type before reading it.
        ''' </summary>
        Private listaMensagemRetornoField As Object

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ListaNfse() As ConsultarNfseServicoTomadoResponseConsultarNfseServicoTomadoRespostaListaNfse
            Get
                Return Me.listaNfseField
            End Get
            Set
                Me.listaNfseField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ListaMensagemRetorno() As Object
            Get
                Return Me.listaMensagemRetornoField
            End Get
            Set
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
    Partial Public Class ConsultarNfseServicoTomadoResponseConsultarNfseServicoTomadoRespostaListaNfse

        ''' <summary>
        ''' A flat XmlElement binding: the CompNfse items appear directly under ListaNfse, with no
        ''' wrapper element of their own.
        ''' </summary>
        Private compNfseField() As tcCompNfse

        ''' <summary>
        ''' Text bound as nonNegativeInteger, like the other numeric strings in this namespace. It
        ''' is Nothing when the reply has no ProximaPagina element.
        ''' </summary>
        Private proximaPaginaField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CompNfse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CompNfse() As tcCompNfse()
            Get
                Return Me.compNfseField
            End Get
            Set
                Me.compNfseField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="nonNegativeInteger")> _
        Public Property ProximaPagina() As String
            Get
                Return Me.proximaPaginaField
            End Get
            Set
                Me.proximaPaginaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class ConsultarNfseServicoTomado

        ''' <summary>
        ''' The only child of the ConsultarNfseServicoTomado request wrapper. The filled envelope
        ''' assigned here becomes the request body.
        ''' </summary>
        Private consultarNfseServicoTomadoEnvioField As ConsultarNfseServicoTomadoConsultarNfseServicoTomadoEnvio

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ConsultarNfseServicoTomadoEnvio() As ConsultarNfseServicoTomadoConsultarNfseServicoTomadoEnvio
            Get
                Return Me.consultarNfseServicoTomadoEnvioField
            End Get
            Set
                Me.consultarNfseServicoTomadoEnvioField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class ConsultarNfseServicoTomadoConsultarNfseServicoTomadoEnvio

        ''' <summary>
        ''' Every query criterion in this envelope is an optional reference member. Each one left
        ''' Nothing is omitted from the XML, so the request carries only the criteria the caller
        ''' fills in.
        ''' </summary>
        Private consulenteField As tcIdentificacaoConsulente

        ''' <summary>
        ''' Digit text for a nonNegativeInteger element, held as String. It is omitted from the
        ''' request when left Nothing.
        ''' </summary>
        Private numeroNfseField As String

        Private periodoEmissaoField As ConsultarNfseServicoTomadoConsultarNfseServicoTomadoEnvioPeriodoEmissao

        Private periodoCompetenciaField As ConsultarNfseServicoTomadoConsultarNfseServicoTomadoEnvioPeriodoCompetencia

        ''' <summary>
        ''' The Prestador, Tomador and Intermediario identifications are independent optional
        ''' elements. Setting one does not clear or require the others.
        ''' </summary>
        Private prestadorField As tcIdentificacaoPrestador

        Private tomadorField As tcIdentificacaoTomador

        Private intermediarioField As tcIdentificacaoIntermediario

        ''' <summary>
        ''' Another digit string bound to nonNegativeInteger. It is omitted when Nothing, which
        ''' leaves the Pagina element out of the request.
        ''' </summary>
        Private paginaField As String

        ''' <summary>
        ''' Unlike its siblings this member is written in the XML signature namespace rather than
        ''' as Unqualified.
        ''' </summary>
        Private signatureField As SignatureType

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Consulente() As tcIdentificacaoConsulente
            Get
                Return Me.consulenteField
            End Get
            Set
                Me.consulenteField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="nonNegativeInteger")> _
        Public Property NumeroNfse() As String
            Get
                Return Me.numeroNfseField
            End Get
            Set
                Me.numeroNfseField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property PeriodoEmissao() As ConsultarNfseServicoTomadoConsultarNfseServicoTomadoEnvioPeriodoEmissao
            Get
                Return Me.periodoEmissaoField
            End Get
            Set
                Me.periodoEmissaoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property PeriodoCompetencia() As ConsultarNfseServicoTomadoConsultarNfseServicoTomadoEnvioPeriodoCompetencia
            Get
                Return Me.periodoCompetenciaField
            End Get
            Set
                Me.periodoCompetenciaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Prestador() As tcIdentificacaoPrestador
            Get
                Return Me.prestadorField
            End Get
            Set
                Me.prestadorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Tomador() As tcIdentificacaoTomador
            Get
                Return Me.tomadorField
            End Get
            Set
                Me.tomadorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Intermediario() As tcIdentificacaoIntermediario
            Get
                Return Me.intermediarioField
            End Get
            Set
                Me.intermediarioField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="nonNegativeInteger")> _
        Public Property Pagina() As String
            Get
                Return Me.paginaField
            End Get
            Set
                Me.paginaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As SignatureType
            Get
                ' An unset signature simply omits the Signature element. A set value is serialized
                ' with SignatureType's own mapping.
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class tcIdentificacaoConsulente

        ''' <summary>
        ''' Serialized as a nested, unqualified CpfCnpj element inside Consulente.
        ''' </summary>
        Private cpfCnpjField As tcCpfCnpj

        ''' <summary>
        ''' A plain string element that is left out of the Consulente element when Nothing.
        ''' </summary>
        Private inscricaoMunicipalField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CpfCnpj() As tcCpfCnpj
            Get
                Return Me.cpfCnpjField
            End Get
            Set
                Me.cpfCnpjField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property InscricaoMunicipal() As String
            Get
                Return Me.inscricaoMunicipalField
            End Get
            Set
                Me.inscricaoMunicipalField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class ConsultarNfsePorRpsResponse

        ''' <summary>
        ''' The only member of the ConsultarNfsePorRps reply wrapper. Its type is also the type
        ''' returned by ConsultarNfsePorRpsCompletedEventArgs.Result.
        ''' </summary>
        Private consultarNfseRpsRespostaField As ConsultarNfsePorRpsResponseConsultarNfseRpsResposta

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ConsultarNfseRpsResposta() As ConsultarNfsePorRpsResponseConsultarNfseRpsResposta
            Get
                Return Me.consultarNfseRpsRespostaField
            End Get
            Set
                Me.consultarNfseRpsRespostaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
    Partial Public Class ConsultarNfsePorRps

        ''' <summary>
        ''' The only child of the ConsultarNfsePorRps request wrapper. Whatever envelope is assigned
        ''' here is written as the request body.
        ''' </summary>
        Private consultarNfseRpsEnvioField As ConsultarNfsePorRpsConsultarNfseRpsEnvio

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ConsultarNfseRpsEnvio() As ConsultarNfsePorRpsConsultarNfseRpsEnvio
            Get
                Return Me.consultarNfseRpsEnvioField
            End Get
            Set
                Me.consultarNfseRpsEnvioField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConsultarNfsePorRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the raw result array given to the constructor. Result reads only element 0 of it.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Declared Friend, so only code in the same assembly creates these arguments. The
        ''' exception and cancelled values go to the base class, which Result consults before it
        ''' touches results.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores Error, Cancelled and UserState, and RaiseExceptionIfNecessary
            ' reads them later.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As ConsultarNfsePorRpsResponseConsultarNfseRpsResposta
            Get
                ' Throws TargetInvocationException wrapping Error if the call failed, otherwise
                ' InvalidOperationException if it was cancelled. The cast below therefore runs
                ' only for a completed call.
                Me.RaiseExceptionIfNecessary
                ' Throws NullReferenceException if results is Nothing, IndexOutOfRangeException if
                ' the array is empty, and InvalidCastException if element 0 holds another type. A
                ' Nothing element 0 yields Nothing.
                Return CType(Me.results(0),ConsultarNfsePorRpsResponseConsultarNfseRpsResposta)
            End Get
        End Property
    End Class

End Namespace
