' Describes one peri item of TMDFeInfMDFeInfMunDescargaInfMDFeTransp for XML serialization: six
' strings, each behind a Boolean flag that the serializer consults before emitting the element.
' The constructors build instances with no values, and the values are filled in through the
' properties. A value and its flag are independent, so both must be set for an element to appear.
' After deserialization the flags show which elements were present in the input.
Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais
''' <summary>
'''Informações de carga
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", AnonymousType:=true)> _
Public Class TMDFeInfMDFeInfMunDescargaInfMDFeTranspPeri

    ''' <summary>
    ''' Stored as text and passed to the serializer unchanged.
    ''' </summary>
    Private _nONU As String

    ''' <summary>
    ''' The serializer reads this flag under the name nONUSpecified; False suppresses nONU even when
    ''' it holds text.
    ''' </summary>
    Private _nONUSpecified As Boolean

    Private _xNomeAE As String

    Private _xNomeAESpecified As Boolean

    Private _xClaRisco As String

    Private _xClaRiscoSpecified As Boolean

    Private _grEmb As String

    Private _grEmbSpecified As Boolean

    Private _qTotProd As String

    Private _qTotProdSpecified As Boolean

    Private _qVolTipo As String

    Private _qVolTipoSpecified As Boolean

    ''' <summary>
    ''' All flags start False, so serializing a new instance yields no child elements.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._nONUSpecified = false
        Me._xNomeAESpecified = false
        Me._xClaRiscoSpecified = false
        Me._grEmbSpecified = false
        Me._qTotProdSpecified = false
        Me._qVolTipoSpecified = false
    End Sub

    ''' <summary>
    ''' New(True) flags all six elements for output in one call; the values still have to be
    ''' assigned separately.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
        MyBase.New()
        Me._nONUSpecified = specified
        Me._xNomeAESpecified = specified
        Me._xClaRiscoSpecified = specified
        Me._grEmbSpecified = specified
        Me._qTotProdSpecified = specified
        Me._qVolTipoSpecified = specified
    End Sub

    Public Property nONU() As String
        Get
            Return Me._nONU
        End Get
        Set
            Me._nONU = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nONUSpecified() As Boolean
        Get
            Return Me._nONUSpecified
        End Get
        Set
            Me._nONUSpecified = value
        End Set
    End Property

    Public Property xNomeAE() As String
        Get
            Return Me._xNomeAE
        End Get
        Set
            Me._xNomeAE = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore hides the flag from the XML itself but leaves it visible to the serializer's
    ''' Specified check.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property xNomeAESpecified() As Boolean
        Get
            Return Me._xNomeAESpecified
        End Get
        Set
            Me._xNomeAESpecified = value
        End Set
    End Property

    Public Property xClaRisco() As String
        Get
            Return Me._xClaRisco
        End Get
        Set
            Me._xClaRisco = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property xClaRiscoSpecified() As Boolean
        Get
            Return Me._xClaRiscoSpecified
        End Get
        Set
            Me._xClaRiscoSpecified = value
        End Set
    End Property

    Public Property grEmb() As String
        Get
            Return Me._grEmb
        End Get
        Set
            Me._grEmb = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property grEmbSpecified() As Boolean
        Get
            Return Me._grEmbSpecified
        End Get
        Set
            Me._grEmbSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' A string rather than a number, so a value such as "3.000" keeps its exact digits in the XML.
    ''' </summary>
    Public Property qTotProd() As String
        Get
            Return Me._qTotProd
        End Get
        Set
            Me._qTotProd = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qTotProdSpecified() As Boolean
        Get
            Return Me._qTotProdSpecified
        End Get
        Set
            Me._qTotProdSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Final value and flag pair: qVolTipo is emitted only when qVolTipoSpecified is True.
    ''' </summary>
    Public Property qVolTipo() As String
        Get
            Return Me._qVolTipo
        End Get
        Set
            Me._qVolTipo = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qVolTipoSpecified() As Boolean
        Get
            Return Me._qVolTipoSpecified
        End Get
        Set
            Me._qVolTipoSpecified = value
        End Set
    End Property
End Class
End Namespace
