' Plain property classes that XmlSerializer maps to and from nested elements in the portalfiscal
' cte XML namespace, with no logic beyond storing what is assigned and creating empty lists.
' Parents point to children through typed properties, lists, or Object-typed choice properties, so
' an instance graph mirrors an element tree: TCTeInfCteInfCTeNormInfDoc holds infNF, infNFe and
' infOutros entries, and TCTeInfCteInfCTeNormInfCteSub holds a tomaICMS or tomaNaoICMS choice.
' String values go out exactly as assigned, so any formatting or length limit the schema expects
' must be applied before assignment. Choice properties pick their element name from the runtime
' type of the value, or, where two choices share a type, from a paired ItemElementName enum that
' must be set before serializing. Option Strict Off leaves implicit narrowing conversions and late
' binding allowed here.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace CTe.Classes.Serializar
    
    ''' <summary>
    ''' Anonymous XML type: it has no schema type name of its own and is written under whatever
    ''' element name the parent property that holds it uses; Serializable and ComVisible(False)
    ''' affect only runtime binary serialization and COM exposure, not the XML shape.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TCTeInfCteVPrest
        
        ''' <summary>
        ''' Kept as text so the serializer copies it unchanged; while it is Nothing the element is
        ''' left out of the output rather than written empty.
        ''' </summary>
        Private vTPrestField As String
        
        Private vRecField As String
        
        ''' <summary>
        ''' Created by the constructor, so a fresh instance never holds Nothing here unless a caller
        ''' assigns it.
        ''' </summary>
        Private compField As List(Of TCTeInfCteVPrestComp)
        
        Public Sub New()
            MyBase.New
            ' Creating the list up front lets callers call Comp.Add at once; if Comp is later set
            ' to Nothing the serializer writes no Comp elements, but such a call to Add would then
            ' throw.
            Me.compField = New List(Of TCTeInfCteVPrestComp)
        End Sub
        
        Public Property vTPrest() As String
            Get
                Return Me.vTPrestField
            End Get
            Set
                Me.vTPrestField = value
            End Set
        End Property
        
        Public Property vRec() As String
            Get
                Return Me.vRecField
            End Get
            Set
                Me.vRecField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No wrapper element: each list entry becomes its own Comp element directly inside this
        ''' one, in list order, so two entries give two sibling Comp elements, each with its xNome
        ''' and vComp children, and an empty list writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Comp")>  _
        Public Property Comp() As List(Of TCTeInfCteVPrestComp)
            Get
                Return Me.compField
            End Get
            Set
                Me.compField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One entry of the Comp list of TCTeInfCteVPrest; both values are free text copied as is, and
    ''' a Nothing value drops its element.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TCTeInfCteVPrestComp
        
        Private xNomeField As String
        
        Private vCompField As String
        
        Public Property xNome() As String
            Get
                Return Me.xNomeField
            End Get
            Set
                Me.xNomeField = value
            End Set
        End Property
        
        Public Property vComp() As String
            Get
                Return Me.vCompField
            End Get
            Set
                Me.vCompField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Group written beneath the parent that holds it; only respSeg has a non-String type, and
    ''' every String member that is Nothing is omitted on output.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TCTeInfCteInfCTeNormSeg
        
        ''' <summary>
        ''' Its type lives in the NFe Serializar namespace, not this one, so a change to that type
        ''' changes how this element is written and read here too.
        ''' </summary>
        Private respSegField As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteInfCTeNormSegRespSeg
        
        Private xSegField As String
        
        Private nApolField As String
        
        Private nAverField As String
        
        Private vCargaField As String
        
        Public Property respSeg() As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteInfCTeNormSegRespSeg
            Get
                Return Me.respSegField
            End Get
            Set
                Me.respSegField = value
            End Set
        End Property
        
        Public Property xSeg() As String
            Get
                Return Me.xSegField
            End Get
            Set
                Me.xSegField = value
            End Set
        End Property
        
        Public Property nApol() As String
            Get
                Return Me.nApolField
            End Get
            Set
                Me.nApolField = value
            End Set
        End Property
        
        Public Property nAver() As String
            Get
                Return Me.nAverField
            End Get
            Set
                Me.nAverField = value
            End Set
        End Property
        
        Public Property vCarga() As String
            Get
                Return Me.vCargaField
            End Get
            Set
                Me.vCargaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Seven independent text values with no checks between them; the serializer writes whichever
    ''' are not Nothing and leaves the rest out.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TCTeInfCteInfCTeNormPeri
        
        Private nONUField As String
        
        Private xNomeAEField As String
        
        Private xClaRiscoField As String
        
        Private grEmbField As String
        
        Private qTotProdField As String
        
        Private qVolTipoField As String
        
        Private pontoFulgorField As String
        
        Public Property nONU() As String
            Get
                Return Me.nONUField
            End Get
            Set
                Me.nONUField = value
            End Set
        End Property
        
        Public Property xNomeAE() As String
            Get
                Return Me.xNomeAEField
            End Get
            Set
                Me.xNomeAEField = value
            End Set
        End Property
        
        Public Property xClaRisco() As String
            Get
                Return Me.xClaRiscoField
            End Get
            Set
                Me.xClaRiscoField = value
            End Set
        End Property
        
        Public Property grEmb() As String
            Get
                Return Me.grEmbField
            End Get
            Set
                Me.grEmbField = value
            End Set
        End Property
        
        Public Property qTotProd() As String
            Get
                Return Me.qTotProdField
            End Get
            Set
                Me.qTotProdField = value
            End Set
        End Property
        
        Public Property qVolTipo() As String
            Get
                Return Me.qVolTipoField
            End Get
            Set
                Me.qVolTipoField = value
            End Set
        End Property
        
        Public Property pontoFulgor() As String
            Get
                Return Me.pontoFulgorField
            End Get
            Set
                Me.pontoFulgorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Triple of a unit type, a text label and a quantity, all stored as given; qCarga is not
    ''' parsed, so a value with a wrong decimal separator is written unchanged.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TCTeInfCteInfCTeNormInfCargaInfQ
        
        ''' <summary>
        ''' Type taken from the NFe Serializar namespace, like the other enum-style members in this
        ''' document.
        ''' </summary>
        Private cUnidField As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteInfCTeNormInfCargaInfQCUnid
        
        Private tpMedField As String
        
        Private qCargaField As String
        
        Public Property cUnid() As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteInfCTeNormInfCargaInfQCUnid
            Get
                Return Me.cUnidField
            End Get
            Set
                Me.cUnidField = value
            End Set
        End Property
        
        Public Property tpMed() As String
            Get
                Return Me.tpMedField
            End Get
            Set
                Me.tpMedField = value
            End Set
        End Property
        
        Public Property qCarga() As String
            Get
                Return Me.qCargaField
            End Get
            Set
                Me.qCargaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a text chCte, one choice item and indAlteraToma; the choice item decides which of two
    ''' child elements appears.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TCTeInfCteInfCTeNormInfCteSub
        
        Private chCteField As String
        
        ''' <summary>
        ''' Declared as Object so it can hold either choice type; the serializer, not the compiler,
        ''' checks what is stored.
        ''' </summary>
        Private itemField As Object
        
        Private indAlteraTomaField As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteInfCTeNormInfCteSubIndAlteraToma
        
        Public Property chCte() As String
            Get
                Return Me.chCteField
            End Get
            Set
                Me.chCteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name follows the runtime type: a TCTeInfCteInfCTeNormInfCteSubTomaICMS is
        ''' written as tomaICMS, a TCTeInfCteInfCTeNormInfCteSubTomaNaoICMS as tomaNaoICMS; a value
        ''' of any other type makes serialization fail, and Nothing writes neither element. On read,
        ''' the serializer creates whichever type matches the element it finds.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("tomaICMS", GetType(TCTeInfCteInfCTeNormInfCteSubTomaICMS)),  _
         System.Xml.Serialization.XmlElementAttribute("tomaNaoICMS", GetType(TCTeInfCteInfCTeNormInfCteSubTomaNaoICMS))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        Public Property indAlteraToma() As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteInfCTeNormInfCteSubIndAlteraToma
            Get
                Return Me.indAlteraTomaField
            End Get
            Set
                Me.indAlteraTomaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Container whose only content is a mixed list of document entries.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TCTeInfCteInfCTeNormInfDoc
        
        Private itemsField As List(Of Object)
        
        Public Sub New()
            MyBase.New
            ' Pre-creating the list lets callers add entries without null checks; deserialized
            ' entries are appended to it.
            Me.itemsField = New List(Of Object)
        End Sub
        
        ''' <summary>
        ''' Each entry is written as its own element named by its type, in list order: an InfNFe
        ''' entry followed by an InfOutros entry produces an infNFe element, then an infOutros
        ''' element, with no wrapper; entries of other types make serialization fail.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infNF", GetType(TCTeInfCteInfCTeNormInfDocInfNF)),  _
         System.Xml.Serialization.XmlElementAttribute("infNFe", GetType(TCTeInfCteInfCTeNormInfDocInfNFe)),  _
         System.Xml.Serialization.XmlElementAttribute("infOutros", GetType(TCTeInfCteInfCTeNormInfDocInfOutros))>  _
        Public Property Items() As List(Of Object)
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Entry of the infDoc list with a non-String tpDoc, five text values, and its own mixed list
    ''' of unit entries.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TCTeInfCteInfCTeNormInfDocInfOutros
        
        ''' <summary>
        ''' Type from the NFe Serializar namespace; whatever value it holds decides the tpDoc text
        ''' written.
        ''' </summary>
        Private tpDocField As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteInfCTeNormInfDocInfOutrosTpDoc
        
        Private descOutrosField As String
        
        Private nDocField As String
        
        Private dEmiField As String
        
        Private vDocFiscField As String
        
        Private dPrevField As String
        
        ''' <summary>
        ''' Same pattern as TCTeInfCteInfCTeNormInfDoc: created in the constructor so items can be
        ''' added straight away.
        ''' </summary>
        Private itemsField As List(Of Object)
        
        Public Sub New()
            MyBase.New
            Me.itemsField = New List(Of Object)
        End Sub
        
        Public Property tpDoc() As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteInfCTeNormInfDocInfOutrosTpDoc
            Get
                Return Me.tpDocField
            End Get
            Set
                Me.tpDocField = value
            End Set
        End Property
        
        Public Property descOutros() As String
            Get
                Return Me.descOutrosField
            End Get
            Set
                Me.descOutrosField = value
            End Set
        End Property
        
        Public Property nDoc() As String
            Get
                Return Me.nDocField
            End Get
            Set
                Me.nDocField = value
            End Set
        End Property
        
        Public Property dEmi() As String
            Get
                Return Me.dEmiField
            End Get
            Set
                Me.dEmiField = value
            End Set
        End Property
        
        Public Property vDocFisc() As String
            Get
                Return Me.vDocFiscField
            End Get
            Set
                Me.vDocFiscField = value
            End Set
        End Property
        
        Public Property dPrev() As String
            Get
                Return Me.dPrevField
            End Get
            Set
                Me.dPrevField = value
            End Set
        End Property
        
        ''' <summary>
        ''' TUnidCarga entries become infUnidCarga elements and TUnidadeTransp entries become
        ''' infUnidTransp elements, interleaved in the order they sit in the list.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infUnidCarga", GetType(TUnidCarga)),  _
         System.Xml.Serialization.XmlElementAttribute("infUnidTransp", GetType(TUnidadeTransp))>  _
        Public Property Items() As List(Of Object)
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Entry of the infDoc list with three text values and the same infUnidCarga or infUnidTransp
    ''' list as TCTeInfCteInfCTeNormInfDocInfOutros.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TCTeInfCteInfCTeNormInfDocInfNFe
        
        Private chaveField As String
        
        Private pINField As String
        
        Private dPrevField As String
        
        ''' <summary>
        ''' Created in the constructor, so callers can add unit entries without creating a list
        ''' first.
        ''' </summary>
        Private itemsField As List(Of Object)
        
        Public Sub New()
            MyBase.New
            Me.itemsField = New List(Of Object)
        End Sub
        
        Public Property chave() As String
            Get
                Return Me.chaveField
            End Get
            Set
                Me.chaveField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The XML element name comes from the property name, PIN, exactly as spelled and cased;
        ''' the differently cased backing field has no effect on the output.
        ''' </summary>
        Public Property PIN() As String
            Get
                Return Me.pINField
            End Get
            Set
                Me.pINField = value
            End Set
        End Property
        
        Public Property dPrev() As String
            Get
                Return Me.dPrevField
            End Get
            Set
                Me.dPrevField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same choice mapping as in TCTeInfCteInfCTeNormInfDocInfOutros; an empty list writes no
        ''' unit elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infUnidCarga", GetType(TUnidCarga)),  _
         System.Xml.Serialization.XmlElementAttribute("infUnidTransp", GetType(TUnidadeTransp))>  _
        Public Property Items() As List(Of Object)
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Maps only two things to XML: one raw element through Any and the versaoModal attribute; rodo
    ''' and both Specified flags are invisible to the serializer.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TCTeInfCteInfCTeNormInfModal
        
        ''' <summary>
        ''' Raw DOM node kept untouched, so its content must already be complete XML when assigned.
        ''' </summary>
        Private anyField As System.Xml.XmlElement
        
        Private versaoModalField As String
        
        Private _AnySpecified As Boolean
        
        Private _rodo As rodo
        
        Private _rodoSpecified As Boolean
        
        ''' <summary>
        ''' Both flags start False, and rodo is created at once so reading rodo on a new or
        ''' deserialized instance never yields Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._AnySpecified = false
            Me._rodo = New rodo
            Me._rodoSpecified = false
        End Sub
        
        ''' <summary>
        ''' On read, it receives an element in this position that no other member maps; on write,
        ''' the held XmlElement is copied into the output as it stands. Only one element fits, since
        ''' the property is not an array.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlElement
            Get
                Return Me.anyField
            End Get
            Set
                Me.anyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Ignored by the serializer as a value in its own right, so it is never written as an
        ''' element or attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AnySpecified() As Boolean
            Get
                Return Me._AnySpecified
            End Get
            Set
                Me._AnySpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Ignored by the serializer: after deserializing, rodo still holds the empty instance from
        ''' the constructor, whatever the XML held, and nothing assigned here reaches the output
        ''' through this property.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rodo() As rodo
            Get
                Return Me._rodo
            End Get
            Set
                Me._rodo = value
            End Set
        End Property
        
        ''' <summary>
        ''' Also ignored by the serializer; its True or False is kept only for code that reads it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rodoSpecified() As Boolean
            Get
                Return Me._rodoSpecified
            End Get
            Set
                Me._rodoSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute on this element rather than as a child element; Nothing omits
        ''' the attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versaoModal() As String
            Get
                Return Me.versaoModalField
            End Get
            Set
                Me.versaoModalField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reference entry whose first value is one text written as either CNPJ or CPF, followed by
    ''' mod, serie, subserie, nro, valor and dEmi.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TCTeInfCteInfCTeNormInfCteSubTomaICMSRefNF
        
        Private itemField As String
        
        ''' <summary>
        ''' Paired with Item: since both choices are Strings, this enum value, not the value's type,
        ''' decides the element name.
        ''' </summary>
        Private itemElementNameField As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe
        
        Private modField As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.TModDoc
        
        Private serieField As String
        
        Private subserieField As String
        
        Private nroField As String
        
        Private valorField As String
        
        Private dEmiField As String
        
        ''' <summary>
        ''' Both choices are Strings, so the element name comes from ItemElementName: the same text
        ''' is written inside CNPJ or inside CPF depending on which enum value is set, and on read
        ''' the enum is set from the element found.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As String
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe
            Get
                Return Me.itemElementNameField
            End Get
            Set
                Me.itemElementNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets let the keyword Mod serve as a property name; the XML element is still
        ''' named mod.
        ''' </summary>
        Public Property [mod]() As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.TModDoc
            Get
                Return Me.modField
            End Get
            Set
                Me.modField = value
            End Set
        End Property
        
        Public Property serie() As String
            Get
                Return Me.serieField
            End Get
            Set
                Me.serieField = value
            End Set
        End Property
        
        Public Property subserie() As String
            Get
                Return Me.subserieField
            End Get
            Set
                Me.subserieField = value
            End Set
        End Property
        
        Public Property nro() As String
            Get
                Return Me.nroField
            End Get
            Set
                Me.nroField = value
            End Set
        End Property
        
        Public Property valor() As String
            Get
                Return Me.valorField
            End Get
            Set
                Me.valorField = value
            End Set
        End Property
        
        Public Property dEmi() As String
            Get
                Return Me.dEmiField
            End Get
            Set
                Me.dEmiField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one reference of three kinds, refCte, refNF or refNFe, selected through Item and
    ''' ItemElementName together.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TCTeInfCteInfCTeNormInfCteSubTomaICMS
        
        Private itemField As Object
        
        Private itemElementNameField As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeSubTomaICMS
        
        ''' <summary>
        ''' refCte and refNFe are both Strings, so the type alone cannot tell them apart and
        ''' ItemElementName decides. For example, a String Item with the refNFe enum value is
        ''' written as a refNFe element holding that text, while the refNF choice needs a
        ''' TCTeInfCteInfCTeNormInfCteSubTomaICMSRefNF instance; a type that does not match the
        ''' chosen enum value fails.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("refCte", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("refNF", GetType(TCTeInfCteInfCTeNormInfCteSubTomaICMSRefNF)),  _
         System.Xml.Serialization.XmlElementAttribute("refNFe", GetType(String)),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be assigned together with Item, because changing only one of them leaves the pair
        ''' out of step for the serializer.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeSubTomaICMS
            Get
                Return Me.itemElementNameField
            End Get
            Set
                Me.itemElementNameField = value
            End Set
        End Property
    End Class
End Namespace
