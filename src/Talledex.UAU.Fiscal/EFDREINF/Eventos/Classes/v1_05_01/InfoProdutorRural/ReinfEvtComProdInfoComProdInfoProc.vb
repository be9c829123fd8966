' Holds tpProc, nrProc, codSusp and three text amounts for one infoProc entry.
' ReinfEvtComProdInfoComProd writes these entries as repeated infoProc siblings. Every member has
' a Specified partner that XmlSerializer reads when writing and sets when reading, so a value
' reaches the XML only if the caller sets both the value and its flag. The value types here read
' as 0 until set, which is why the flags, not the values, record presence.
Option Strict Off
Option Explicit On

Namespace EFDREINF.Eventos.Classes.v1_05_01.InfoProdutorRural

<System.Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")> _
Public Class ReinfEvtComProdInfoComProdInfoProc
    
    ''' <summary>
    ''' A Byte, so only 0 to 255 fit; it is written as a plain decimal integer.
    ''' </summary>
    Private tpProcField As Byte
    
    Private tpProcFieldSpecified As Boolean
    
    Private nrProcField As String
    
    Private nrProcFieldSpecified As Boolean
    
    ''' <summary>
    ''' An unsigned 64-bit field, so it holds 0 up to 18446744073709551615 and cannot hold
    ''' negatives. The serializer writes it as a plain integer without leading zeros, so a code
    ''' entered as 00123 comes out as 123.
    ''' </summary>
    Private codSuspField As ULong
    
    Private codSuspFieldSpecified As Boolean
    
    ''' <summary>
    ''' The suspended amounts are text and are written exactly as supplied. Nothing here checks
    ''' their format or relates them to the totals on ReinfEvtComProdInfoComProdIdeEstab.
    ''' </summary>
    Private vlrCPSuspField As String
    
    Private vlrCPSuspFieldSpecified As Boolean
    
    Private vlrRatSuspField As String
    
    Private vlrRatSuspFieldSpecified As Boolean
    
    Private vlrSenarSuspField As String
    
    Private vlrSenarSuspFieldSpecified As Boolean
    
    ''' <summary>
    ''' The six flags start False, so an entry added to the infoProc list without setting its flags
    ''' serializes as an empty infoProc element.
    ''' </summary>
    Public Sub New()
        Me.tpProcSpecified = False
        Me.nrProcSpecified = False
        Me.codSuspSpecified = False
        Me.vlrCPSuspSpecified = False
        Me.vlrRatSuspSpecified = False
        Me.vlrSenarSuspSpecified = False
    End Sub
    
    Public Property tpProc() As Byte
        Get
            Return Me.tpProcField
        End Get
        Set
            Me.tpProcField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpProcSpecified() As Boolean
        Get
            Return Me.tpProcFieldSpecified
        End Get
        Set
            Me.tpProcFieldSpecified = value
        End Set
    End Property
    
    Public Property nrProc() As String
        Get
            Return Me.nrProcField
        End Get
        Set
            Me.nrProcField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrProcSpecified() As Boolean
        Get
            Return Me.nrProcFieldSpecified
        End Get
        Set
            Me.nrProcFieldSpecified = value
        End Set
    End Property
    
    Public Property codSusp() As ULong
        Get
            Return Me.codSuspField
        End Get
        Set
            Me.codSuspField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property codSuspSpecified() As Boolean
        Get
            Return Me.codSuspFieldSpecified
        End Get
        Set
            Me.codSuspFieldSpecified = value
        End Set
    End Property
    
    Public Property vlrCPSusp() As String
        Get
            Return Me.vlrCPSuspField
        End Get
        Set
            Me.vlrCPSuspField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrCPSuspSpecified() As Boolean
        Get
            Return Me.vlrCPSuspFieldSpecified
        End Get
        Set
            Me.vlrCPSuspFieldSpecified = value
        End Set
    End Property
    
    Public Property vlrRatSusp() As String
        Get
            Return Me.vlrRatSuspField
        End Get
        Set
            Me.vlrRatSuspField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrRatSuspSpecified() As Boolean
        Get
            Return Me.vlrRatSuspFieldSpecified
        End Get
        Set
            Me.vlrRatSuspFieldSpecified = value
        End Set
    End Property
    
    Public Property vlrSenarSusp() As String
        Get
            Return Me.vlrSenarSuspField
        End Get
        Set
            Me.vlrSenarSuspField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrSenarSuspSpecified() As Boolean
        Get
            Return Me.vlrSenarSuspFieldSpecified
        End Get
        Set
            Me.vlrSenarSuspFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
