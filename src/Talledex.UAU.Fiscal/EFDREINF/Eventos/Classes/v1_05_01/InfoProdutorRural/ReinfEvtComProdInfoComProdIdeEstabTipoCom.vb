' Holds indCom, the strings vlrRecBruta and codAnaCont, and a list of nfs entries for
' XmlSerializer. It sits one level below ReinfEvtComProdInfoComProdIdeEstab and above
' ReinfEvtComProdInfoComProdIdeEstabTipoComNfs. Each member is written only while its Specified
' flag is True, and reading XML sets the flag for each element found.
Option Strict Off
Option Explicit On

Namespace EFDREINF.Eventos.Classes.v1_05_01.InfoProdutorRural

<System.Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")> _
Public Class ReinfEvtComProdInfoComProdIdeEstabTipoCom
    
    Private indComField As UInteger
    
    Private indComFieldSpecified As Boolean
    
    Private vlrRecBrutaField As String
    
    Private vlrRecBrutaFieldSpecified As Boolean
    
    Private codAnaContField As String
    
    Private codAnaContFieldSpecified As Boolean
    
    ''' <summary>
    ''' Starts as Nothing until it is assigned or filled by deserialization, so adding entries
    ''' requires a list to be assigned first.
    ''' </summary>
    Private nfsField As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoComNfs)
    
    Private nfsFieldSpecified As Boolean
    
    Public Sub New()
        Me.indComSpecified = False
        Me.vlrRecBrutaSpecified = False
        Me.codAnaContSpecified = False
        Me.nfsSpecified = False
    End Sub
    
    ''' <summary>
    ''' Reads 0 until assigned; indComSpecified, not the value, records whether it was set.
    ''' </summary>
    Public Property indCom() As UInteger
        Get
            Return Me.indComField
        End Get
        Set
            Me.indComField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property indComSpecified() As Boolean
        Get
            Return Me.indComFieldSpecified
        End Get
        Set
            Me.indComFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Kept as text, so the amount is written exactly as given with no numeric formatting applied.
    ''' </summary>
    Public Property vlrRecBruta() As String
        Get
            Return Me.vlrRecBrutaField
        End Get
        Set
            Me.vlrRecBrutaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrRecBrutaSpecified() As Boolean
        Get
            Return Me.vlrRecBrutaFieldSpecified
        End Get
        Set
            Me.vlrRecBrutaFieldSpecified = value
        End Set
    End Property
    
    Public Property codAnaCont() As String
        Get
            Return Me.codAnaContField
        End Get
        Set
            Me.codAnaContField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property codAnaContSpecified() As Boolean
        Get
            Return Me.codAnaContFieldSpecified
        End Get
        Set
            Me.codAnaContFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each entry serializes as a separate nfs element directly inside this element. With two
    ''' entries and nfsSpecified True, the output holds two nfs siblings; with the flag False, it
    ''' holds none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("nfs")> _
    Public Property nfs() As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoComNfs)
        Get
            Return Me.nfsField
        End Get
        Set
            Me.nfsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nfsSpecified() As Boolean
        Get
            Return Me.nfsFieldSpecified
        End Get
        Set
            Me.nfsFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
