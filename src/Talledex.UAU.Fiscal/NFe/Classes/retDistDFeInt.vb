' Maps the retDistDFeInt response: header values at the root, then a loteDistDFeInt block holding
' a list of docZip entries. Data flows from the root to loteDistDFeInt to the docZip list. Each
' entry carries NSU and schema attributes, and its element text is decoded from base64 into Value
' bytes. Both containers are created in constructors, so a freshly built or freshly read object
' exposes an empty list rather than Nothing.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports System.Xml.Serialization

Namespace NFe.Classes
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", AnonymousType:=True)> _
    Public Class retDistDFeIntLoteDistDFeInt
        ''' <summary>
        ''' The list receives every docZip element read inside loteDistDFeInt, in document order.
        ''' </summary>
        Private docZipField As System.Collections.Generic.List(Of retDistDFeIntLoteDistDFeIntDocZip)

        ''' <summary>
        ''' Creating the list up front gives XmlSerializer an existing collection to append each
        ''' docZip to. A caller can iterate it without a null check unless something later assigns
        ''' Nothing through the setter.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.docZipField = New System.Collections.Generic.List(Of retDistDFeIntLoteDistDFeIntDocZip)
        End Sub

        ''' <summary>
        ''' XmlElement on a list writes each item as a repeated docZip element directly under
        ''' loteDistDFeInt, with no wrapper element. An empty list writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("docZip")> _
        Public Property docZip() As System.Collections.Generic.List(Of retDistDFeIntLoteDistDFeIntDocZip)
            Get
                Return Me.docZipField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of retDistDFeIntLoteDistDFeIntDocZip))
                Me.docZipField = value
            End Set
        End Property
    End Class

    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", AnonymousType:=True)> _
    Public Class retDistDFeIntLoteDistDFeIntDocZip
        Private nSUField As String
        Private schemaField As String
        Private valueField() As Byte

        ''' <summary>
        ''' The NSU attribute is declared as xs:token and handled as a string, so its digits and
        ''' padding are kept exactly as received.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property NSU() As String
            Get
                Return Me.nSUField
            End Get
            Set(ByVal value As String)
                Me.nSUField = value
            End Set
        End Property

        ''' <summary>
        ''' The schema attribute text is stored as given; nothing here checks or interprets it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property schema() As String
            Get
                Return Me.schemaField
            End Get
            Set(ByVal value As String)
                Me.schemaField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlText maps the content of the docZip element itself, not a child element. Its base64
        ''' text is decoded into these bytes on read and re-encoded on write.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute(DataType:="base64Binary")> _
        Public Property Value() As Byte()
            Get
                Return Me.valueField
            End Get
            Set(ByVal value As Byte())
                Me.valueField = value
            End Set
        End Property
    End Class

    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False)> _
    Public Class retDistDFeInt
        Private tpAmbField As TAmb
        Private verAplicField As String
        Private cStatField As String
        Private xMotivoField As String
        Private dhRespField As String
        Private ultNSUField As String
        Private maxNSUField As String
        Private loteDistDFeIntField As retDistDFeIntLoteDistDFeInt
        Private versaoField As TVerDistDFe

        ''' <summary>
        ''' A new response already holds an empty loteDistDFeInt, but loteDistDFeIntSpecified
        ''' defaults to False, so the block is written only after that flag is set. A read that
        ''' finds no loteDistDFeInt element leaves this empty instance in place with the flag still
        ''' False.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.loteDistDFeInt = New retDistDFeIntLoteDistDFeInt
        End Sub

        Public Property tpAmb() As TAmb

        Public Property verAplic() As String

        Public Property cStat() As String

        Public Property xMotivo() As String

        Public Property dhResp() As String

        ''' <summary>
        ''' ultNSU and maxNSU are xs:token values kept as strings, so padded digits are not
        ''' reformatted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
        Public Property ultNSU() As String

        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
        Public Property maxNSU() As String

        Public Property loteDistDFeInt() As retDistDFeIntLoteDistDFeInt

        ''' <summary>
        ''' After a read, True means the loteDistDFeInt element was present. Checking this
        ''' distinguishes a missing block from one that exists but contains no docZip entries.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property loteDistDFeIntSpecified() As Boolean

        ''' <summary>
        ''' Written as an attribute on the root element and always emitted, because it has no
        ''' Specified companion.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versao() As TVerDistDFe
    End Class
End Namespace
