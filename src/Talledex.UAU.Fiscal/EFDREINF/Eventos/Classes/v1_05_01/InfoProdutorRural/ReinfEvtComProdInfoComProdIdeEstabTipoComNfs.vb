' Holds serie, numDocto, dtEmissaoNF and vlrBruto for one nfs entry, the innermost level of the
' nested XmlSerializer model. Each value has a Specified flag. The serializer writes the element
' only while the flag is True and sets the flag True when it reads the element.
Option Strict Off
Option Explicit On

Namespace EFDREINF.Eventos.Classes.v1_05_01.InfoProdutorRural

<System.Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")> _
Public Class ReinfEvtComProdInfoComProdIdeEstabTipoComNfs
    
    Private serieField As String
    
    Private serieFieldSpecified As Boolean
    
    Private numDoctoField As String
    
    Private numDoctoFieldSpecified As Boolean
    
    ''' <summary>
    ''' Defaults to the minimum Date until set, and dtEmissaoNFSpecified keeps that default out of
    ''' the output.
    ''' </summary>
    Private dtEmissaoNFField As Date
    
    Private dtEmissaoNFFieldSpecified As Boolean
    
    ''' <summary>
    ''' Kept as text, so it is written exactly as supplied; formatting the amount is left to the
    ''' caller.
    ''' </summary>
    Private vlrBrutoField As String
    
    Private vlrBrutoFieldSpecified As Boolean
    
    ''' <summary>
    ''' All four flags start False, so a new entry serializes as an empty nfs element until its
    ''' values are marked.
    ''' </summary>
    Public Sub New()
        Me.serieSpecified = False
        Me.numDoctoSpecified = False
        Me.dtEmissaoNFSpecified = False
        Me.vlrBrutoSpecified = False
    End Sub
    
    Public Property serie() As String
        Get
            Return Me.serieField
        End Get
        Set
            Me.serieField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property serieSpecified() As Boolean
        Get
            Return Me.serieFieldSpecified
        End Get
        Set
            Me.serieFieldSpecified = value
        End Set
    End Property
    
    Public Property numDocto() As String
        Get
            Return Me.numDoctoField
        End Get
        Set
            Me.numDoctoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property numDoctoSpecified() As Boolean
        Get
            Return Me.numDoctoFieldSpecified
        End Get
        Set
            Me.numDoctoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType date makes the serializer write only the year-month-day part and drop the time of
    ''' day, and on reading it expects that form. Any time set on the Date is lost in the output.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property dtEmissaoNF() As Date
        Get
            Return Me.dtEmissaoNFField
        End Get
        Set
            Me.dtEmissaoNFField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dtEmissaoNFSpecified() As Boolean
        Get
            Return Me.dtEmissaoNFFieldSpecified
        End Get
        Set
            Me.dtEmissaoNFFieldSpecified = value
        End Set
    End Property
    
    Public Property vlrBruto() As String
        Get
            Return Me.vlrBrutoField
        End Get
        Set
            Me.vlrBrutoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrBrutoSpecified() As Boolean
        Get
            Return Me.vlrBrutoFieldSpecified
        End Get
        Set
            Me.vlrBrutoFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
