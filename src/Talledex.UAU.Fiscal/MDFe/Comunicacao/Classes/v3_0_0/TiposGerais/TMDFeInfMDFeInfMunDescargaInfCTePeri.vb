' Holds one group of six text values for XML serialization, each paired with a Boolean flag that
' decides whether its element is written. The two constructors only seed the flags. Values are set
' through the properties afterwards, and setting a value never changes its flag, so a caller has
' to set both. When reading XML, the serializer raises each flag as it meets the matching element,
' so after deserialization the flags show which elements the input carried.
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
Public Class TMDFeInfMDFeInfMunDescargaInfCTePeri

    ''' <summary>
    ''' Text for nONU is written verbatim; no length or format check happens here.
    ''' </summary>
    Private _nONU As String

    ''' <summary>
    ''' Paired with _nONU through the serializer's Specified naming rule, so nONU is emitted only
    ''' while this flag is True.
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
    ''' Every element starts switched off, so a fresh instance serializes to an empty element until
    ''' flags are raised one by one.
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
    ''' Sets all six flags to the same value in one step. New(True) makes every element eligible for
    ''' output, and New(False) behaves like the parameterless constructor.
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

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML, while the serializer still reads it to
    ''' decide whether nONU goes out.
    ''' </summary>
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
    ''' qTotProd is kept as a string, so the caller's text, such as "12.5", is written unchanged
    ''' with no numeric formatting or rounding.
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

    Public Property qVolTipo() As String
        Get
            Return Me._qVolTipo
        End Get
        Set
            Me._qVolTipo = value
        End Set
    End Property

    ''' <summary>
    ''' Last flag pair: clearing it drops qVolTipo from the output even when the string holds text.
    ''' </summary>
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
