' Complex types of the CT-e schema (cte_v3.00.xsd, procCTe) that the other classes of this folder hold, as the schema generator writes them: only the members the code uses.

Namespace CTe.Classes.Serializar

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCte

        ''' <summary>
        ''' Holds the ide child. There is no XmlElementAttribute on the property, so XmlSerializer
        ''' names the element after the property and places it in the CT-e namespace that is set on
        ''' the class.
        ''' </summary>
        Private ideField As TCTeInfCteIde

        ''' <summary>
        ''' Typed Object because one element slot can take either of two classes. The
        ''' XmlElementAttribute pair on the property maps each class to its element name.
        ''' </summary>
        Private tipoInfCTeInfCTeField As Object

        ''' <summary>
        ''' Backs the Specified companion of tipoInfCTeInfCTe. By XmlSerializer's naming rule, a
        ''' Boolean member named after another member plus "Specified" decides whether that member
        ''' is written at all.
        ''' </summary>
        Private tipoInfCTeInfCTeFieldSpecified As Boolean

        ''' <summary>
        ''' Written as the versao attribute of the element, not as a child element, because of
        ''' XmlAttributeAttribute on its property. A value of Nothing leaves the attribute out.
        ''' </summary>
        Private versaoField As String

        ''' <summary>
        ''' Written as the Id attribute with schema type xsd:ID. It is held as plain text, and
        ''' nothing in this class checks its format.
        ''' </summary>
        Private idField As String

        ''' <summary>
        ''' The party fields below hold the emitter, sender, shipper, receiver and recipient blocks.
        ''' Each is a plain reference, and a value of Nothing makes XmlSerializer omit that element
        ''' on write.
        ''' </summary>
        Private emitField As TCTeInfCteEmit

        Private remField As TCTeInfCteRem

        Private expedField As TCTeInfCteExped

        Private recebField As TCTeInfCteReceb

        Private destField As TCTeInfCteDest

        ''' <summary>
        ''' Holds the service value block. Nothing here relates it to the other fields; each child
        ''' is read and written on its own.
        ''' </summary>
        Private vPrestField As TCTeInfCteVPrest

        '''<remarks/>
        Public Property ide() As TCTeInfCteIde
            Get
                Return Me.ideField
            End Get
            Set
                ' The setter stores the reference as given, with no validation. Changes made later
                ' through that reference show up in what is serialized.
                Me.ideField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("infCTeNorm", GetType(TCTeInfCteInfCTeNorm)),  _
System.Xml.Serialization.XmlElementAttribute("infCteAnu", GetType(TCTeInfCteInfCteAnu))>  _
        Public Property tipoInfCTeInfCTe() As Object
            Get
                ' The runtime type of the returned object picks the element name on write. A
                ' TCTeInfCteInfCTeNorm is written as infCTeNorm and a TCTeInfCteInfCteAnu as
                ' infCteAnu.
                Return Me.tipoInfCTeInfCTeField
            End Get
            Set
                ' Any object can be assigned here. A type outside the two listed in the attributes
                ' only fails when XmlSerializer writes the object, with an
                ' InvalidOperationException, not at assignment.
                Me.tipoInfCTeInfCTeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoInfCTeInfCTeSpecified() As Boolean
            Get
                ' XmlIgnoreAttribute keeps this flag out of the XML. XmlSerializer reads it only
                ' to decide whether tipoInfCTeInfCTe is emitted.
                Return Me.tipoInfCTeInfCTeFieldSpecified
            End Get
            Set
                ' Leaving this False drops the choice element from the output even when
                ' tipoInfCTeInfCTe holds a value. Callers building a document must set it to True
                ' along with the value.
                Me.tipoInfCTeInfCTeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                ' Comes back as Nothing after deserialization when the source element had no
                ' versao attribute.
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                ' Stored as is. Whitespace or other text that is not a valid xsd:ID name is not
                ' rejected here.
                Me.idField = value
            End Set
        End Property

        '''<remarks/>
        Public Property emit() As TCTeInfCteEmit
            Get
                ' Returns the emitter block as stored. After reading a document without emit it is
                ' Nothing, so callers must check before reading CNPJ or xNome.
                Return Me.emitField
            End Get
            Set
                Me.emitField = value
            End Set
        End Property

        '''<remarks/>
        Public Property [rem]() As TCTeInfCteRem
            Get
                ' The brackets escape the Visual Basic keyword Rem. Serialization still uses the
                ' element name rem, taken from the property name without brackets.
                Return Me.remField
            End Get
            Set
                Me.remField = value
            End Set
        End Property

        '''<remarks/>
        Public Property exped() As TCTeInfCteExped
            Get
                ' Same handling as the other parties: Nothing on read when the document has no
                ' exped element.
                Return Me.expedField
            End Get
            Set
                Me.expedField = value
            End Set
        End Property

        '''<remarks/>
        Public Property receb() As TCTeInfCteReceb
            Get
                ' The receiver block is optional in the same way, so a Nothing check comes before
                ' use.
                Return Me.recebField
            End Get
            Set
                Me.recebField = value
            End Set
        End Property

        '''<remarks/>
        Public Property dest() As TCTeInfCteDest
            Get
                ' Returns the recipient block, or Nothing when the source had no dest element.
                Return Me.destField
            End Get
            Set
                Me.destField = value
            End Set
        End Property

        '''<remarks/>
        Public Property vPrest() As TCTeInfCteVPrest
            Get
                ' Returns the service value block. A reader of totals must handle Nothing if the
                ' element was absent.
                Return Me.vPrestField
            End Get
            Set
                Me.vPrestField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCTeSupl

        ''' <summary>
        ''' Holds the QR code text of the supplementary block as a plain string. XmlSerializer
        ''' escapes characters such as &amp; and &lt; on write and unescapes them on read, so the
        ''' string holds the unescaped text.
        ''' </summary>
        Private qrCodCTeField As String

        '''<remarks/>
        Public Property qrCodCTe() As String
            Get
                Return Me.qrCodCTeField
            End Get
            Set
                Me.qrCodCTeField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TProtCTe

        ''' <summary>
        ''' The protocol details sit in a separate class, and versao stays on this outer element as
        ''' an attribute.
        ''' </summary>
        Private infProtField As TProtCTeInfProt

        ''' <summary>
        ''' Written as the versao attribute of the protocol element. It is unrelated to the versao
        ''' of TCTeInfCte; each class keeps its own value.
        ''' </summary>
        Private versaoField As String

        '''<remarks/>
        Public Property infProt() As TProtCTeInfProt
            Get
                Return Me.infProtField
            End Get
            Set
                Me.infProtField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TProtCTeInfProt

        ''' <summary>
        ''' All protocol fields except digVal are kept as String, so values such as codes with
        ''' leading zeros or timestamps round-trip as the exact text. Callers parse them when
        ''' needed.
        ''' </summary>
        Private tpAmbField As String

        Private verAplicField As String

        Private chCTeField As String

        Private dhRecbtoField As String

        Private nProtField As String

        ''' <summary>
        ''' Held as raw bytes. The base64Binary mapping makes XmlSerializer decode the element's
        ''' base64 text into this array on read and encode it back on write.
        ''' </summary>
        Private digValField As Byte()

        Private cStatField As String

        Private xMotivoField As String

        Private idField As String

        '''<remarks/>
        Public Property tpAmb() As String
            Get
                ' Returns the environment code text exactly as read, with no conversion to a
                ' number.
                Return Me.tpAmbField
            End Get
            Set
                Me.tpAmbField = value
            End Set
        End Property

        '''<remarks/>
        Public Property verAplic() As String
            Get
                Return Me.verAplicField
            End Get
            Set
                Me.verAplicField = value
            End Set
        End Property

        '''<remarks/>
        Public Property chCTe() As String
            Get
                ' Returns the access key text unchanged. Comparing it with another key is a plain
                ' string comparison, so surrounding whitespace in the source would make a match
                ' fail.
                Return Me.chCTeField
            End Get
            Set
                Me.chCTeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property dhRecbto() As String
            Get
                ' The receipt timestamp stays text. No DateTime parsing happens here, so time zone
                ' offsets in the value are kept as written.
                Return Me.dhRecbtoField
            End Get
            Set
                Me.dhRecbtoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property nProt() As String
            Get
                Return Me.nProtField
            End Get
            Set
                Me.nProtField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property digVal() As Byte()
            Get
                ' Returns the decoded bytes, not base64 text. An empty element gives an empty
                ' array and a missing element gives Nothing.
                Return Me.digValField
            End Get
            Set
                ' The array reference is stored without a copy. Changing its bytes afterwards
                ' changes what is serialized later.
                Me.digValField = value
            End Set
        End Property

        '''<remarks/>
        Public Property cStat() As String
            Get
                ' The status code is text. Callers comparing it with a numeric code must compare
                ' strings or convert first.
                Return Me.cStatField
            End Get
            Set
                Me.cStatField = value
            End Set
        End Property

        '''<remarks/>
        Public Property xMotivo() As String
            Get
                ' Returns the status reason text as read, paired with cStat.
                Return Me.xMotivoField
            End Get
            Set
                Me.xMotivoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property Id() As String
            Get
                ' Like TCTeInfCte.Id, written as an xsd:ID attribute. Its value is separate from
                ' that one.
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TImp
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TEndereco
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCteInfCTeNormCobr
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntEle
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCteInfCTeNormInfCTeMultimodal
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCteInfCTeNormInfGlobalizado
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCteInfCTeNormVeicNovos
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCteInfCTeNormInfCteSubTomaNaoICMS
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCteInfCTeNormInfDocInfNF
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TUnidCarga
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TUnidadeTransp
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=false)>  _
    Partial Public Class rodo

        ''' <summary>
        ''' The RNTRC property name, not this field name, sets the element name, so the element is
        ''' written as RNTRC in upper case. XmlRootAttribute lets rodo be serialized as a document
        ''' root of its own in the CT-e namespace.
        ''' </summary>
        Private rNTRCField As String

        '''<remarks/>
        Public Property RNTRC() As String
            Get
                Return Me.rNTRCField
            End Get
            Set
                Me.rNTRCField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCteEmit

        ''' <summary>
        ''' The emitter's identifiers are strings, so formatting such as leading zeros is kept
        ''' exactly.
        ''' </summary>
        Private cNPJField As String

        Private iEField As String

        Private iESTField As String

        Private xNomeField As String

        '''<remarks/>
        Public Property CNPJ() As String
            Get
                ' Returns the CNPJ text as stored. There is no CPF choice in this class, unlike
                ' the other party classes below.
                Return Me.cNPJField
            End Get
            Set
                Me.cNPJField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IE() As String
            Get
                Return Me.iEField
            End Get
            Set
                Me.iEField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IEST() As String
            Get
                Return Me.iESTField
            End Get
            Set
                Me.iESTField = value
            End Set
        End Property

        '''<remarks/>
        Public Property xNome() As String
            Get
                Return Me.xNomeField
            End Get
            Set
                Me.xNomeField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCteRem

        ''' <summary>
        ''' CNPJ and CPF are both String, so XmlSerializer cannot choose the element name by type.
        ''' XmlChoiceIdentifierAttribute makes it read ItemElementName instead, and the enum must
        ''' have members named CNPJ and CPF for the serializer to be built.
        ''' </summary>
        Private itemField As String

        ''' <summary>
        ''' Shared enum type from the NFe serialization namespace. A new instance holds the enum's
        ''' zero value, so set it together with Item or the identifier may be written under the
        ''' wrong element name.
        ''' </summary>
        Private itemElementNameField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe

        Private xNomeField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As String
            Get
                ' After reading, this holds the document number of whichever of CNPJ or CPF was
                ' present. ItemElementName tells which one it was.
                Return Me.itemField
            End Get
            Set
                ' Setting Item alone does not change ItemElementName, so the two must be kept in
                ' step by the caller.
                Me.itemField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe
            Get
                ' XmlIgnoreAttribute keeps this out of the XML. On read, XmlSerializer fills it
                ' from the element name it found.
                Return Me.itemElementNameField
            End Get
            Set
                Me.itemElementNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property xNome() As String
            Get
                Return Me.xNomeField
            End Get
            Set
                Me.xNomeField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCteExped

        ''' <summary>
        ''' Same CNPJ or CPF choice as the sender. The element name comes from ItemElementName, not
        ''' from the string value.
        ''' </summary>
        Private itemField As String

        ''' <summary>
        ''' Holds the enum value that picks CNPJ or CPF on write for the shipper block.
        ''' </summary>
        Private itemElementNameField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe

        Private xNomeField As String

        '''<remarks/>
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

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe
            Get
                ' On read this reports which identifier element the shipper block carried.
                Return Me.itemElementNameField
            End Get
            Set
                Me.itemElementNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property xNome() As String
            Get
                Return Me.xNomeField
            End Get
            Set
                Me.xNomeField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCteReceb

        ''' <summary>
        ''' The receiver's identifier uses the same choice mechanism. Changing the element list on
        ''' the property also requires matching enum members.
        ''' </summary>
        Private itemField As String

        Private itemElementNameField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe

        Private xNomeField As String

        '''<remarks/>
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

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe
            Get
                ' On read this tells whether the receiver's identifier came from CNPJ or CPF.
                Return Me.itemElementNameField
            End Get
            Set
                ' Set this before serializing, because Item's text alone does not choose the
                ' element.
                Me.itemElementNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property xNome() As String
            Get
                Return Me.xNomeField
            End Get
            Set
                Me.xNomeField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Partial Public Class TCTeInfCteDest

        ''' <summary>
        ''' The recipient's CNPJ or CPF value. Its element name is set by ItemElementName, as in the
        ''' other party classes.
        ''' </summary>
        Private itemField As String

        Private itemElementNameField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe

        Private xNomeField As String

        '''<remarks/>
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

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe
            Get
                ' On read this reports which identifier element the recipient block used.
                Return Me.itemElementNameField
            End Get
            Set
                Me.itemElementNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property xNome() As String
            Get
                ' Returns the recipient's name text as read. It is independent of the identifier
                ' choice.
                Return Me.xNomeField
            End Get
            Set
                Me.xNomeField = value
            End Set
        End Property
    End Class

End Namespace
