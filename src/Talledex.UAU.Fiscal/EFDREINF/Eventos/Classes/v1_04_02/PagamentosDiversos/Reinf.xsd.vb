' Defines the XML-serializable object tree for one payment event. The root Reinf holds the event
' and an XML-DSig Signature. From there the tree nests beneficiary, payment, establishment and
' resident-in-BR payment classes. Almost every member has an XmlIgnore Boolean companion named
' with a Specified suffix, which XmlSerializer checks before writing that member. The constructors
' reset every such flag to False. A caller filling the tree must therefore set each flag True
' beside its value, at every level. A populated child whose flag on the parent is False is dropped
' along with everything beneath it. On reading XML, the serializer sets the flag of each element
' it finds.
Namespace EFDREINF.Eventos.Classes.v1_04_02.PagamentosDiversos

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class Reinf


        ''' <summary>
        ''' Has no Specified companion, so it is written whenever it is not Nothing.
        ''' </summary>
        Public Property evtPgtosDivs() As ReinfEvtPgtosDivs

        ''' <summary>
        ''' Placed in the W3C XML-DSig namespace rather than the document's namespace, so a
        ''' signature element produced by a signing step can be attached here and serialized
        ''' alongside the event.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType


    End Class

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class ReinfEvtPgtosDivs

        ''' <summary>
        ''' Starting with all flags False means an event with ideEvento, ideContri and ideBenef
        ''' assigned still serializes with none of them until each flag is set. The Id attribute is
        ''' omitted in the same way until its flag is set.
        ''' </summary>
        Public Sub New()
            ideEventoSpecified = False
            ideContriSpecified = False
            ideBenefSpecified = False
            IdSpecified = False
        End Sub

        Public Property ideEvento() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoPeriodico

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ideEventoSpecified() As Boolean

        Public Property ideContri() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ideContriSpecified() As Boolean

        Public Property ideBenef() As ReinfEvtPgtosDivsIdeBenef

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ideBenefSpecified() As Boolean

        ''' <summary>
        ''' Written as an XML attribute of type xs:ID rather than as a child element, so the string
        ''' must be a valid XML name and unique within the document for the output to be
        ''' schema-valid.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property Id() As String

        ''' <summary>
        ''' Governs the Id attribute the same way the other flags govern elements; with it False the
        ''' attribute is not written even when Id holds text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IdSpecified() As Boolean

    End Class

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class ReinfEvtPgtosDivsIdeBenef

        ''' <summary>
        ''' Seven flags are cleared here, one for each member, so this beneficiary block contributes
        ''' no child elements until the caller enables them one by one.
        ''' </summary>
        Public Sub New()
            codPgtoSpecified = False
            tpInscBenefSpecified = False
            nrInscBenefSpecified = False
            nmRazaoBenefSpecified = False
            infoResidExtSpecified = False
            infoMolestiaSpecified = False
            infoPgtoSpecified = False
        End Sub

        ''' <summary>
        ''' Held as a String because XmlSerializer maps the xs:integer type to text. The text is
        ''' written as given, so the caller must supply digits only.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
        Public Property codPgto() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codPgtoSpecified() As Boolean

        Public Property tpInscBenef() As SByte

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscBenefSpecified() As Boolean

        Public Property nrInscBenef() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscBenefSpecified() As Boolean

        Public Property nmRazaoBenef() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nmRazaoBenefSpecified() As Boolean

        Public Property infoResidExt() As ReinfEvtPgtosDivsIdeBenefInfoResidExt

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoResidExtSpecified() As Boolean

        Public Property infoMolestia() As ReinfEvtPgtosDivsIdeBenefInfoMolestia

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoMolestiaSpecified() As Boolean

        Public Property infoPgto() As ReinfEvtPgtosDivsIdeBenefInfoPgto

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoPgtoSpecified() As Boolean

    End Class

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoMolestia

        ''' <summary>
        ''' The flag starts False, so dtLaudo is omitted even though a Date always holds some value.
        ''' </summary>
        Public Sub New()
            dtLaudoSpecified = False
        End Sub

        ''' <summary>
        ''' Serialized as an xs:date, so only the year, month and day are written and any
        ''' time-of-day part of the value is dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property dtLaudo() As Date

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dtLaudoSpecified() As Boolean

    End Class

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgto

        Public Sub New()
            ideEstabSpecified = False
        End Sub

        ''' <summary>
        ''' The element name on a list makes each item appear as a repeated ideEstab element
        ''' directly inside this element, with no wrapping element around the collection.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ideEstab")> _
        Public Property ideEstab() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab)

        ''' <summary>
        ''' One flag covers the whole list. If it is False, no ideEstab element is written, however
        ''' many items the list holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEstabSpecified() As Boolean

    End Class

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab

        ''' <summary>
        ''' Each establishment item carries its own flags, so every item added to the parent list
        ''' needs its own flags set as well.
        ''' </summary>
        Public Sub New()
            tpInscSpecified = False
            nrInscSpecified = False
            pgtoResidBRSpecified = False
            pgtoResidExtSpecified = False
        End Sub

        Public Property tpInsc() As SByte

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscSpecified() As Boolean

        Public Property nrInsc() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscSpecified() As Boolean

        Public Property pgtoResidBR() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pgtoResidBRSpecified() As Boolean

        Public Property pgtoResidExt() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pgtoResidExtSpecified() As Boolean

    End Class

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR

        Public Sub New()
            pgtoPFSpecified = False
            pgtoPJSpecified = False
        End Sub

        ''' <summary>
        ''' Written as repeated pgtoPF elements with no wrapper, under the control of
        ''' pgtoPFSpecified below.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("pgtoPF")> _
        Public Property pgtoPF() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF)

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pgtoPFSpecified() As Boolean

        ''' <summary>
        ''' Works like pgtoPF, as repeated pgtoPJ elements. Its separate flag lets either list be
        ''' written without the other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("pgtoPJ")> _
        Public Property pgtoPJ() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ)

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pgtoPJSpecified() As Boolean

    End Class

End Namespace
