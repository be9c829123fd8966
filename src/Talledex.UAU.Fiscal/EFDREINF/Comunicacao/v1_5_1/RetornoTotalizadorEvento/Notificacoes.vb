' Maps the parts of the evtTotal v1_05_01 totalizer event for XmlSerializer. The parts are the
' contributor identification, the period, the receipt status, the processing receipt details and,
' under ReinfEvtTotalInfoTotal, one establishment with its RTom, RPrest, RRecRepAD, RComl, RCPRB
' and RRecEspetDesp groups. All types are anonymous in the evtTotal namespace, so they appear only
' as children of an enclosing element and never write a type name. Amounts and codes are Strings
' copied verbatim, tpInsc fields are Byte, and dhProcess is parsed as xs:dateTime. Several
' containers create their children up front, so absent groups read back as empty objects or empty
' lists, not Nothing.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Comunicacao.v1_5_1.RetornoTotalizadorEvento

    ''' <summary>
    ''' Holds the contributor identification as an inscription type followed by its number. Order 0
    ''' and 1 fix that sequence in the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
    Public Class ReinfEvtTotalIdeContri

        Private tpInscField As Byte

        Private nrInscField As String

        ''' <summary>
        ''' Because this is a Byte, the element text must be an integer from 0 to 255. Text such as
        ''' 300, or an empty element, makes deserialization throw. When the value is unset it is
        ''' still written, as 0, since there is no Specified flag.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property tpInsc() As Byte
            Get
                Return Me.tpInscField
            End Get
            Set(ByVal value As Byte)
                Me.tpInscField = value
            End Set
        End Property

        ''' <summary>
        ''' Held as a String, so text such as 00123 round-trips with its leading zeros and is never
        ''' checked for digits or length.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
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
    ''' The period is kept as text and never parsed as a date, so its format is whatever the XML
    ''' carries and no range is enforced.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
    Public Class ReinfEvtTotalIdeEvento

        Private perApurField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property perApur() As String
            Get
                Return Me.perApurField
            End Get
            Set(ByVal value As String)
                Me.perApurField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Wraps one ideStatus element of the TStatus type from the imported Eventos types namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
    Public Class ReinfEvtTotalIdeRecRetorno

        ''' <summary>
        ''' The declaration initializer runs on construction, so XML without ideStatus still leaves
        ''' a non-null TStatus. Code that tests for Nothing to detect a missing status will never
        ''' see it.
        ''' </summary>
        Private ideStatusField As New Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus()

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property ideStatus() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus
            Get
                Return Me.ideStatusField
            End Get
            Set(ByVal value As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus)
                Me.ideStatusField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Holds the processing receipt details as five elements in the fixed order nrProtEntr,
    ''' dhProcess, tpEv, idEv, hash. This container has no constructor, so each string member is
    ''' Nothing when its element is missing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
    Public Class ReinfEvtTotalInfoRecEv

        Private nrProtEntrField As String

        Private dhProcessField As DateTime

        Private tpEvField As String

        Private idEvField As String

        Private hashField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property nrProtEntr() As String
            Get
                Return Me.nrProtEntrField
            End Get
            Set(ByVal value As String)
                Me.nrProtEntrField = value
            End Set
        End Property

        ''' <summary>
        ''' Date in the property and DateTime in the field are the same type. The serializer reads
        ''' the text as xs:dateTime, so text in another form throws, and a missing element leaves
        ''' the default DateTime value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property dhProcess() As Date
            Get
                Return Me.dhProcessField
            End Get
            Set(ByVal value As Date)
                Me.dhProcessField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property tpEv() As String
            Get
                Return Me.tpEvField
            End Get
            Set(ByVal value As String)
                Me.tpEvField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property idEv() As String
            Get
                Return Me.idEvField
            End Get
            Set(ByVal value As String)
                Me.idEvField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as opaque text; nothing in this class computes, compares or verifies it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property hash() As String
            Get
                Return Me.hashField
            End Get
            Set(ByVal value As String)
                Me.hashField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Holds a base receipt number and one ideEstab. ideEstab is created with the instance, so it
    ''' is only Nothing if a caller sets it so.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
    Public Class ReinfEvtTotalInfoTotal

        ''' <summary>
        ''' This is text only, so compare receipt numbers as strings, exactly as received.
        ''' </summary>
        Private nrRecArqBaseField As String

        Private ideEstabField As New ReinfEvtTotalInfoTotalIdeEstab()

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property nrRecArqBase() As String
            Get
                Return Me.nrRecArqBaseField
            End Get
            Set(ByVal value As String)
                Me.nrRecArqBaseField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property ideEstab() As ReinfEvtTotalInfoTotalIdeEstab
            Get
                Return Me.ideEstabField
            End Get
            Set(ByVal value As ReinfEvtTotalInfoTotalIdeEstab)
                Me.ideEstabField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Holds one establishment's identification and result groups, in the element order tpInsc,
    ''' nrInsc, RTom, RPrest, RRecRepAD, RComl, RCPRB, RRecEspetDesp.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
    Public Class ReinfEvtTotalInfoTotalIdeEstab

        Private tpInscField As Byte

        Private nrInscField As String

        Private rTomField As ReinfEvtTotalInfoTotalIdeEstabRTom

        Private rPrestField As ReinfEvtTotalInfoTotalIdeEstabRPrest

        Private rRecRepADField As List(Of ReinfEvtTotalInfoTotalIdeEstabRRecRepAD)

        Private rComlField As List(Of ReinfEvtTotalInfoTotalIdeEstabRComl)

        Private rCPRBField As List(Of ReinfEvtTotalInfoTotalIdeEstabRCPRB)

        Private rRecEspetDespField As ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp

        ''' <summary>
        ''' Every group is pre-created, and that changes the output. A fresh instance serializes
        ''' tpInsc as 0, an empty RTom element, an RPrest element holding only tpInscTomador 0, and
        ''' an empty RRecEspetDesp. No RRecRepAD, RComl or RCPRB is written, because those lists are
        ''' empty. To leave a single group out of the XML, set it to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.rRecEspetDespField = New ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp()
            Me.rCPRBField = New List(Of ReinfEvtTotalInfoTotalIdeEstabRCPRB)()
            Me.rComlField = New List(Of ReinfEvtTotalInfoTotalIdeEstabRComl)()
            Me.rRecRepADField = New List(Of ReinfEvtTotalInfoTotalIdeEstabRRecRepAD)()
            Me.rPrestField = New ReinfEvtTotalInfoTotalIdeEstabRPrest()
            Me.rTomField = New ReinfEvtTotalInfoTotalIdeEstabRTom()
        End Sub

        ''' <summary>
        ''' The same Byte rule as the contributor's tpInsc applies: text from 0 to 255 reads,
        ''' anything else throws.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property tpInsc() As Byte
            Get
                Return Me.tpInscField
            End Get
            Set(ByVal value As Byte)
                Me.tpInscField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property nrInsc() As String
            Get
                Return Me.nrInscField
            End Get
            Set(ByVal value As String)
                Me.nrInscField = value
            End Set
        End Property

        ''' <summary>
        ''' After reading XML that has no RTom, this is still the empty pre-created object. Test its
        ''' fields, not Is Nothing, to find out whether the group was present. The same holds for
        ''' RPrest and RRecEspetDesp.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property RTom() As ReinfEvtTotalInfoTotalIdeEstabRTom
            Get
                Return Me.rTomField
            End Get
            Set(ByVal value As ReinfEvtTotalInfoTotalIdeEstabRTom)
                Me.rTomField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property RPrest() As ReinfEvtTotalInfoTotalIdeEstabRPrest
            Get
                Return Me.rPrestField
            End Get
            Set(ByVal value As ReinfEvtTotalInfoTotalIdeEstabRPrest)
                Me.rPrestField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on the list writes each item as its own RRecRepAD element directly under
        ''' ideEstab, with no wrapper. Duplicate items are kept and written twice. RComl and RCPRB
        ''' below work the same way.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RRecRepAD", Order:=4)>
        Public Property RRecRepAD() As List(Of ReinfEvtTotalInfoTotalIdeEstabRRecRepAD)
            Get
                Return Me.rRecRepADField
            End Get
            Set(ByVal value As List(Of ReinfEvtTotalInfoTotalIdeEstabRRecRepAD))
                Me.rRecRepADField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RComl", Order:=5)>
        Public Property RComl() As List(Of ReinfEvtTotalInfoTotalIdeEstabRComl)
            Get
                Return Me.rComlField
            End Get
            Set(ByVal value As List(Of ReinfEvtTotalInfoTotalIdeEstabRComl))
                Me.rComlField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RCPRB", Order:=6)>
        Public Property RCPRB() As List(Of ReinfEvtTotalInfoTotalIdeEstabRCPRB)
            Get
                Return Me.rCPRBField
            End Get
            Set(ByVal value As List(Of ReinfEvtTotalInfoTotalIdeEstabRCPRB))
                Me.rCPRBField = value
            End Set
        End Property

        ''' <summary>
        ''' This is a single object, not a list, so the model holds one RRecEspetDesp per
        ''' establishment. It is always the last group in the sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
        Public Property RRecEspetDesp() As ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp
            Get
                Return Me.rRecEspetDespField
            End Get
            Set(ByVal value As ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp)
                Me.rRecEspetDespField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One RComl item: a code and two amounts. The amounts are strings written and read exactly as
    ''' given, so 1500.00 stays 1500.00 and 1500 stays 1500; decimal separator and scale are set by
    ''' whoever fills the value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
    Public Class ReinfEvtTotalInfoTotalIdeEstabRComl

        Private cRComlField As String

        Private vlrCRComlField As String

        Private vlrCRComlSuspField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CRComl() As String
            Get
                Return Me.cRComlField
            End Get
            Set(ByVal value As String)
                Me.cRComlField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrCRComl() As String
            Get
                Return Me.vlrCRComlField
            End Get
            Set(ByVal value As String)
                Me.vlrCRComlField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrCRComlSusp() As String
            Get
                Return Me.vlrCRComlSuspField
            End Get
            Set(ByVal value As String)
                Me.vlrCRComlSuspField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Has the same three-part shape as RComl, a code and two amount strings. The element names are
    ''' the property names, so the code element is CRCPRB with a capital C.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
    Public Class ReinfEvtTotalInfoTotalIdeEstabRCPRB

        Private cRCPRBField As String

        Private vlrCRCPRBField As String

        Private vlrCRCPRBSuspField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CRCPRB() As String
            Get
                Return Me.cRCPRBField
            End Get
            Set(ByVal value As String)
                Me.cRCPRBField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrCRCPRB() As String
            Get
                Return Me.vlrCRCPRBField
            End Get
            Set(ByVal value As String)
                Me.vlrCRCPRBField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrCRCPRBSusp() As String
            Get
                Return Me.vlrCRCPRBSuspField
            End Get
            Set(ByVal value As String)
                Me.vlrCRCPRBSuspField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Holds totals tied to tpInscTomador and nrInscTomador, followed by five amount strings in the
    ''' fixed order below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
    Public Class ReinfEvtTotalInfoTotalIdeEstabRPrest

        Private tpInscTomadorField As Byte

        Private nrInscTomadorField As String

        Private vlrTotalBaseRetField As String

        Private vlrTotalRetPrincField As String

        Private vlrTotalRetAdicField As String

        Private vlrTotalNRetPrincField As String

        Private vlrTotalNRetAdicField As String

        ''' <summary>
        ''' A Byte with no Specified flag, so it is always written, as 0 when unset. That is why a
        ''' pre-created RPrest never serializes as a fully empty element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property tpInscTomador() As Byte
            Get
                Return Me.tpInscTomadorField
            End Get
            Set(ByVal value As Byte)
                Me.tpInscTomadorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property nrInscTomador() As String
            Get
                Return Me.nrInscTomadorField
            End Get
            Set(ByVal value As String)
                Me.nrInscTomadorField = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing in this class relates the five amounts to each other or checks that they are
        ''' numeric; each is copied as text in both directions.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me.vlrTotalBaseRetField
            End Get
            Set(ByVal value As String)
                Me.vlrTotalBaseRetField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property vlrTotalRetPrinc() As String
            Get
                Return Me.vlrTotalRetPrincField
            End Get
            Set(ByVal value As String)
                Me.vlrTotalRetPrincField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property vlrTotalRetAdic() As String
            Get
                Return Me.vlrTotalRetAdicField
            End Get
            Set(ByVal value As String)
                Me.vlrTotalRetAdicField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property vlrTotalNRetPrinc() As String
            Get
                Return Me.vlrTotalNRetPrincField
            End Get
            Set(ByVal value As String)
                Me.vlrTotalNRetPrincField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
        Public Property vlrTotalNRetAdic() As String
            Get
                Return Me.vlrTotalNRetAdicField
            End Get
            Set(ByVal value As String)
                Me.vlrTotalNRetAdicField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Holds a code, a total and two amount strings. All four are Nothing on a fresh instance,
    ''' which is why the pre-created object serializes as an empty element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
    Public Class ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp

        Private cRRecEspetDespField As String

        Private vlrReceitaTotalField As String

        Private vlrCRRecEspetDespField As String

        Private vlrCRRecEspetDespSuspField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CRRecEspetDesp() As String
            Get
                Return Me.cRRecEspetDespField
            End Get
            Set(ByVal value As String)
                Me.cRRecEspetDespField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrReceitaTotal() As String
            Get
                Return Me.vlrReceitaTotalField
            End Get
            Set(ByVal value As String)
                Me.vlrReceitaTotalField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrCRRecEspetDesp() As String
            Get
                Return Me.vlrCRRecEspetDespField
            End Get
            Set(ByVal value As String)
                Me.vlrCRRecEspetDespField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property vlrCRRecEspetDespSusp() As String
            Get
                Return Me.vlrCRRecEspetDespSuspField
            End Get
            Set(ByVal value As String)
                Me.vlrCRRecEspetDespSuspField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One RRecRepAD item: cnpjAssocDesp, a total, a code and two amount strings, all as text.
    ''' Several items in the list may carry the same cnpjAssocDesp, and no merging takes place.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
    Public Class ReinfEvtTotalInfoTotalIdeEstabRRecRepAD

        Private cnpjAssocDespField As String

        Private vlrTotalRepField As String

        Private cRRecRepADField As String

        Private vlrCRRecRepADField As String

        Private vlrCRRecRepADSuspField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property cnpjAssocDesp() As String
            Get
                Return Me.cnpjAssocDespField
            End Get
            Set(ByVal value As String)
                Me.cnpjAssocDespField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrTotalRep() As String
            Get
                Return Me.vlrTotalRepField
            End Get
            Set(ByVal value As String)
                Me.vlrTotalRepField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property CRRecRepAD() As String
            Get
                Return Me.cRRecRepADField
            End Get
            Set(ByVal value As String)
                Me.cRRecRepADField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property vlrCRRecRepAD() As String
            Get
                Return Me.vlrCRRecRepADField
            End Get
            Set(ByVal value As String)
                Me.vlrCRRecRepADField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property vlrCRRecRepADSusp() As String
            Get
                Return Me.vlrCRRecRepADSuspField
            End Get
            Set(ByVal value As String)
                Me.vlrCRRecRepADSuspField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Groups a cnpjPrestador, a CNO and a base total with a list of infoCRTom items. The list is
    ''' created with the instance, so reading adds to it, and an RTom without infoCRTom keeps an
    ''' empty list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
    Public Class ReinfEvtTotalInfoTotalIdeEstabRTom

        Private cnpjPrestadorField As String

        Private cNOField As String

        Private vlrTotalBaseRetField As String

        Private infoCRTomField As New List(Of ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom)()

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property cnpjPrestador() As String
            Get
                Return Me.cnpjPrestadorField
            End Get
            Set(ByVal value As String)
                Me.cnpjPrestadorField = value
            End Set
        End Property

        ''' <summary>
        ''' The element name is exactly CNO, taken from the property name, and matched
        ''' case-sensitively.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property CNO() As String
            Get
                Return Me.cNOField
            End Get
            Set(ByVal value As String)
                Me.cNOField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me.vlrTotalBaseRetField
            End Get
            Set(ByVal value As String)
                Me.vlrTotalBaseRetField = value
            End Set
        End Property

        ''' <summary>
        ''' Each item becomes a repeated infoCRTom element under RTom, in list order and with no
        ''' wrapper element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoCRTom", Order:=3)>
        Public Property infoCRTom() As List(Of ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom)
            Get
                Return Me.infoCRTomField
            End Get
            Set(ByVal value As List(Of ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom))
                Me.infoCRTomField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' One infoCRTom item. Its element names follow the property names, so they are CRTom, VlrCRTom
    ''' and VlrCRTomSusp with capital letters. XmlSerializer matches names case-sensitively, so an
    ''' element spelled differently is skipped and the property stays Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
    Public Class ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom

        Private cRTomField As String

        Private vlrCRTomField As String

        Private vlrCRTomSuspField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CRTom() As String
            Get
                Return Me.cRTomField
            End Get
            Set(ByVal value As String)
                Me.cRTomField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property VlrCRTom() As String
            Get
                Return Me.vlrCRTomField
            End Get
            Set(ByVal value As String)
                Me.vlrCRTomField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property VlrCRTomSusp() As String
            Get
                Return Me.vlrCRTomSuspField
            End Get
            Set(ByVal value As String)
                Me.vlrCRTomSuspField = value
            End Set
        End Property
    End Class

End Namespace
