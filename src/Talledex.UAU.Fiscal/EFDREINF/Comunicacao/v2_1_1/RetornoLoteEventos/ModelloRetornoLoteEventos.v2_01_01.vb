' Maps the reply to a batch of EFD-Reinf events (XML namespace retornoLoteEventos/v2_01_01) onto
' classes that XmlSerializer can read and write. Reinf is the root and holds a
' ReinfRetornoLoteEventos with three parts: the transmitter, the batch status, and the per-event
' results. The status carries a code, a description and a wrapped list of occurrences. Each event
' result is a TArquivoReinf, which keeps its inner XML as an untouched XmlElement together with
' its id. The classes hold no logic beyond field access. Every class-typed and list field except
' TArquivoReinf.Any starts as a new instance, so a fresh or partly read reply can be walked
' without null checks unless a setter is given Nothing.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.Certificado

Namespace EFDREINF.Comunicacao.v2_1_1.RetornoLoteEventos
    ''' <summary>
    ''' Root element named Reinf in the retornoLoteEventos namespace. IsNullable:=False means that
    ''' serializing Nothing as the root writes no xsi:nil placeholder. AnonymousType:=True means
    ''' that no named schema type is emitted for it.
    ''' </summary>
    <Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_01"), _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_01", IsNullable:=False)> _
    Public Class Reinf

        ''' <summary>
        ''' Starts as a new instance, so a Reinf built in code serializes with a retornoLoteEventos
        ''' element already present. When the element is missing on read, this default stays instead
        ''' of Nothing.
        ''' </summary>
        Private retornoLoteEventosField As ReinfRetornoLoteEventos = New ReinfRetornoLoteEventos

        ''' <summary>
        ''' XmlSerializer requires Order on every element member of a class once any member uses it,
        ''' or it throws when the serializer is built. A new element property added here must also
        ''' get an Order value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(order:=0)>
        Public Property retornoLoteEventos() As ReinfRetornoLoteEventos
            Get
                Return Me.retornoLoteEventosField
            End Get
            Set(ByVal value As ReinfRetornoLoteEventos)
                Me.retornoLoteEventosField = value
            End Set
        End Property
    End Class

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_01")> _
    Public Class ReinfRetornoLoteEventos

        ''' <summary>
        ''' VB names are case-insensitive, so TIDETRANSMISSOR binds to the TIdeTransmissor class
        ''' declared in this namespace.
        ''' </summary>
        Private ideTransmissorField As TIDETRANSMISSOR = New TIDETRANSMISSOR

        ''' <summary>
        ''' Reuses ReinfEvtTotalIdeRecRetornoIdeStatus for the batch-level status. That type's code,
        ''' description and occurrence list are written as the children of &lt;status&gt;.
        ''' </summary>
        Private statusField As ReinfEvtTotalIdeRecRetornoIdeStatus = New ReinfEvtTotalIdeRecRetornoIdeStatus

        Private retornoEventosField As ReinfRetornoLoteEventosRetornoEventos = New ReinfRetornoLoteEventosRetornoEventos

        Private idField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property ideTransmissor() As TIDETRANSMISSOR
            Get
                Return ideTransmissorField
            End Get
            Set(ByVal value As TIDETRANSMISSOR)
                ideTransmissorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property status() As ReinfEvtTotalIdeRecRetornoIdeStatus
            Get
                Return statusField
            End Get
            Set(ByVal value As ReinfEvtTotalIdeRecRetornoIdeStatus)
                statusField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property retornoEventos() As ReinfRetornoLoteEventosRetornoEventos
            Get
                Return retornoEventosField
            End Get
            Set(ByVal value As ReinfRetornoLoteEventosRetornoEventos)
                retornoEventosField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute typed xs:ID, not as an element, so it sits outside the Order
        ''' sequence. It is left Nothing until set or read; a Nothing attribute is omitted on write.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return idField
            End Get
            Set(ByVal value As String)
                idField = value
            End Set
        End Property
    End Class


    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_01")> _
    Public Class ReinfRetornoLoteEventosRetornoEventos

        ''' <summary>
        ''' Pre-created list, so a reply with no events reads as an empty list rather than Nothing.
        ''' </summary>
        Private eventoField As System.Collections.Generic.List(Of TArquivoReinf) = New System.Collections.Generic.List(Of TArquivoReinf)

        ''' <summary>
        ''' XmlElement on a list gives flat repetition: three results become three sibling
        ''' &lt;evento&gt; elements directly under &lt;retornoEventos&gt;, with no extra wrapper. An
        ''' empty list writes nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("evento", Order:=0)>
        Public Property evento() As System.Collections.Generic.List(Of TArquivoReinf)
            Get
                Return Me.eventoField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of TArquivoReinf))
                Me.eventoField = value
            End Set
        End Property
    End Class

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_01"), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_01", IsNullable:=True)> _
    Public Class TArquivoReinf

        ''' <summary>
        ''' Holds the event's inner element exactly as received, so its content can be parsed
        ''' separately with whatever model fits its namespace.
        ''' </summary>
        Private anyField As System.Xml.XmlElement

        Private idField As String

        ''' <summary>
        ''' XmlAnyElement binds a child element that no other member claims. Because the property is
        ''' a single XmlElement rather than an array, it stores one such element per evento.
        ''' </summary>
        <XmlAnyElementAttribute(Order:=0)>
        Public Property Any() As System.Xml.XmlElement
            Get
                Return Me.anyField
            End Get
            Set(ByVal value As System.Xml.XmlElement)
                Me.anyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(ByVal value As String)
                Me.idField = value
            End Set
        End Property
    End Class

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_01"), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_01", IsNullable:=True)> _
    Public Class TIdeTransmissor

        ''' <summary>
        ''' Plain text. A Nothing value writes no IdTransmissor element.
        ''' </summary>
        Private idTransmissorField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property IdTransmissor() As String
            Get
                Return Me.idTransmissorField
            End Get
            Set(ByVal value As String)
                Me.idTransmissorField = value
            End Set
        End Property
    End Class

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_01"), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_01", IsNullable:=True)> _
    Public Class TRegistroOcorrencias

        ''' <summary>
        ''' XmlElement here gives flat repetition: each item becomes its own &lt;ocorrencias&gt;
        ''' sibling. The status class below instead wraps its items in a
        ''' &lt;dadosRegistroOcorrenciaLote&gt; element.
        ''' </summary>
        Private ocorrenciasField As System.Collections.Generic.List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs) = New System.Collections.Generic.List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs)

        <System.Xml.Serialization.XmlElementAttribute("ocorrencias", Order:=0)>
        Public Property ocorrencias() As System.Collections.Generic.List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs)
            Get
                Return Me.ocorrenciasField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs))
                Me.ocorrenciasField = value
            End Set
        End Property
    End Class

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_01")> _
    Public Class ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs

        Private tipoField As String

        Private localizacaoErroAvisoField As String

        Private codigoField As String

        Private descricaoField As String

        ''' <summary>
        ''' Declared as xs:integer in the XML but kept as a String, so the value is never parsed
        ''' into a number. A tipo of "1" must be compared as text, and leading zeros or signs pass
        ''' through unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=0)>
        Public Property tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set(ByVal value As String)
                Me.tipoField = value
            End Set
        End Property

        ''' <summary>
        ''' tipo, localizacaoErroAviso, codigo and descricao are all read and written in this fixed
        ''' order. A Nothing value simply omits its element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property localizacaoErroAviso() As String
            Get
                Return Me.localizacaoErroAvisoField
            End Get
            Set(ByVal value As String)
                Me.localizacaoErroAvisoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set(ByVal value As String)
                Me.codigoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property descricao() As String
            Get
                Return Me.descricaoField
            End Get
            Set(ByVal value As String)
                Me.descricaoField = value
            End Set
        End Property
    End Class

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_01"), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_01", IsNullable:=True)> _
    Public Class ReinfEvtTotalIdeRecRetornoIdeStatus

        ''' <summary>
        ''' The status code stays a String, so any numeric test on it needs an explicit conversion
        ''' by the caller.
        ''' </summary>
        Private cdStatusField As String

        Private descRetornoField As String

        Private dadosRegistroOcorrenciaLoteField As System.Collections.Generic.List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs) = New System.Collections.Generic.List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs)

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property cdStatus() As String
            Get
                Return cdStatusField
            End Get
            Set(ByVal value As String)
                cdStatusField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property descRetorno() As String
            Get
                Return descRetornoField
            End Get
            Set(ByVal value As String)
                descRetornoField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlArray plus XmlArrayItem gives a wrapped list. Two items write
        ''' &lt;dadosRegistroOcorrenciaLote&gt;&lt;ocorrencias/&gt;&lt;ocorrencias/&gt;&lt;/dadosRegistroOcorrenciaLote&gt;,
        ''' and an empty list writes an empty wrapper element. Setting the list to Nothing omits the
        ''' wrapper entirely. IsNullable:=False means that Nothing items inside the list are skipped
        ''' rather than written as nil.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=2),
         System.Xml.Serialization.XmlArrayItemAttribute("ocorrencias", IsNullable:=False)>
        Public Property dadosRegistroOcorrenciaLote() As System.Collections.Generic.List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs)
            Get
                Return dadosRegistroOcorrenciaLoteField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs))
                dadosRegistroOcorrenciaLoteField = value
            End Set
        End Property
    End Class

End Namespace
