' Maps the contributor totalizer event evtTotalContrib (namespace evtTotalContrib/v2_01_01) onto
' classes for XmlSerializer. Reinf is the root and pairs the event with an XML-DSig Signature. The
' event holds the period (ideEvento) and the contributor registration (ideContri), plus status and
' receipt data built from the shared EFDREINF.Eventos.Classes.Tipos types. It also holds
' infoTotalContrib, which has five repeating groups of totals, one of which nests a further list.
' Amounts, codes and registration numbers are Strings; only tpInsc, indExistInfo and tpInscTomador
' are Byte, so values pass through as text without parsing or rounding. Every class-typed and list
' field starts as a new instance, so walking a fresh object never meets Nothing unless a setter
' assigned it.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.Certificado

Namespace EFDREINF.Comunicacao.v2_1_1.RetornoTotalizadorContribuinte
    ''' <summary>
    ''' Shares the class name Reinf with the batch-reply model but lives in a different VB namespace
    ''' and maps a different XML namespace. Each root needs its own XmlSerializer, and code
    ''' importing both namespaces must qualify the name.
    ''' </summary>
    <Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_01"), _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_01", IsNullable:=False)> _
    Public Class Reinf

        ''' <summary>
        ''' Pre-created, so a new Reinf serializes with an evtTotalContrib element, and a document
        ''' missing that element reads back with this empty default instead of Nothing.
        ''' </summary>
        Private evtTotalContribField As ReinfEvtTotalContrib = New ReinfEvtTotalContrib

        ''' <summary>
        ''' Pre-created like the event, so serializing a new Reinf emits a Signature element even
        ''' before anything has been put into it. Set it to Nothing to leave the element out.
        ''' </summary>
        Private signatureField As SignatureType = New SignatureType

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property evtTotalContrib() As ReinfEvtTotalContrib
            Get
                Return Me.evtTotalContribField
            End Get
            Set(ByVal value As ReinfEvtTotalContrib)
                Me.evtTotalContribField = value
            End Set
        End Property

        ''' <summary>
        ''' The element lives in the XML-DSig namespace, not the Reinf namespace. Changing this
        ''' namespace would stop a standard Signature element from binding on read, and would make
        ''' writes emit it in the wrong namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(namespace:="http://www.w3.org/2000/09/xmldsig#", Order:=1)>
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Children are written in Order 0 to 4: ideEvento, ideContri, ideRecRetorno, infoRecEv,
    ''' infoTotalContrib. XmlSerializer needs Order on every element member once one has it, so a
    ''' new element property must be given the next number.
    ''' </summary>
    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_01")>
    Public Class ReinfEvtTotalContrib

        Private ideEventoField As ReinfEvtTotalContribIdeEvento = New ReinfEvtTotalContribIdeEvento

        Private ideContriField As ReinfEvtTotalContribIdeContri = New ReinfEvtTotalContribIdeContri

        Private ideRecRetornoField As ReinfEvtTotalContribIdeRecRetorno = New ReinfEvtTotalContribIdeRecRetorno

        ''' <summary>
        ''' Uses the shared processing-data type from EFDREINF.Eventos.Classes.Tipos, so its element
        ''' content follows that type's own mapping while keeping the element name infoRecEv.
        ''' </summary>
        Private infoRecEvField As EFDREINF.Eventos.Classes.Tipos.TDadosProcessamentoEvento = New EFDREINF.Eventos.Classes.Tipos.TDadosProcessamentoEvento

        Private infoTotalContribField As ReinfEvtTotalContribInfoTotalContrib = New ReinfEvtTotalContribInfoTotalContrib

        Private idField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property ideEvento() As ReinfEvtTotalContribIdeEvento
            Get
                Return Me.ideEventoField
            End Get
            Set(ByVal value As ReinfEvtTotalContribIdeEvento)
                Me.ideEventoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property ideContri() As ReinfEvtTotalContribIdeContri
            Get
                Return Me.ideContriField
            End Get
            Set(ByVal value As ReinfEvtTotalContribIdeContri)
                Me.ideContriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property ideRecRetorno() As ReinfEvtTotalContribIdeRecRetorno
            Get
                Return Me.ideRecRetornoField
            End Get
            Set(ByVal value As ReinfEvtTotalContribIdeRecRetorno)
                Me.ideRecRetornoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property infoRecEv() As EFDREINF.Eventos.Classes.Tipos.TDadosProcessamentoEvento
            Get
                Return Me.infoRecEvField
            End Get
            Set(ByVal value As EFDREINF.Eventos.Classes.Tipos.TDadosProcessamentoEvento)
                Me.infoRecEvField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property infoTotalContrib() As ReinfEvtTotalContribInfoTotalContrib
            Get
                Return Me.infoTotalContribField
            End Get
            Set(ByVal value As ReinfEvtTotalContribInfoTotalContrib)
                Me.infoTotalContribField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute typed xs:ID on the event element, outside the Order sequence. It
        ''' stays Nothing until set or read, and a Nothing value writes no attribute.
        ''' </summary>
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
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_01")>
    Public Class ReinfEvtTotalContribIdeContri

        ''' <summary>
        ''' A Byte, so the element text must be a whole number from 0 to 255. Text such as "256" or
        ''' "A" makes deserialization throw, and a missing element reads as 0.
        ''' </summary>
        Private tpInscField As Byte

        ''' <summary>
        ''' Kept as text, so leading zeros in the registration number are preserved exactly as
        ''' received.
        ''' </summary>
        Private nrInscField As String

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
    End Class

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_01")>
    Public Class ReinfEvtTotalContribIdeEvento

        ''' <summary>
        ''' Kept as a String, so the period is copied verbatim; no date parsing or validation
        ''' happens here.
        ''' </summary>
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

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_01")>
    Public Class ReinfEvtTotalContribIdeRecRetorno

        ''' <summary>
        ''' Reuses the shared TStatus type. Its element name here is ideStatus, taken from the
        ''' property name.
        ''' </summary>
        Private ideStatusField As EFDREINF.Eventos.Classes.Tipos.TStatus = New EFDREINF.Eventos.Classes.Tipos.TStatus

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property ideStatus() As EFDREINF.Eventos.Classes.Tipos.TStatus
            Get
                Return Me.ideStatusField
            End Get
            Set(ByVal value As EFDREINF.Eventos.Classes.Tipos.TStatus)
                Me.ideStatusField = value
            End Set
        End Property
    End Class

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_01")>
    Public Class ReinfEvtTotalContribInfoTotalContrib

        ''' <summary>
        ''' Text copied as received. A Nothing value omits the element on write.
        ''' </summary>
        Private nrRecArqBaseField As String

        ''' <summary>
        ''' A Byte like tpInsc: only 0 to 255 is accepted on read, and an absent element leaves 0.
        ''' </summary>
        Private indExistInfoField As Byte

        ''' <summary>
        ''' Text copied as received. A Nothing value omits the element on write.
        ''' </summary>
        Private identEscritDCTFField As String

        ''' <summary>
        ''' All five lists are pre-created, so a document with none of the groups reads as five
        ''' empty lists rather than Nothing.
        ''' </summary>
        Private rTomField As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRTom) = New System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRTom)

        Private rPrestField As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRPrest) = New System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRPrest)

        Private rRecRepADField As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD) = New System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)

        Private rComlField As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRComl) = New System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRComl)

        Private rCPRBField As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRCPRB) = New System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)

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
        Public Property indExistInfo() As Byte
            Get
                Return Me.indExistInfoField
            End Get
            Set(ByVal value As Byte)
                Me.indExistInfoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property identEscritDCTF() As String
            Get
                Return Me.identEscritDCTFField
            End Get
            Set(ByVal value As String)
                Me.identEscritDCTFField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a list gives flat repetition. Two entries write two sibling &lt;RTom&gt;
        ''' elements right after identEscritDCTF and before any &lt;RPrest&gt;. An empty list writes
        ''' nothing, and reading collects every &lt;RTom&gt; child into this list.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RTom", Order:=3)>
        Public Property RTom() As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRTom)
            Get
                Return Me.rTomField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRTom))
                Me.rTomField = value
            End Set
        End Property

        ''' <summary>
        ''' Same flat repetition as RTom, at position 4 in the sequence: all &lt;RPrest&gt; siblings
        ''' come after the RTom group.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RPrest", Order:=4)>
        Public Property RPrest() As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRPrest)
            Get
                Return Me.rPrestField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRPrest))
                Me.rPrestField = value
            End Set
        End Property

        ''' <summary>
        ''' Flat repetition at position 5. The element name is given explicitly as RRecRepAD, so
        ''' renaming the property would not change the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RRecRepAD", Order:=5)>
        Public Property RRecRepAD() As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)
            Get
                Return Me.rRecRepADField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD))
                Me.rRecRepADField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RComl", Order:=6)>
        Public Property RComl() As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRComl)
            Get
                Return Me.rComlField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRComl))
                Me.rComlField = value
            End Set
        End Property

        ''' <summary>
        ''' Flat repetition at position 7, the last child of infoTotalContrib.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RCPRB", Order:=7)>
        Public Property RCPRB() As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)
            Get
                Return Me.rCPRBField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRCPRB))
                Me.rCPRBField = value
            End Set
        End Property
    End Class

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_01")>
    Public Class ReinfEvtTotalContribInfoTotalContribRComl

        ''' <summary>
        ''' Follows the same triple pattern as RCPRB, RRecRepAD and infoCRTom: a code, then a value,
        ''' then a suspended value, written in that order.
        ''' </summary>
        Private cRComlField As String

        ''' <summary>
        ''' Amounts are Strings, so each is returned exactly as it appeared in the XML. Summing or
        ''' comparing totals needs each value parsed first, and a missing element reads as Nothing,
        ''' not zero.
        ''' </summary>
        Private vlrCRComlField As String

        Private vlrCRComlSuspField As String

        ''' <summary>
        ''' Without an explicit name, the element name is the property name verbatim, here CRComl.
        ''' XML is case-sensitive, so renaming or recasing this property changes what is read and
        ''' written.
        ''' </summary>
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

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_01")>
    Public Class ReinfEvtTotalContribInfoTotalContribRCPRB

        ''' <summary>
        ''' The code, value and suspended value are all text, written in Order 0 to 2.
        ''' </summary>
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

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_01")>
    Public Class ReinfEvtTotalContribInfoTotalContribRPrest

        ''' <summary>
        ''' A Byte with the same 0 to 255 limit as tpInsc. Out-of-range or non-numeric text makes
        ''' the read fail.
        ''' </summary>
        Private tpInscTomadorField As Byte

        Private nrInscTomadorField As String

        ''' <summary>
        ''' The five totals that follow are Strings written in Order 2 to 6. Any of them left
        ''' Nothing is simply omitted, and no relation between base, retained and not-retained
        ''' amounts is checked here.
        ''' </summary>
        Private vlrTotalBaseRetField As String

        Private vlrTotalRetPrincField As String

        Private vlrTotalRetAdicField As String

        Private vlrTotalNRetPrincField As String

        Private vlrTotalNRetAdicField As String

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

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_01")>
    Public Class ReinfEvtTotalContribInfoTotalContribRRecRepAD

        ''' <summary>
        ''' The code, value and suspended value are all text, written in Order 0 to 2.
        ''' </summary>
        Private cRRecRepADField As String

        Private vlrCRRecRepADField As String

        Private vlrCRRecRepADSuspField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CRRecRepAD() As String
            Get
                Return Me.cRRecRepADField
            End Get
            Set(ByVal value As String)
                Me.cRRecRepADField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property vlrCRRecRepAD() As String
            Get
                Return Me.vlrCRRecRepADField
            End Get
            Set(ByVal value As String)
                Me.vlrCRRecRepADField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property vlrCRRecRepADSusp() As String
            Get
                Return Me.vlrCRRecRepADSuspField
            End Get
            Set(ByVal value As String)
                Me.vlrCRRecRepADSuspField = value
            End Set
        End Property
    End Class

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_01")>
    Public Class ReinfEvtTotalContribInfoTotalContribRTom

        ''' <summary>
        ''' Kept as text. This and CNO below are written before the base total and the nested
        ''' infoCRTom entries.
        ''' </summary>
        Private cnpjPrestadorField As String

        Private cNOField As String

        Private vlrTotalBaseRetField As String

        ''' <summary>
        ''' Pre-created, so an RTom read without any infoCRTom children holds an empty list.
        ''' </summary>
        Private infoCRTomField As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom) = New System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom)

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property cnpjPrestador() As String
            Get
                Return Me.cnpjPrestadorField
            End Get
            Set(ByVal value As String)
                Me.cnpjPrestadorField = value
            End Set
        End Property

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
        ''' Nested flat repetition: each entry becomes an &lt;infoCRTom&gt; sibling inside its own
        ''' &lt;RTom&gt;. Entries from different RTom elements go into separate lists.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoCRTom", Order:=3)>
        Public Property infoCRTom() As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom)
            Get
                Return Me.infoCRTomField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom))
                Me.infoCRTomField = value
            End Set
        End Property
    End Class

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_01")>
    Public Class ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom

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

        ''' <summary>
        ''' The element name comes from the property name, so it is written and read as VlrCRTom
        ''' with a capital V. Changing the property's casing changes the element name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property VlrCRTom() As String
            Get
                Return Me.vlrCRTomField
            End Get
            Set(ByVal value As String)
                Me.vlrCRTomField = value
            End Set
        End Property

        ''' <summary>
        ''' Like VlrCRTom, the element name is VlrCRTomSusp with a capital V. A Nothing value omits
        ''' the element on write.
        ''' </summary>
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
