' Holds tpInscEstab, nrInscEstab, four monetary amounts kept as text and a list of tipoCom
' entries. It forms one level of the nested XmlSerializer model, below ReinfEvtComProdInfoComProd
' and above ReinfEvtComProdInfoComProdIdeEstabTipoCom. Each member has a Specified partner, and
' the serializer writes a member only while its partner is True. Reading XML sets the partner True
' for each member it reads. Setting a value does not set its flag, so callers must set both.
Option Strict Off
Option Explicit On

Namespace EFDREINF.Eventos.Classes.v1_05_01.InfoProdutorRural

<System.Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")> _
Public Class ReinfEvtComProdInfoComProdIdeEstab
    
    Private tpInscEstabField As UInteger
    
    Private tpInscEstabFieldSpecified As Boolean
    
    Private nrInscEstabField As String
    
    Private nrInscEstabFieldSpecified As Boolean
    
    ''' <summary>
    ''' Amounts are kept as String, so the serializer writes the text exactly as given. Any decimal
    ''' separator or number of places must be produced by the caller, and nothing here checks that
    ''' the text is a number.
    ''' </summary>
    Private vlrRecBrutaTotalField As String
    
    Private vlrRecBrutaTotalFieldSpecified As Boolean
    
    Private vlrCPApurField As String
    
    Private vlrCPApurFieldSpecified As Boolean
    
    Private vlrRatApurField As String
    
    Private vlrRatApurFieldSpecified As Boolean
    
    Private vlrSenarApurField As String
    
    Private vlrSenarApurFieldSpecified As Boolean
    
    ''' <summary>
    ''' Starts as Nothing because the constructor does not create the list. Code that adds entries
    ''' must assign a new list first, while reading XML creates the list.
    ''' </summary>
    Private tipoComField As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoCom)
    
    Private tipoComFieldSpecified As Boolean
    
    ''' <summary>
    ''' All seven flags start False, so a newly created instance serializes as an empty element
    ''' until the caller marks the members it fills.
    ''' </summary>
    Public Sub New()
        Me.tpInscEstabSpecified = False
        Me.nrInscEstabSpecified = False
        Me.vlrRecBrutaTotalSpecified = False
        Me.vlrCPApurSpecified = False
        Me.vlrRatApurSpecified = False
        Me.vlrSenarApurSpecified = False
        Me.tipoComSpecified = False
    End Sub
    
    ''' <summary>
    ''' Being a value type, this reads as 0 until set, so only tpInscEstabSpecified tells an unset
    ''' value from a deliberate 0.
    ''' </summary>
    Public Property tpInscEstab() As UInteger
        Get
            Return Me.tpInscEstabField
        End Get
        Set
            Me.tpInscEstabField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpInscEstabSpecified() As Boolean
        Get
            Return Me.tpInscEstabFieldSpecified
        End Get
        Set
            Me.tpInscEstabFieldSpecified = value
        End Set
    End Property
    
    Public Property nrInscEstab() As String
        Get
            Return Me.nrInscEstabField
        End Get
        Set
            Me.nrInscEstabField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrInscEstabSpecified() As Boolean
        Get
            Return Me.nrInscEstabFieldSpecified
        End Get
        Set
            Me.nrInscEstabFieldSpecified = value
        End Set
    End Property
    
    Public Property vlrRecBrutaTotal() As String
        Get
            Return Me.vlrRecBrutaTotalField
        End Get
        Set
            Me.vlrRecBrutaTotalField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrRecBrutaTotalSpecified() As Boolean
        Get
            Return Me.vlrRecBrutaTotalFieldSpecified
        End Get
        Set
            Me.vlrRecBrutaTotalFieldSpecified = value
        End Set
    End Property
    
    Public Property vlrCPApur() As String
        Get
            Return Me.vlrCPApurField
        End Get
        Set
            Me.vlrCPApurField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrCPApurSpecified() As Boolean
        Get
            Return Me.vlrCPApurFieldSpecified
        End Get
        Set
            Me.vlrCPApurFieldSpecified = value
        End Set
    End Property
    
    Public Property vlrRatApur() As String
        Get
            Return Me.vlrRatApurField
        End Get
        Set
            Me.vlrRatApurField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrRatApurSpecified() As Boolean
        Get
            Return Me.vlrRatApurFieldSpecified
        End Get
        Set
            Me.vlrRatApurFieldSpecified = value
        End Set
    End Property
    
    Public Property vlrSenarApur() As String
        Get
            Return Me.vlrSenarApurField
        End Get
        Set
            Me.vlrSenarApurField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrSenarApurSpecified() As Boolean
        Get
            Return Me.vlrSenarApurFieldSpecified
        End Get
        Set
            Me.vlrSenarApurFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each list entry becomes its own tipoCom element at this level, in list order. An empty list
    ''' writes no tipoCom element even when its flag is True.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("tipoCom")> _
    Public Property tipoCom() As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoCom)
        Get
            Return Me.tipoComField
        End Get
        Set
            Me.tipoComField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tipoComSpecified() As Boolean
        Get
            Return Me.tipoComFieldSpecified
        End Get
        Set
            Me.tipoComFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
