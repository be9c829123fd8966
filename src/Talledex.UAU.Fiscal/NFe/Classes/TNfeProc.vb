' Models the nfeProc root element, which pairs an NFe element kept as a raw XmlNode with a typed
' protNFe element, plus a versao attribute, all handled by XmlSerializer. Because NFe is captured
' as a node tree rather than mapped to a class, its content passes through serialization as it was
' loaded. Each member has a Specified flag. The constructor clears every flag and creates an empty
' protNFe, so nothing but the root is written until the caller raises the flags.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Classes


    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"), _
     Global.System.SerializableAttribute(), _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"), _
     Global.System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/nfe"), _
     Global.System.Xml.Serialization.XmlRootAttribute("nfeProc", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
     Global.System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TNfeProc

        ''' <summary>
        ''' XmlAnyElement named NFe means only an element with that name is captured here on
        ''' reading, and the node is written back as-is on serialization.
        ''' </summary>
        Private _NFe As Xml.XmlNode

        ''' <summary>
        ''' When False, the NFe node is skipped on writing even if one is assigned.
        ''' </summary>
        Private _NFeSpecified As Boolean

        ''' <summary>
        ''' Mapped to the protNFe element and built from TProtNFe's own serialization attributes.
        ''' </summary>
        Private _protNFe As TProtNFe

        Private _protNFeSpecified As Boolean

        ''' <summary>
        ''' Written as the versao attribute on the root while _versaoSpecified is True.
        ''' </summary>
        Private _versao As TVerNFe

        Private _versaoSpecified As Boolean

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlAnyElementAttribute("NFe")> _
        Public Property NFe() As Xml.XmlNode
            Get
                Return Me._NFe
            End Get
            Set(ByVal value As Xml.XmlNode)
                Me._NFe = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property NFeSpecified() As Boolean
            Get
                Return Me._NFeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._NFeSpecified = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlElementAttribute("protNFe")> _
        Public Property protNFe() As TProtNFe
            Get
                Return Me._protNFe
            End Get
            Set(ByVal value As TProtNFe)
                Me._protNFe = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property protNFeSpecified() As Boolean
            Get
                Return Me._protNFeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._protNFeSpecified = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versao() As TVerNFe
            Get
                Return Me._versao
            End Get
            Set(ByVal value As TVerNFe)
                Me._versao = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The constructor leaves NFe as Nothing, so a node must be assigned before the NFe element
        ''' can be written.
        ''' </summary>
        Public Sub New()
            ' Explicit base call. It adds nothing beyond what the compiler would already insert.
            MyBase.New()
            ' All three flags start False, so a new object serializes as an empty nfeProc root.
            Me.NFeSpecified = False
            Me.protNFeSpecified = False
            Me.versaoSpecified = False
            ' protNFe is filled last, after the flags. The new TProtNFe is still left out of the
            ' XML until protNFeSpecified is True.
            Me.protNFe = New TProtNFe
        End Sub
    End Class

End Namespace
