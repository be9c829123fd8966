' Maps a lot-return XML document. Reinf is the document element and holds one
' ReinfRetornoLoteEventos. That object carries the transmitter id, a status block, a list of
' returned events and an id attribute. The status block gives a code, a description and a wrapped
' list of occurrences, each with a type, location, code and description. Every reference field in
' these classes is created at construction, so a freshly built Reinf can be navigated down to
' status or evento without Nothing checks. TRegistroOcorrencias carries the same occurrence type
' as a flat list of repeated elements.
Namespace EFDREINF.Comunicacao.v2_1_2.RetornoLoteEventos
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_02"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_02", IsNullable:=False)> _
    Public Class Reinf

        Private retornoLoteEventosField As New ReinfRetornoLoteEventos

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property retornoLoteEventos() As ReinfRetornoLoteEventos
            Get
                Return Me.retornoLoteEventosField
            End Get
            Set(ByVal value As ReinfRetornoLoteEventos)
                Me.retornoLoteEventosField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This type is not anonymous and has its own XmlRoot with IsNullable True, so it can also be
    ''' serialized alone as a document. When it is reached through the status property, its element
    ''' name comes from that property instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_02"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_02", IsNullable:=True)> _
    Public Class ReinfEvtTotalIdeRecRetornoIdeStatus

        ''' <summary>
        ''' cdStatus is kept as text, so checking it against a numeric code means comparing strings
        ''' or parsing them first.
        ''' </summary>
        Private cdStatusField As String

        Private descRetornoField As String

        ''' <summary>
        ''' Created empty, so adding occurrences needs no setup. An empty but non-Nothing list still
        ''' writes an empty dadosRegistroOcorrenciaLote wrapper element.
        ''' </summary>
        Private dadosRegistroOcorrenciaLoteField As New List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs)

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property cdStatus() As String
            Get
                Return Me.cdStatusField
            End Get
            Set(ByVal value As String)
                Me.cdStatusField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property descRetorno() As String
            Get
                Return Me.descRetornoField
            End Get
            Set(ByVal value As String)
                Me.descRetornoField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlArray makes dadosRegistroOcorrenciaLote a wrapper element, and each item inside it is
        ''' written as an element named ocorrencias. Order 2 places the wrapper after cdStatus and
        ''' descRetorno.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=2), System.Xml.Serialization.XmlArrayItemAttribute("ocorrencias", IsNullable:=False)> _
        Public Property dadosRegistroOcorrenciaLote() As List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs)
            Get
                Return Me.dadosRegistroOcorrenciaLoteField
            End Get
            Set(ByVal value As List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs))
                Me.dadosRegistroOcorrenciaLoteField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Each instance is one occurrence in the status list. Its four elements are read and written
    ''' in Order 0 to 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_02")> _
    Public Class ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs

        Private tipoField As String

        Private localizacaoErroAvisoField As String

        Private codigoField As String

        Private descricaoField As String

        ''' <summary>
        ''' tipo is integer-typed in the XML but held as a String. The occurrence class in the
        ''' asynchronous return holds its tipo as Byte instead, so code shared between the two needs
        ''' a conversion.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=0)> _
        Public Property tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set(ByVal value As String)
                Me.tipoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property localizacaoErroAviso() As String
            Get
                Return Me.localizacaoErroAvisoField
            End Get
            Set(ByVal value As String)
                Me.localizacaoErroAvisoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set(ByVal value As String)
                Me.codigoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property descricao() As String
            Get
                Return Me.descricaoField
            End Get
            Set(ByVal value As String)
                Me.descricaoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Its three element members are created eagerly and keep Order 0 to 2. Because id is an
    ''' attribute, it sits outside that element sequence and needs no Order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_02")> _
    Public Class ReinfRetornoLoteEventos

        Private ideTransmissorField As New TIdeTransmissor

        ''' <summary>
        ''' Shares its type with the standalone status document class, so a change to
        ''' ReinfEvtTotalIdeRecRetornoIdeStatus affects both uses.
        ''' </summary>
        Private statusField As New ReinfEvtTotalIdeRecRetornoIdeStatus

        Private retornoEventosField As New ReinfRetornoLoteEventosRetornoEventos

        Private idField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property ideTransmissor() As TIdeTransmissor
            Get
                Return Me.ideTransmissorField
            End Get
            Set(ByVal value As TIdeTransmissor)
                Me.ideTransmissorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property status() As ReinfEvtTotalIdeRecRetornoIdeStatus
            Get
                Return Me.statusField
            End Get
            Set(ByVal value As ReinfEvtTotalIdeRecRetornoIdeStatus)
                Me.statusField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property retornoEventos() As ReinfRetornoLoteEventosRetornoEventos
            Get
                Return Me.retornoEventosField
            End Get
            Set(ByVal value As ReinfRetornoLoteEventosRetornoEventos)
                Me.retornoEventosField = value
            End Set
        End Property

        ''' <summary>
        ''' DataType ID makes this an xs:ID attribute. xs:ID values must be NCNames: one starting
        ''' with a letter is valid, one starting with a digit is not.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(ByVal value As String)
                Me.idField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' evento uses XmlElement rather than XmlArray. Each TArquivoReinf is therefore written as a
    ''' repeated evento element directly inside retornoEventos, with no extra wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_02")> _
    Public Class ReinfRetornoLoteEventosRetornoEventos

        Private eventoField As New List(Of TArquivoReinf)

        <System.Xml.Serialization.XmlElementAttribute("evento", Order:=0)> _
        Public Property evento() As List(Of TArquivoReinf)
            Get
                Return Me.eventoField
            End Get
            Set(ByVal value As List(Of TArquivoReinf))
                Me.eventoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds only the transmitter id string, written as the IdTransmissor element. The element name
    ''' follows the property's capital I.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_02"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_02", IsNullable:=True)> _
    Public Class TIdeTransmissor

        Private idTransmissorField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property IdTransmissor() As String
            Get
                Return Me.idTransmissorField
            End Get
            Set(ByVal value As String)
                Me.idTransmissorField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Uses XmlElement rather than XmlArray, so each occurrence is a repeated ocorrencias element
    ''' directly inside this type. This differs from dadosRegistroOcorrenciaLote, which wraps its
    ''' items.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_02"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_02", IsNullable:=True)> _
    Public Class TRegistroOcorrencias
        Private ocorrenciasField As New List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs)

        <System.Xml.Serialization.XmlElementAttribute("ocorrencias", Order:=0)> _
        Public Property ocorrencias() As List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs)
            Get
                Return Me.ocorrenciasField
            End Get
            Set(ByVal value As List(Of ReinfEvtTotalIdeRecRetornoIdeStatusRegOcorrs))
                Me.ocorrenciasField = value
            End Set
        End Property
    End Class
End Namespace
