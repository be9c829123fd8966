' Models one NF-e entry for XML serialization. It holds a key, a SegCodBarra text, a reentry
' indicator and two repeating lists, each with a Boolean flag that the serializer checks before
' writing that element. The list items are TUnidadeTransp and TMDFeInfMDFeInfMunDescargaInfNFePeri
' objects, which the serializer writes by descending into those types. The shape matches
' TMDFeInfMDFeInfMunDescargaInfMDFeTransp except for the key element and the extra SegCodBarra
' pair.
Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais
''' <summary>
'''Informações das NF-e
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", AnonymousType:=true)> _
Public Class TMDFeInfMDFeInfMunDescargaInfNFe

    Private _chNFe As String

    Private _chNFeSpecified As Boolean

    ''' <summary>
    ''' This is the only field pair absent from the MDF-e transport type, and it is written only
    ''' while _SegCodBarraSpecified is True.
    ''' </summary>
    Private _SegCodBarra As String

    Private _SegCodBarraSpecified As Boolean

    ''' <summary>
    ''' Holds the enum's zero member until assigned; only indReentregaSpecified decides whether the
    ''' element is emitted.
    ''' </summary>
    Private _indReentrega As Enumeradores.TMDFeInfMDFeInfMunDescargaInfNFeIndReentrega

    Private _indReentregaSpecified As Boolean

    Private _infUnidTransp() As TUnidadeTransp

    Private _infUnidTranspSpecified As Boolean

    Private _peri() As TMDFeInfMDFeInfMunDescargaInfNFePeri

    Private _periSpecified As Boolean

    ''' <summary>
    ''' All five flags start False, so a new instance writes no child elements until the caller
    ''' raises them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._chNFeSpecified = false
        Me._SegCodBarraSpecified = false
        Me._indReentregaSpecified = false
        Me._infUnidTranspSpecified = false
        Me._periSpecified = false
    End Sub

    ''' <summary>
    ''' Raises or clears all five flags together, while the key, the text, the enum and the arrays
    ''' keep their defaults.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
        MyBase.New()
        Me._chNFeSpecified = specified
        Me._SegCodBarraSpecified = specified
        Me._indReentregaSpecified = specified
        Me._infUnidTranspSpecified = specified
        Me._periSpecified = specified
    End Sub

    ''' <summary>
    ''' The key text is written unchanged, with no length or digit check made here.
    ''' </summary>
    Public Property chNFe() As String
        Get
            Return Me._chNFe
        End Get
        Set
            Me._chNFe = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property chNFeSpecified() As Boolean
        Get
            Return Me._chNFeSpecified
        End Get
        Set
            Me._chNFeSpecified = value
        End Set
    End Property

    Public Property SegCodBarra() As String
        Get
            Return Me._SegCodBarra
        End Get
        Set
            Me._SegCodBarra = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SegCodBarraSpecified() As Boolean
        Get
            Return Me._SegCodBarraSpecified
        End Get
        Set
            Me._SegCodBarraSpecified = value
        End Set
    End Property

    Public Property indReentrega() As Enumeradores.TMDFeInfMDFeInfMunDescargaInfNFeIndReentrega
        Get
            Return Me._indReentrega
        End Get
        Set
            Me._indReentrega = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indReentregaSpecified() As Boolean
        Get
            Return Me._indReentregaSpecified
        End Get
        Set
            Me._indReentregaSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Flattened list: each TUnidadeTransp item becomes a sibling infUnidTransp element, and a
    ''' Nothing or empty array writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infUnidTransp")>  _
    Public Property infUnidTransp() As TUnidadeTransp()
        Get
            Return Me._infUnidTransp
        End Get
        Set
            Me._infUnidTransp = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infUnidTranspSpecified() As Boolean
        Get
            Return Me._infUnidTranspSpecified
        End Get
        Set
            Me._infUnidTranspSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' peri items are likewise written as repeated sibling peri elements, one per array entry and
    ''' in array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("peri")>  _
    Public Property peri() As TMDFeInfMDFeInfMunDescargaInfNFePeri()
        Get
            Return Me._peri
        End Get
        Set
            Me._peri = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property periSpecified() As Boolean
        Get
            Return Me._periSpecified
        End Get
        Set
            Me._periSpecified = value
        End Set
    End Property
End Class
End Namespace
