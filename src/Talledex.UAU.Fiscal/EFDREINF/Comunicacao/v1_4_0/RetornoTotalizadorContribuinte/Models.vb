' Maps a signed totalizer XML document to an object graph for XmlSerializer. Reinf is the root and
' holds one ReinfEvtTotalContrib plus a Signature in the XML signature namespace. The event is
' split into identification parts, a status and processing section typed by classes from
' Eventos.Classes.Tipos, and ReinfEvtTotalContribInfoTotalContrib, whose five lists hold repeated
' totals; RTom nests its own infoCRTom list. Every constructor pre-creates its child objects and
' lists, so a new or freshly read graph can be walked without null checks. Testing for Nothing
' therefore cannot show whether an element was missing from the input. Values are kept as text, so
' nothing here parses or rounds them.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v1_4_0.RetornoTotalizadorContribuinte

    ''' <summary>
    ''' XmlRoot names no element, so the root element takes the class name Reinf in this type's
    ''' namespace. IsNullable False means a Nothing root is not written as an xsi:nil element. A
    ''' different Reinf class exists in the RetornoTotalizadorEvento namespace, so the serializer
    ''' must be built for this one to read this layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_04_00"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_04_00", IsNullable:=False)>
    Public Class Reinf

        Private evtTotalContribField As ReinfEvtTotalContrib

        Private signatureField As Global.Talledex.UAU.Fiscal.Certificado.SignatureType

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property evtTotalContrib() As ReinfEvtTotalContrib
            Get
                Return Me.evtTotalContribField
            End Get
            Set(value As ReinfEvtTotalContrib)
                Me.evtTotalContribField = value
            End Set
        End Property

        ''' <summary>
        ''' Written in the XML signature namespace rather than the event namespace, and after
        ''' evtTotalContrib because of Order 1. An element with the same local name in the event
        ''' namespace would not bind here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#", Order:=1)>
        Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
            Get
                Return Me.signatureField
            End Get
            Set(value As Global.Talledex.UAU.Fiscal.Certificado.SignatureType)
                Me.signatureField = value
            End Set
        End Property

        ''' <summary>
        ''' Because an empty SignatureType is set here, serializing a new Reinf writes a Signature
        ''' element unless a caller first sets the property to Nothing. After reading input without
        ''' a signature, the property still holds this empty object.
        ''' </summary>
        Public Sub New()
            Me.signatureField = New Global.Talledex.UAU.Fiscal.Certificado.SignatureType()
            Me.evtTotalContribField = New ReinfEvtTotalContrib()
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_04_00")>
    Public Class ReinfEvtTotalContrib

        Private ideEventoField As ReinfEvtTotalContribIdeEvento

        Private ideContriField As ReinfEvtTotalContribIdeContri

        Private ideRecRetornoField As ReinfEvtTotalContribIdeRecRetorno

        ''' <summary>
        ''' Typed by TDadosProcessamentoEvento from Eventos.Classes.Tipos instead of a local class,
        ''' so the contents of infoRecEv follow that type's own mapping.
        ''' </summary>
        Private infoRecEvField As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TDadosProcessamentoEvento

        Private infoTotalContribField As ReinfEvtTotalContribInfoTotalContrib

        Private idField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property ideEvento() As ReinfEvtTotalContribIdeEvento
            Get
                Return Me.ideEventoField
            End Get
            Set(value As ReinfEvtTotalContribIdeEvento)
                Me.ideEventoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property ideContri() As ReinfEvtTotalContribIdeContri
            Get
                Return Me.ideContriField
            End Get
            Set(value As ReinfEvtTotalContribIdeContri)
                Me.ideContriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property ideRecRetorno() As ReinfEvtTotalContribIdeRecRetorno
            Get
                Return Me.ideRecRetornoField
            End Get
            Set(value As ReinfEvtTotalContribIdeRecRetorno)
                Me.ideRecRetornoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property infoRecEv() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TDadosProcessamentoEvento
            Get
                Return Me.infoRecEvField
            End Get
            Set(value As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TDadosProcessamentoEvento)
                Me.infoRecEvField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property infoTotalContrib() As ReinfEvtTotalContribInfoTotalContrib
            Get
                Return Me.infoTotalContribField
            End Get
            Set(value As ReinfEvtTotalContribInfoTotalContrib)
                Me.infoTotalContribField = value
            End Set
        End Property

        ''' <summary>
        ''' DataType ID makes id an attribute of schema type ID on this element, not a child
        ''' element. A Nothing value is simply not written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' All five sections are created here, so serializing a new instance writes every section
        ''' in Order 0 to 4, even the empty ones. Reading a document that lacks one of them, such as
        ''' ideRecRetorno, leaves the default object from here in place.
        ''' </summary>
        Public Sub New()
            Me.infoTotalContribField = New ReinfEvtTotalContribInfoTotalContrib()
            Me.infoRecEvField = New Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TDadosProcessamentoEvento()
            Me.ideRecRetornoField = New ReinfEvtTotalContribIdeRecRetorno()
            Me.ideContriField = New ReinfEvtTotalContribIdeContri()
            Me.ideEventoField = New ReinfEvtTotalContribIdeEvento()
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_04_00")>
    Public Class ReinfEvtTotalContribIdeContri

        Private tpInscField As Byte

        Private nrInscField As String

        ''' <summary>
        ''' tpInsc is a Byte, a value type, so it is always written, as 0 when never set. Reading
        ''' text outside 0 to 255, such as 256, makes deserialization fail rather than wrap.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property tpInsc() As Byte
            Get
                Return Me.tpInscField
            End Get
            Set(value As Byte)
                Me.tpInscField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a String, so a value such as 00123 keeps its leading zeros, which a numeric type
        ''' would drop.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property nrInsc() As String
            Get
                Return Me.nrInscField
            End Get
            Set(value As String)
                Me.nrInscField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_04_00")>
    Public Class ReinfEvtTotalContribIdeEvento

        Private perApurField As String

        ''' <summary>
        ''' perApur is stored as plain text; no format is checked or parsed here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property perApur() As String
            Get
                Return Me.perApurField
            End Get
            Set(value As String)
                Me.perApurField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_04_00")>
    Public Class ReinfEvtTotalContribIdeRecRetorno

        ''' <summary>
        ''' Uses Eventos.Classes.Tipos.TStatus, not the TStatus in the RetornoLoteEventos namespace,
        ''' although both have the same name. The constructor fills it, so its members can be read
        ''' without a null check.
        ''' </summary>
        Private ideStatusField As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property ideStatus() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus
            Get
                Return Me.ideStatusField
            End Get
            Set(value As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus)
                Me.ideStatusField = value
            End Set
        End Property

        Public Sub New()
            Me.ideStatusField = New Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus()
        End Sub
    End Class

    ''' <summary>
    ''' nrRecArqBase and indExistInfo come first. They are followed by five repeating groups that
    ''' have no wrapper elements, each written as a run of sibling elements in Order 2 to 6: every
    ''' RTom comes before any RPrest, then RRecRepAD, RComl and RCPRB.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_04_00")>
    Public Class ReinfEvtTotalContribInfoTotalContrib

        Private nrRecArqBaseField As String

        Private indExistInfoField As UInteger

        Private rTomField As List(Of ReinfEvtTotalContribInfoTotalContribRTom)

        Private rPrestField As List(Of ReinfEvtTotalContribInfoTotalContribRPrest)

        Private rRecRepADField As List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)

        Private rComlField As List(Of ReinfEvtTotalContribInfoTotalContribRComl)

        Private rCPRBField As List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property nrRecArqBase() As String
            Get
                Return Me.nrRecArqBaseField
            End Get
            Set(value As String)
                Me.nrRecArqBaseField = value
            End Set
        End Property

        ''' <summary>
        ''' A UInteger, so it is always written, as 0 when unset. Negative text such as -1 makes
        ''' deserialization fail.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property indExistInfo() As UInteger
            Get
                Return Me.indExistInfoField
            End Get
            Set(value As UInteger)
                Me.indExistInfoField = value
            End Set
        End Property

        ''' <summary>
        ''' The element name is given explicitly as RTom, so renaming this property keeps the XML
        ''' name. Members without an explicit name instead change their XML name along with the
        ''' property.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RTom", Order:=2)>
        Public Property RTom() As List(Of ReinfEvtTotalContribInfoTotalContribRTom)
            Get
                Return Me.rTomField
            End Get
            Set(value As List(Of ReinfEvtTotalContribInfoTotalContribRTom))
                Me.rTomField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RPrest", Order:=3)>
        Public Property RPrest() As List(Of ReinfEvtTotalContribInfoTotalContribRPrest)
            Get
                Return Me.rPrestField
            End Get
            Set(value As List(Of ReinfEvtTotalContribInfoTotalContribRPrest))
                Me.rPrestField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RRecRepAD", Order:=4)>
        Public Property RRecRepAD() As List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)
            Get
                Return Me.rRecRepADField
            End Get
            Set(value As List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD))
                Me.rRecRepADField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RComl", Order:=5)>
        Public Property RComl() As List(Of ReinfEvtTotalContribInfoTotalContribRComl)
            Get
                Return Me.rComlField
            End Get
            Set(value As List(Of ReinfEvtTotalContribInfoTotalContribRComl))
                Me.rComlField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RCPRB", Order:=6)>
        Public Property RCPRB() As List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)
            Get
                Return Me.rCPRBField
            End Get
            Set(value As List(Of ReinfEvtTotalContribInfoTotalContribRCPRB))
                Me.rCPRBField = value
            End Set
        End Property

        ''' <summary>
        ''' Empty lists write no elements, so a new instance serializes with none of the five groups
        ''' present. When reading, items are added into these same lists.
        ''' </summary>
        Public Sub New()
            Me.rCPRBField = New List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)()
            Me.rComlField = New List(Of ReinfEvtTotalContribInfoTotalContribRComl)()
            Me.rRecRepADField = New List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)()
            Me.rPrestField = New List(Of ReinfEvtTotalContribInfoTotalContribRPrest)()
            Me.rTomField = New List(Of ReinfEvtTotalContribInfoTotalContribRTom)()
        End Sub
    End Class

    ''' <summary>
    ''' Holds three text members in Order 0 to 2. The same three-member pattern repeats in RCPRB,
    ''' RRecRepAD and the infoCRTom items of RTom.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_04_00")>
    Public Class ReinfEvtTotalContribInfoTotalContribRComl

        Private cRComlField As String

        Private vlrCRComlField As String

        Private vlrCRComlSuspField As String

        ''' <summary>
        ''' The element name comes from the property, not the private field, so this element is
        ''' CRComl with a capital C even though the backing field begins with a lower-case c.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CRComl() As String
            Get
                Return Me.cRComlField
            End Get
            Set(value As String)
                Me.cRComlField = value
            End Set
        End Property

        ''' <summary>
        ''' The vlr members are Strings, so text such as 1234.56 round-trips exactly, with no
        ''' culture conversion or rounding. Any arithmetic requires the caller to parse the text
        ''' first.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrCRComl() As String
            Get
                Return Me.vlrCRComlField
            End Get
            Set(value As String)
                Me.vlrCRComlField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrCRComlSusp() As String
            Get
                Return Me.vlrCRComlSuspField
            End Get
            Set(value As String)
                Me.vlrCRComlSuspField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same layout as RComl. Each list item becomes one RCPRB element directly inside
    ''' infoTotalContrib.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_04_00")>
    Public Class ReinfEvtTotalContribInfoTotalContribRCPRB

        Private cRCPRBField As String

        Private vlrCRCPRBField As String

        Private vlrCRCPRBSuspField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CRCPRB() As String
            Get
                Return Me.cRCPRBField
            End Get
            Set(value As String)
                Me.cRCPRBField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrCRCPRB() As String
            Get
                Return Me.vlrCRCPRBField
            End Get
            Set(value As String)
                Me.vlrCRCPRBField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrCRCPRBSusp() As String
            Get
                Return Me.vlrCRCPRBSuspField
            End Get
            Set(value As String)
                Me.vlrCRCPRBSuspField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Seven members in fixed order: a Byte, then six text members that are kept verbatim like the
    ''' other vlr members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_04_00")>
    Public Class ReinfEvtTotalContribInfoTotalContribRPrest

        Private tpInscTomadorField As Byte

        Private nrInscTomadorField As String

        Private vlrTotalBaseRetField As String

        Private vlrTotalRetPrincField As String

        Private vlrTotalRetAdicField As String

        Private vlrTotalNRetPrincField As String

        Private vlrTotalNRetAdicField As String

        ''' <summary>
        ''' As with tpInsc, this Byte is always written, as 0 when unset, and text above 255 fails
        ''' the read.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property tpInscTomador() As Byte
            Get
                Return Me.tpInscTomadorField
            End Get
            Set(value As Byte)
                Me.tpInscTomadorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property nrInscTomador() As String
            Get
                Return Me.nrInscTomadorField
            End Get
            Set(value As String)
                Me.nrInscTomadorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me.vlrTotalBaseRetField
            End Get
            Set(value As String)
                Me.vlrTotalBaseRetField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property vlrTotalRetPrinc() As String
            Get
                Return Me.vlrTotalRetPrincField
            End Get
            Set(value As String)
                Me.vlrTotalRetPrincField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property vlrTotalRetAdic() As String
            Get
                Return Me.vlrTotalRetAdicField
            End Get
            Set(value As String)
                Me.vlrTotalRetAdicField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property vlrTotalNRetPrinc() As String
            Get
                Return Me.vlrTotalNRetPrincField
            End Get
            Set(value As String)
                Me.vlrTotalNRetPrincField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
        Public Property vlrTotalNRetAdic() As String
            Get
                Return Me.vlrTotalNRetAdicField
            End Get
            Set(value As String)
                Me.vlrTotalNRetAdicField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same three-member layout as RComl, written as repeated RRecRepAD elements after all RPrest
    ''' elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_04_00")>
    Public Class ReinfEvtTotalContribInfoTotalContribRRecRepAD

        Private cRRecRepADField As String

        Private vlrCRRecRepADField As String

        Private vlrCRRecRepADSuspField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CRRecRepAD() As String
            Get
                Return Me.cRRecRepADField
            End Get
            Set(value As String)
                Me.cRRecRepADField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrCRRecRepAD() As String
            Get
                Return Me.vlrCRRecRepADField
            End Get
            Set(value As String)
                Me.vlrCRRecRepADField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrCRRecRepADSusp() As String
            Get
                Return Me.vlrCRRecRepADSuspField
            End Get
            Set(value As String)
                Me.vlrCRRecRepADSuspField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The only group with nested repetition. For example, an RTom with two infoCRTom entries
    ''' serializes as cnpjPrestador, CNO and vlrTotalBaseRet, followed by two sibling infoCRTom
    ''' elements inside that RTom.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_04_00")>
    Public Class ReinfEvtTotalContribInfoTotalContribRTom

        Private cnpjPrestadorField As String

        Private cNOField As String

        Private vlrTotalBaseRetField As String

        Private infoCRTomField As List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom)

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property cnpjPrestador() As String
            Get
                Return Me.cnpjPrestadorField
            End Get
            Set(value As String)
                Me.cnpjPrestadorField = value
            End Set
        End Property

        ''' <summary>
        ''' The element is spelled CNO in capitals, matching the property rather than the field cNO.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property CNO() As String
            Get
                Return Me.cNOField
            End Get
            Set(value As String)
                Me.cNOField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me.vlrTotalBaseRetField
            End Get
            Set(value As String)
                Me.vlrTotalBaseRetField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("infoCRTom", Order:=3)>
        Public Property infoCRTom() As List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom)
            Get
                Return Me.infoCRTomField
            End Get
            Set(value As List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom))
                Me.infoCRTomField = value
            End Set
        End Property

        ''' <summary>
        ''' Created up front, so a read adds into this list and callers can append entries without a
        ''' null check.
        ''' </summary>
        Public Sub New()
            Me.infoCRTomField = New List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom)()
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_04_00")>
    Public Class ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom

        Private cRTomField As String

        Private vlrCRTomField As String

        Private vlrCRTomSuspField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CRTom() As String
            Get
                Return Me.cRTomField
            End Get
            Set(value As String)
                Me.cRTomField = value
            End Set
        End Property

        ''' <summary>
        ''' XML names are case-sensitive, so VlrCRTom and VlrCRTomSusp bind only to elements spelled
        ''' with a capital V, unlike the lower-case vlr names in the sibling classes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property VlrCRTom() As String
            Get
                Return Me.vlrCRTomField
            End Get
            Set(value As String)
                Me.vlrCRTomField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property VlrCRTomSusp() As String
            Get
                Return Me.vlrCRTomSuspField
            End Get
            Set(value As String)
                Me.vlrCRTomSuspField = value
            End Set
        End Property
    End Class

End Namespace
