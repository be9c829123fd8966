' Holds indRetif, nrRecibo, perApur, tpAmb, procEmi and verProc as the serializable shape of one
' XML element handled by XmlSerializer. Every value is paired with a Specified flag that the
' serializer checks. A False flag drops the element on output, and reading XML sets the flag True
' for each element it finds. The value and its flag are separate fields, so both must be set
' before serializing; the order in which they are set does not matter.
Option Strict Off
Option Explicit On

Namespace EFDREINF.Eventos.Classes.v1_05_01.InfoProdutorRural

<System.Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")> _
Public Class ReinfEvtComProdIdeEvento
    
    ''' <summary>
    ''' A Byte holds only 0 to 255, and it is written as a plain decimal integer.
    ''' </summary>
    Private indRetifField As Byte
    
    Private indRetifFieldSpecified As Boolean
    
    Private nrReciboField As String
    
    Private nrReciboFieldSpecified As Boolean
    
    Private perApurField As Date
    
    Private perApurFieldSpecified As Boolean
    
    Private tpAmbField As Byte
    
    Private tpAmbFieldSpecified As Boolean
    
    Private procEmiField As Byte
    
    Private procEmiFieldSpecified As Boolean
    
    Private verProcField As String
    
    Private verProcFieldSpecified As Boolean
    
    ''' <summary>
    ''' Every flag starts False, so a fresh instance writes an empty element. The Byte values read
    ''' as 0 until set, so only these flags tell an unset value from a deliberate 0.
    ''' </summary>
    Public Sub New()
        Me.indRetifSpecified = False
        Me.nrReciboSpecified = False
        Me.perApurSpecified = False
        Me.tpAmbSpecified = False
        Me.procEmiSpecified = False
        Me.verProcSpecified = False
    End Sub
    
    Public Property indRetif() As Byte
        Get
            Return Me.indRetifField
        End Get
        Set
            Me.indRetifField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself from becoming an element. The serializer still finds the
    ''' flag by its name, which must stay the member name followed by Specified.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property indRetifSpecified() As Boolean
        Get
            Return Me.indRetifFieldSpecified
        End Get
        Set
            Me.indRetifFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' A null string is also left out by the serializer, but a non-null value is still dropped
    ''' while nrReciboSpecified is False.
    ''' </summary>
    Public Property nrRecibo() As String
        Get
            Return Me.nrReciboField
        End Get
        Set
            Me.nrReciboField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrReciboSpecified() As Boolean
        Get
            Return Me.nrReciboFieldSpecified
        End Get
        Set
            Me.nrReciboFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' No DataType is given, so the serializer writes this as a full date-and-time value. This
    ''' differs from dtEmissaoNF on the nfs entry class, which is limited to the date part.
    ''' </summary>
    Public Property perApur() As Date
        Get
            Return Me.perApurField
        End Get
        Set
            Me.perApurField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property perApurSpecified() As Boolean
        Get
            Return Me.perApurFieldSpecified
        End Get
        Set
            Me.perApurFieldSpecified = value
        End Set
    End Property
    
    Public Property tpAmb() As Byte
        Get
            Return Me.tpAmbField
        End Get
        Set
            Me.tpAmbField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpAmbSpecified() As Boolean
        Get
            Return Me.tpAmbFieldSpecified
        End Get
        Set
            Me.tpAmbFieldSpecified = value
        End Set
    End Property
    
    Public Property procEmi() As Byte
        Get
            Return Me.procEmiField
        End Get
        Set
            Me.procEmiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property procEmiSpecified() As Boolean
        Get
            Return Me.procEmiFieldSpecified
        End Get
        Set
            Me.procEmiFieldSpecified = value
        End Set
    End Property
    
    Public Property verProc() As String
        Get
            Return Me.verProcField
        End Get
        Set
            Me.verProcField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property verProcSpecified() As Boolean
        Get
            Return Me.verProcFieldSpecified
        End Get
        Set
            Me.verProcFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
