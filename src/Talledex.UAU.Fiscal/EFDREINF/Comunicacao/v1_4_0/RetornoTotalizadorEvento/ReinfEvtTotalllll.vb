' Maps the infoTotal part of an evtTotal document in the v1_04_00 namespace to a tree of
' XmlSerializer classes. ReinfEvtTotalInfoTotal carries nrRecArqBase and one ideEstab.
' ReinfEvtTotalInfoTotalIdeEstab groups the single RTom, RPrest and RRecEspetDesp blocks with the
' repeating RRecRepAD, RComl and RCPRB lists, and RTom holds its own infoCRTom list. The classes
' have no logic: XmlSerializer builds each object with its parameterless constructor and reads or
' writes the properties in their Order sequence. Every container class creates its child objects
' and lists in its constructor, so a tree never holds Nothing children unless a caller assigns
' Nothing.
Imports Talledex.UAU.Fiscal
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Xml.Serialization

Namespace Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.v1_4_0.RetornoTotalizadorEvento
    
    ''' <summary>
    ''' Mapped as an anonymous type, so its element name comes from the property that holds it, not
    ''' from this class name. It carries no XmlRoot of its own. It writes nrRecArqBase first, then
    ''' ideEstab.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>  _
    Public Class ReinfEvtTotalInfoTotal
        
        ''' <summary>
        ''' Kept as raw text. When the nrRecArqBase element is missing on read the field stays
        ''' Nothing, and a Nothing value is left out on write.
        ''' </summary>
        Private nrRecArqBaseField As String
        
        Private ideEstabField As ReinfEvtTotalInfoTotalIdeEstab
        
        ''' <summary>
        ''' Creates ideEstab up front. Callers can then set its members at once, and a document with
        ''' no ideEstab element still deserializes to an empty ideEstab rather than Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.ideEstabField = New ReinfEvtTotalInfoTotalIdeEstab
        End Sub
        
        ''' <summary>
        ''' Order fixes the element sequence on write. Once one member of a class has Order,
        ''' XmlSerializer requires it on every serialized member of that class, so new properties
        ''' here need an Order value too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property nrRecArqBase() As String
            Get
                Return Me.nrRecArqBaseField
            End Get
            Set
                Me.nrRecArqBaseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning Nothing here is the only way to leave the ideEstab element out, because the
        ''' constructor always fills it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ideEstab() As ReinfEvtTotalInfoTotalIdeEstab
            Get
                Return Me.ideEstabField
            End Get
            Set
                Me.ideEstabField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs the establishment key (tpInsc, nrInsc) with its totals blocks. Single blocks and
    ''' unwrapped lists are interleaved in Order 0 to 7, so the Order values must stay unique and
    ''' follow the element sequence the namespace's schema expects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstab
        
        ''' <summary>
        ''' Byte, so on read the serializer accepts only whole numbers from 0 to 255 and fails on
        ''' any other text. As a value type it is always written, as 0 if never set.
        ''' </summary>
        Private tpInscField As Byte
        
        ''' <summary>
        ''' String rather than a number, so any leading zeros in the XML text survive a read and
        ''' write unchanged.
        ''' </summary>
        Private nrInscField As String
        
        Private rTomField As ReinfEvtTotalInfoTotalIdeEstabRTom
        
        Private rPrestField As ReinfEvtTotalInfoTotalIdeEstabRPrest
        
        Private rRecRepADField As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRRecRepAD)
        
        Private rComlField As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRComl)
        
        Private rCPRBField As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRCPRB)
        
        Private rRecEspetDespField As ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp
        
        ''' <summary>
        ''' Creates every child block and list. The three single blocks are never Nothing, and the
        ''' lists start empty but accept Add. A newly built ideEstab therefore still writes RTom,
        ''' RPrest and RRecEspetDesp elements even if none of their values were set; RPrest, for
        ''' example, carries tpInscTomador as 0.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.rRecEspetDespField = New ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp
            Me.rCPRBField = New System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRCPRB)
            Me.rComlField = New System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRComl)
            Me.rRecRepADField = New System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRRecRepAD)
            Me.rPrestField = New ReinfEvtTotalInfoTotalIdeEstabRPrest
            Me.rTomField = New ReinfEvtTotalInfoTotalIdeEstabRTom
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property tpInsc() As Byte
            Get
                Return Me.tpInscField
            End Get
            Set
                Me.tpInscField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property nrInsc() As String
            Get
                Return Me.nrInscField
            End Get
            Set
                Me.nrInscField = value
            End Set
        End Property
        
        ''' <summary>
        ''' RTom is one object per ideEstab, not a list; the repetition for this block lives in its
        ''' infoCRTom list.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property RTom() As ReinfEvtTotalInfoTotalIdeEstabRTom
            Get
                Return Me.rTomField
            End Get
            Set
                Me.rTomField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property RPrest() As ReinfEvtTotalInfoTotalIdeEstabRPrest
            Get
                Return Me.rPrestField
            End Get
            Set
                Me.rPrestField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unwrapped list. XmlElement names each item RRecRepAD and there is no container element,
        ''' so two items become two sibling RRecRepAD elements after RPrest and before RComl. An
        ''' empty list writes nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RRecRepAD", Order:=4)>  _
        Public Property RRecRepAD() As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRRecRepAD)
            Get
                Return Me.rRecRepADField
            End Get
            Set
                Me.rRecRepADField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same unwrapped form as RRecRepAD: each item is one RComl element at position 5, and zero
        ''' items emit no RComl at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RComl", Order:=5)>  _
        Public Property RComl() As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRComl)
            Get
                Return Me.rComlField
            End Get
            Set
                Me.rComlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each item becomes its own RCPRB element after the run of RComl elements. On read, every
        ''' RCPRB element found is appended as a new item.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RCPRB", Order:=6)>  _
        Public Property RCPRB() As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRCPRB)
            Get
                Return Me.rCPRBField
            End Get
            Set
                Me.rCPRBField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last element of ideEstab. As with RTom and RPrest, assigning Nothing is how to leave the
        ''' element out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property RRecEspetDesp() As ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp
            Get
                Return Me.rRecEspetDespField
            End Get
            Set
                Me.rRecEspetDespField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One RComl list item holding three string values, written CRComl, vlrCRComl, vlrCRComlSusp.
    ''' Any member left Nothing is omitted on write.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstabRComl
        
        Private cRComlField As String
        
        ''' <summary>
        ''' Amounts are strings, so text such as 1234.56 passes through unchanged, with no culture
        ''' or rounding applied. Any arithmetic needs the caller to convert first.
        ''' </summary>
        Private vlrCRComlField As String
        
        Private vlrCRComlSuspField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CRComl() As String
            Get
                Return Me.cRComlField
            End Get
            Set
                Me.cRComlField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property vlrCRComl() As String
            Get
                Return Me.vlrCRComlField
            End Get
            Set
                Me.vlrCRComlField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrCRComlSusp() As String
            Get
                Return Me.vlrCRComlSuspField
            End Get
            Set
                Me.vlrCRComlSuspField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same three-string shape as the RComl item, under RCPRB names. Members are omitted on write
    ''' when Nothing and stay Nothing on read when their element is absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstabRCPRB
        
        Private cRCPRBField As String
        
        Private vlrCRCPRBField As String
        
        Private vlrCRCPRBSuspField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CRCPRB() As String
            Get
                Return Me.cRCPRBField
            End Get
            Set
                Me.cRCPRBField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property vlrCRCPRB() As String
            Get
                Return Me.vlrCRCPRBField
            End Get
            Set
                Me.vlrCRCPRBField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrCRCPRBSusp() As String
            Get
                Return Me.vlrCRCPRBSuspField
            End Get
            Set
                Me.vlrCRCPRBSuspField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The one leaf class mixing a Byte with strings. tpInscTomador is always emitted, while the
    ''' six string members appear only when set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstabRPrest
        
        ''' <summary>
        ''' Same Byte rule as tpInsc in ideEstab: only 0 to 255 is accepted on read, and 0 is
        ''' written when never set.
        ''' </summary>
        Private tpInscTomadorField As Byte
        
        Private nrInscTomadorField As String
        
        ''' <summary>
        ''' The five total fields follow nrInscTomador in Order 2 to 6. Nothing here sums them or
        ''' checks them against each other.
        ''' </summary>
        Private vlrTotalBaseRetField As String
        
        Private vlrTotalRetPrincField As String
        
        Private vlrTotalRetAdicField As String
        
        Private vlrTotalNRetPrincField As String
        
        Private vlrTotalNRetAdicField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property tpInscTomador() As Byte
            Get
                Return Me.tpInscTomadorField
            End Get
            Set
                Me.tpInscTomadorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property nrInscTomador() As String
            Get
                Return Me.nrInscTomadorField
            End Get
            Set
                Me.nrInscTomadorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me.vlrTotalBaseRetField
            End Get
            Set
                Me.vlrTotalBaseRetField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property vlrTotalRetPrinc() As String
            Get
                Return Me.vlrTotalRetPrincField
            End Get
            Set
                Me.vlrTotalRetPrincField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property vlrTotalRetAdic() As String
            Get
                Return Me.vlrTotalRetAdicField
            End Get
            Set
                Me.vlrTotalRetAdicField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property vlrTotalNRetPrinc() As String
            Get
                Return Me.vlrTotalNRetPrincField
            End Get
            Set
                Me.vlrTotalNRetPrincField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property vlrTotalNRetAdic() As String
            Get
                Return Me.vlrTotalNRetAdicField
            End Get
            Set
                Me.vlrTotalNRetAdicField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Created by the ideEstab constructor, so it is written as an empty RRecEspetDesp element even
    ''' when all four strings are Nothing, unless the parent property is set to Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp
        
        Private cRRecEspetDespField As String
        
        ''' <summary>
        ''' Held as text like the other amounts; no check ties vlrReceitaTotal to the other values
        ''' in this block.
        ''' </summary>
        Private vlrReceitaTotalField As String
        
        Private vlrCRRecEspetDespField As String
        
        Private vlrCRRecEspetDespSuspField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CRRecEspetDesp() As String
            Get
                Return Me.cRRecEspetDespField
            End Get
            Set
                Me.cRRecEspetDespField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property vlrReceitaTotal() As String
            Get
                Return Me.vlrReceitaTotalField
            End Get
            Set
                Me.vlrReceitaTotalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrCRRecEspetDesp() As String
            Get
                Return Me.vlrCRRecEspetDespField
            End Get
            Set
                Me.vlrCRRecEspetDespField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property vlrCRRecEspetDespSusp() As String
            Get
                Return Me.vlrCRRecEspetDespSuspField
            End Get
            Set
                Me.vlrCRRecEspetDespSuspField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One item of the RRecRepAD list, with five string values in Order 0 to 4. It has no
    ''' constructor, since it owns no child objects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstabRRecRepAD
        
        ''' <summary>
        ''' Kept as a string, so its formatting, including any punctuation, is written back exactly
        ''' as it was read or set.
        ''' </summary>
        Private cnpjAssocDespField As String
        
        Private vlrTotalRepField As String
        
        Private cRRecRepADField As String
        
        Private vlrCRRecRepADField As String
        
        Private vlrCRRecRepADSuspField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property cnpjAssocDesp() As String
            Get
                Return Me.cnpjAssocDespField
            End Get
            Set
                Me.cnpjAssocDespField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property vlrTotalRep() As String
            Get
                Return Me.vlrTotalRepField
            End Get
            Set
                Me.vlrTotalRepField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property CRRecRepAD() As String
            Get
                Return Me.cRRecRepADField
            End Get
            Set
                Me.cRRecRepADField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property vlrCRRecRepAD() As String
            Get
                Return Me.vlrCRRecRepADField
            End Get
            Set
                Me.vlrCRRecRepADField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property vlrCRRecRepADSusp() As String
            Get
                Return Me.vlrCRRecRepADSuspField
            End Get
            Set
                Me.vlrCRRecRepADSuspField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds three strings plus the infoCRTom list. Because the constructor creates the list, a new
    ''' RTom accepts entries at once, and one read from XML with no infoCRTom elements still has an
    ''' empty list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstabRTom
        
        Private cnpjPrestadorField As String
        
        ''' <summary>
        ''' Optional in the mapping like the other strings: Nothing leaves the CNO element out,
        ''' which lets the same class carry blocks with or without it.
        ''' </summary>
        Private cNOField As String
        
        Private vlrTotalBaseRetField As String
        
        Private infoCRTomField As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom)
        
        Public Sub New()
            MyBase.New
            Me.infoCRTomField = New System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom)
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property cnpjPrestador() As String
            Get
                Return Me.cnpjPrestadorField
            End Get
            Set
                Me.cnpjPrestadorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property CNO() As String
            Get
                Return Me.cNOField
            End Get
            Set
                Me.cNOField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me.vlrTotalBaseRetField
            End Get
            Set
                Me.vlrTotalBaseRetField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unwrapped like the ideEstab lists: each entry is a separate infoCRTom element directly
        ''' inside RTom, after vlrTotalBaseRet.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoCRTom", Order:=3)>  _
        Public Property infoCRTom() As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom)
            Get
                Return Me.infoCRTomField
            End Get
            Set
                Me.infoCRTomField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One infoCRTom entry holding three string values in Order 0 to 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom
        
        Private cRTomField As String
        
        Private vlrCRTomField As String
        
        Private vlrCRTomSuspField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CRTom() As String
            Get
                Return Me.cRTomField
            End Get
            Set
                Me.cRTomField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No element name is given, so the XML names are the property names with a capital V
        ''' (VlrCRTom, VlrCRTomSusp), unlike the lower-case vlr names in the other classes. Renaming
        ''' either property changes the element it reads and writes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property VlrCRTom() As String
            Get
                Return Me.vlrCRTomField
            End Get
            Set
                Me.vlrCRTomField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property VlrCRTomSusp() As String
            Get
                Return Me.vlrCRTomSuspField
            End Get
            Set
                Me.vlrCRTomSuspField = value
            End Set
        End Property
    End Class
End Namespace
