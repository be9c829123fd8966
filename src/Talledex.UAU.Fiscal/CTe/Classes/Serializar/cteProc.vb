' Maps the cteProc root element for XmlSerializer, pairing a TCTe document with a TProtCTe object
' as child elements. It also carries a versao attribute and the ipTransmissor, nPortaCon and
' dhConexao child elements. Every member has a Specified flag that starts False; the serializer
' writes a member only when its flag is True and sets the flag True for each member it reads.
' After deserializing, callers can test CTeSpecified and protCTeSpecified to see which parts the
' file actually held.
Imports System.Xml.Serialization

Namespace CTe.Classes.Serializar

    ''' <summary>
    ''' AnonymousType means no separate schema type name is used; the root element name comes from
    ''' the class name, cteProc.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False),
     System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class cteProc

        Private cTeField As TCTe

        Private protCTeField As TProtCTe

        Private versaoField As String

        Private ipTransmissorField As String

        Private nPortaConField As String

        Private dhConexaoField As String

        Private _CTeSpecified As Boolean
        Private _protCTeSpecified As Boolean
        Private _versaoSpecified As Boolean
        Private _ipTransmissorSpecified As Boolean
        Private _nPortaConSpecified As Boolean
        Private _dhConexaoSpecified As Boolean

        ''' <summary>
        ''' Both child objects are created so callers can fill them in place, but with CTeSpecified
        ''' and protCTeSpecified False they are not written; a fresh instance serializes as an empty
        ''' cteProc element with no versao.
        ''' </summary>
        Sub New()
            MyBase.New()
            Me.protCTeField = New TProtCTe()
            Me.cTeField = New TCTe()
            Me.CTeSpecified = False
            Me.protCTeSpecified = False
            Me.versaoSpecified = False
            Me.ipTransmissorSpecified = False
            Me.nPortaConSpecified = False
            Me.dhConexaoSpecified = False
        End Sub

        ''' <summary>
        ''' Written under the element name CTe taken from this property. The XmlRoot on TCTe only
        ''' applies when a TCTe is serialized on its own, though the namespace is the same here.
        ''' </summary>
        Public Property CTe() As TCTe
            Get
                Return Me.cTeField
            End Get
            Set(ByVal value As TCTe)
                Me.cTeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CTeSpecified() As Boolean
            Get
                Return Me._CTeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._CTeSpecified = value
            End Set
        End Property

        Public Property protCTe() As TProtCTe
            Get
                Return Me.protCTeField
            End Get
            Set(ByVal value As TProtCTe)
                Me.protCTeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property protCTeSpecified() As Boolean
            Get
                Return Me._protCTeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._protCTeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute of cteProc, not as a child element, and only when
        ''' versaoSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set(ByVal value As String)
                Me.versaoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' This and the two connection values after it are plain strings with no parsing or format
        ''' check; for example nPortaCon keeps "0443" as given rather than turning it into a number.
        ''' </summary>
        Public Property ipTransmissor() As String
            Get
                Return Me.ipTransmissorField
            End Get
            Set(ByVal value As String)
                Me.ipTransmissorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ipTransmissorSpecified() As Boolean
            Get
                Return Me._ipTransmissorSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ipTransmissorSpecified = value
            End Set
        End Property

        Public Property nPortaCon() As String
            Get
                Return Me.nPortaConField
            End Get
            Set(ByVal value As String)
                Me.nPortaConField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nPortaConSpecified() As Boolean
            Get
                Return Me._nPortaConSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nPortaConSpecified = value
            End Set
        End Property

        Public Property dhConexao() As String
            Get
                Return Me.dhConexaoField
            End Get
            Set(ByVal value As String)
                Me.dhConexaoField = value
            End Set
        End Property

        Public Property dhConexaoSpecified() As Boolean
            Get
                Return Me._dhConexaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dhConexaoSpecified = value
            End Set
        End Property

    End Class

End Namespace
