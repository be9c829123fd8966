' Defines the object model that XmlSerializer maps onto the Reinf evtRet return document in the
' v2_01_01 schema namespace. Reinf is the root and holds one ReinfEvtRet plus an XML digital
' signature. ReinfEvtRet nests the period, contributor, return status, receipt and totals blocks,
' each as its own class. The classes carry no logic: data moves in or out only through
' XmlSerializer reading or writing the public properties, and the Order values fix the element
' sequence. Constructors and field initializers create the nested blocks up front, so a
' deserialized tree holds default instances rather than Nothing where the XML omits a block.
Imports System.Web.Services
Imports System.ComponentModel
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System.Xml
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Comunicacao.v2_1_1.RetornoEvento

    ''' <summary>
    ''' Serialization root: XmlRoot names the top element Reinf in the evtRet namespace, and
    ''' IsNullable False means a Nothing root is not written as an xsi:nil element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01", IsNullable:=False)> _
    Public Class Reinf
        Private evtRetField As ReinfEvtRet
        ''' <summary>
        ''' Starts as a new SignatureType instead of Nothing, so XmlSerializer writes a Signature
        ''' element for a freshly built Reinf unless a caller sets the property to Nothing first.
        ''' </summary>
        Private signatureField As Global.Talledex.UAU.Fiscal.Certificado.SignatureType = New Global.Talledex.UAU.Fiscal.Certificado.SignatureType

        Public Sub New()
            MyBase.New()
            ' XmlSerializer calls this constructor and then replaces evtRet only if the element is
            ' present, so a document without evtRet still yields a non-null empty ReinfEvtRet.
            Me.evtRetField = New ReinfEvtRet()
        End Sub

        ''' <summary>
        ''' Once any element member of a class has an Order, XmlSerializer requires every element
        ''' member of that class to have one, otherwise it throws when the serializer is built; keep
        ''' this rule when adding properties.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property evtRet() As ReinfEvtRet
            Get
                Return Me.evtRetField
            End Get
            Set(ByVal value As ReinfEvtRet)
                Me.evtRetField = value
            End Set
        End Property

        ''' <summary>
        ''' Recebe ou Retorna Dados Inseridos na Assinatura XML
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#", Order:=1)> _
        Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
            Get
                Return Me.signatureField
            End Get
            Set(ByVal value As Global.Talledex.UAU.Fiscal.Certificado.SignatureType)
                Me.signatureField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' AnonymousType True maps this class to the inline complex type of the evtRet element, so its
    ''' own name is not written to the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")> _
    Public Class ReinfEvtRet
        Private ideEventoField As ReinfEvtRetIdeEvento
        Private ideContriField As ReinfEvtRetIdeContri
        Private ideRecRetornoField As ReinfEvtRetIdeRecRetorno
        Private infoRecEvField As ReinfEvtRetInfoRecEv
        Private infoTotalField As ReinfEvtRetInfoTotal
        Private idField As String

        ''' <summary>
        ''' Pre-creates all five child blocks, so reading ReinfEvtRet.infoRecEv.hash after
        ''' deserialization gives Nothing, not an exception, when infoRecEv is missing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.infoTotalField = New ReinfEvtRetInfoTotal()
            Me.infoRecEvField = New ReinfEvtRetInfoRecEv()
            Me.ideRecRetornoField = New ReinfEvtRetIdeRecRetorno()
            Me.ideContriField = New ReinfEvtRetIdeContri()
            Me.ideEventoField = New ReinfEvtRetIdeEvento()
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property ideEvento() As ReinfEvtRetIdeEvento
            Get
                Return Me.ideEventoField
            End Get
            Set(ByVal value As ReinfEvtRetIdeEvento)
                Me.ideEventoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property ideContri() As ReinfEvtRetIdeContri
            Get
                Return Me.ideContriField
            End Get
            Set(ByVal value As ReinfEvtRetIdeContri)
                Me.ideContriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property ideRecRetorno() As ReinfEvtRetIdeRecRetorno
            Get
                Return Me.ideRecRetornoField
            End Get
            Set(ByVal value As ReinfEvtRetIdeRecRetorno)
                Me.ideRecRetornoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property infoRecEv() As ReinfEvtRetInfoRecEv
            Get
                Return Me.infoRecEvField
            End Get
            Set(ByVal value As ReinfEvtRetInfoRecEv)
                Me.infoRecEvField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property infoTotal() As ReinfEvtRetInfoTotal
            Get
                Return Me.infoTotalField
            End Get
            Set(ByVal value As ReinfEvtRetInfoTotal)
                Me.infoTotalField = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as an attribute, not a child element; DataType ID maps it to the schema's
        ''' xs:ID type, whose values are unique names within one XML document.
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")> _
    Public Class ReinfEvtRetIdeEvento
        Private perApurField As String

        ''' <summary>
        ''' Kept as String with DataType gYearMonth, so the year-month text such as YYYY-MM passes
        ''' through unchanged instead of being parsed into a Date.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="gYearMonth", Order:=0)> _
        Public Property perApur() As String
            Get
                Return Me.perApurField
            End Get
            Set(ByVal value As String)
                Me.perApurField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")> _
    Public Class ReinfEvtRetIdeContri
        ''' <summary>
        ''' A Byte value type defaults to 0 when the element is absent; element text that is not a
        ''' whole number from 0 to 255 makes deserialization fail.
        ''' </summary>
        Private tpInscField As Byte
        ''' <summary>
        ''' Kept as String, so any leading zeros in the element text are preserved.
        ''' </summary>
        Private nrInscField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property tpInsc() As Byte
            Get
                Return Me.tpInscField
            End Get
            Set(ByVal value As Byte)
                Me.tpInscField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property nrInsc() As String
            Get
                Return Me.nrInscField
            End Get
            Set(ByVal value As String)
                Me.nrInscField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The only content of this block is the status object, whose type comes from the shared Tipos
    ''' namespace imported above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")> _
    Public Class ReinfEvtRetIdeRecRetorno
        ''' <summary>
        ''' Initialized inline because this class has no constructor, so ideStatus is never Nothing
        ''' after deserialization unless explicitly set.
        ''' </summary>
        Private ideStatusField As TStatus = New TStatus

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property ideStatus() As TStatus
            Get
                Return Me.ideStatusField
            End Get
            Set(ByVal value As TStatus)
                Me.ideStatusField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_01")> _
    Public Class ReinfEvtRetInfoRecEv
        Private nrProtLoteField As String
        ''' <summary>
        ''' Maps to xs:dateTime; when the element is missing the field keeps Date's default value,
        ''' Date.MinValue, so check for that before treating it as a real processing time.
        ''' </summary>
        Private dhProcessField As Date
        Private tpEvField As String
        Private idEvField As String
        Private hashField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property nrProtLote() As String
            Get
                Return Me.nrProtLoteField
            End Get
            Set(ByVal value As String)
                Me.nrProtLoteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property dhProcess() As Date
            Get
                Return Me.dhProcessField
            End Get
            Set(ByVal value As Date)
                Me.dhProcessField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property tpEv() As String
            Get
                Return Me.tpEvField
            End Get
            Set(ByVal value As String)
                Me.tpEvField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property idEv() As String
            Get
                Return Me.idEvField
            End Get
            Set(ByVal value As String)
                Me.idEvField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain string with no DataType, so the text is taken as-is with no base64 decoding or
        ''' length check.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property hash() As String
            Get
                Return Me.hashField
            End Get
            Set(ByVal value As String)
                Me.hashField = value
            End Set
        End Property
    End Class

End Namespace
