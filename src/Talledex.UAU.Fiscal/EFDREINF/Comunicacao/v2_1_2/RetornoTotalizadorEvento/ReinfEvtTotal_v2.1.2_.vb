' Holds the same kind of data as the evtTotalContrib classes, for the evtTotal namespace, but uses
' auto-properties with initializers instead of backing fields. ReinfEvtTotal is the top type: it
' has five child elements in Order 0 to 4 and an id attribute. infoTotal holds one ideEstab, in
' which RTom, RPrest and RRecEspetDesp are single objects while RRecRepAD, RComl and RCPRB are
' lists. Every nested object and list is created at construction, so traversal needs no null
' checks unless a setter assigns Nothing.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoTotalizadorEvento

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
    System.SerializableAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_02")>
    Public Class ReinfEvtTotal

        ''' <summary>
        ''' Each child object is created up front, so its element is always written. When it is
        ''' missing from the input, an empty default instance remains.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property ideEvento As ReinfEvtTotalIdeEvento = New ReinfEvtTotalIdeEvento

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property ideContri As ReinfEvtTotalIdeContri = New ReinfEvtTotalIdeContri

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property ideRecRetorno As ReinfEvtTotalIdeRecRetorno = New ReinfEvtTotalIdeRecRetorno

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property infoRecEv As ReinfEvtTotalInfoRecEv = New ReinfEvtTotalInfoRecEv

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property infoTotal As ReinfEvtTotalInfoTotal = New ReinfEvtTotalInfoTotal

        ''' <summary>
        ''' XmlAttributeAttribute has no Order, so id is written on the element itself, outside the
        ''' ordered children. When id is Nothing, the attribute is left out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
    System.SerializableAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_02")>
    Public Class ReinfEvtTotalIdeContri

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property tpInsc As Byte

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property nrInsc As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
    System.SerializableAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_02")>
    Public Class ReinfEvtTotalIdeRecRetorno

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property ideStatus As TStatus = New TStatus
    End Class

    ''' <summary>
    ''' Here nrRecArqBase comes before nrProtEntr, the reverse of ReinfEvtTotalContribInfoRecEv.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
    System.SerializableAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_02")>
    Public Class ReinfEvtTotalInfoRecEv

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property nrRecArqBase As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property nrProtEntr As String

        ''' <summary>
        ''' Date members are always written, as Date.MinValue when unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property dhRecepcao As Date

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property dhProcess As Date

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property tpEv As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property idEv As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
        Public Property hash As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
    System.SerializableAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_02")>
    Public Class ReinfEvtTotalInfoTotal

        ''' <summary>
        ''' Only one ideEstab is held. A second ideEstab element in the input has no list to go
        ''' into.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property ideEstab As ReinfEvtTotalInfoTotalIdeEstab = New ReinfEvtTotalInfoTotalIdeEstab
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
    System.SerializableAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_02")>
    Public Class ReinfEvtTotalInfoTotalIdeEstab

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property tpInsc As Byte

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property nrInsc As String

        ''' <summary>
        ''' RTom is a single object here, whereas the evtTotalContrib classes keep RTom and RPrest
        ''' as lists. Code shared between the two event types therefore cannot treat these members
        ''' alike.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property RTom As ReinfEvtTotalInfoTotalIdeEstabRTom = New ReinfEvtTotalInfoTotalIdeEstabRTom

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property RPrest As ReinfEvtTotalInfoTotalIdeEstabRPrest = New ReinfEvtTotalInfoTotalIdeEstabRPrest

        ''' <summary>
        ''' The RRecRepAD, RComl and RCPRB lists are written as repeated siblings with no wrapper
        ''' element. They start empty, so absent elements give empty lists.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RRecRepAD", Order:=4)>
        Public Property RRecRepAD As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRRecRepAD) = New System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRRecRepAD)

        <System.Xml.Serialization.XmlElementAttribute("RComl", Order:=5)>
        Public Property RComl As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRComl) = New System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRComl)

        <System.Xml.Serialization.XmlElementAttribute("RCPRB", Order:=6)>
        Public Property RCPRB As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRCPRB) = New System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRCPRB)

        ''' <summary>
        ''' RRecEspetDesp is the last child, at Order 7, and is always written because it starts
        ''' non-null.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
        Public Property RRecEspetDesp As ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp = New ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp
    End Class

    ''' <summary>
    ''' Has the same members as ReinfEvtTotalContribInfoTotalContribRComl but lives in a different
    ''' XML namespace. The two classes are not interchangeable, and values must be copied member by
    ''' member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
    System.SerializableAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_02")>
    Public Class ReinfEvtTotalInfoTotalIdeEstabRComl

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CRComl As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrCRComl As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrCRComlSusp As String
    End Class

End Namespace
