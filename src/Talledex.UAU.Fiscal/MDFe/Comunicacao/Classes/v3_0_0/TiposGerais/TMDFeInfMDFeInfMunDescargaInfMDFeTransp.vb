' Models one earlier MDF-e reference for XML serialization. It holds a key, a reentry indicator
' and two repeating child lists, and each of these is guarded by a Specified flag that the
' serializer checks before writing. The peri list holds
' TMDFeInfMDFeInfMunDescargaInfMDFeTranspPeri items and the infUnidTransp list holds
' TUnidadeTransp items, and the serializer descends into those types for each entry. The
' constructors set only flags, never values.
Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais
''' <summary>
'''Documentos de transporte anterior (MDF-e)
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", AnonymousType:=true)> _
Public Class TMDFeInfMDFeInfMunDescargaInfMDFeTransp

    Private _chMDFe As String

    Private _chMDFeSpecified As Boolean

    ''' <summary>
    ''' As a value type, this enum starts at its zero member and can't be left empty, so only its
    ''' flag keeps it out of the XML.
    ''' </summary>
    Private _indReentrega As Enumeradores.TMDFeInfMDFeInfMunDescargaInfMDFeTranspIndReentrega

    ''' <summary>
    ''' Has to be set True along with indReentrega; assigning indReentrega alone leaves the element
    ''' absent from the output.
    ''' </summary>
    Private _indReentregaSpecified As Boolean

    Private _infUnidTransp() As TUnidadeTransp

    Private _infUnidTranspSpecified As Boolean

    Private _peri() As TMDFeInfMDFeInfMunDescargaInfMDFeTranspPeri

    Private _periSpecified As Boolean

    Public Sub New()
        MyBase.New()
        Me._chMDFeSpecified = false
        Me._indReentregaSpecified = false
        Me._infUnidTranspSpecified = false
        Me._periSpecified = false
    End Sub

    ''' <summary>
    ''' Sets all four flags at once, but the arrays stay Nothing, so a True flag alone adds no list
    ''' items.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
        MyBase.New()
        Me._chMDFeSpecified = specified
        Me._indReentregaSpecified = specified
        Me._infUnidTranspSpecified = specified
        Me._periSpecified = specified
    End Sub

    Public Property chMDFe() As String
        Get
            Return Me._chMDFe
        End Get
        Set
            Me._chMDFe = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property chMDFeSpecified() As Boolean
        Get
            Return Me._chMDFeSpecified
        End Get
        Set
            Me._chMDFeSpecified = value
        End Set
    End Property

    Public Property indReentrega() As Enumeradores.TMDFeInfMDFeInfMunDescargaInfMDFeTranspIndReentrega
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
    ''' XmlElement with the item name makes each array entry a repeated sibling element named
    ''' infUnidTransp, with no wrapping container; for example, three entries give three
    ''' infUnidTransp elements.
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
    ''' peri uses the same flat layout: every array item becomes its own peri element, in array
    ''' order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("peri")>  _
    Public Property peri() As TMDFeInfMDFeInfMunDescargaInfMDFeTranspPeri()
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
