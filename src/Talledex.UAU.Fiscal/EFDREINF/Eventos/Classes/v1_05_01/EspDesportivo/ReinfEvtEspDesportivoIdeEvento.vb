' Holds one event's identification fields as a plain record for System.Xml.Serialization. Each
' value property has a Boolean partner flag. XmlSerializer reads that flag to decide whether to
' write the element, and sets it when it reads the element back. The constructor clears every
' flag, so a new instance writes none of its six elements until a caller sets both the value and
' its flag. Nothing is validated: setters store whatever they receive.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.EspDesportivo

    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtEspDesportivoIdeEvento
        
        ''' <summary>
        ''' Byte, so only 0 to 255 can be held; a wider numeric value must be narrowed by the caller
        ''' before it is assigned.
        ''' </summary>
        Private _indRetif As Byte
        
        Private _indRetifSpecified As Boolean
        
        Private _nrRecibo As String
        
        Private _nrReciboSpecified As Boolean
        
        Private _dtApuracao As Date
        
        Private _dtApuracaoSpecified As Boolean
        
        Private _tpAmb As Byte
        
        Private _tpAmbSpecified As Boolean
        
        Private _procEmi As Byte
        
        Private _procEmiSpecified As Boolean
        
        Private _verProc As String
        
        Private _verProcSpecified As Boolean
        
        ''' <summary>
        ''' Every flag starts False, which is also the Boolean default, so omission is the starting
        ''' state; a value set without its flag is silently left out of the XML.
        ''' </summary>
        Public Sub New()
            Me.indRetifSpecified = False
            Me.nrReciboSpecified = False
            Me.dtApuracaoSpecified = False
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub
        
        Public Property indRetif() As Byte
            Get
                Return Me._indRetif
            End Get
            Set
                Me._indRetif = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag from becoming an element of its own. The serializer still pairs
        ''' it with indRetif through the Specified suffix, and on read sets it True only if an
        ''' indRetif element was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property indRetifSpecified() As Boolean
            Get
                Return Me._indRetifSpecified
            End Get
            Set
                Me._indRetifSpecified = value
            End Set
        End Property
        
        Public Property nrRecibo() As String
            Get
                Return Me._nrRecibo
            End Get
            Set
                Me._nrRecibo = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nrReciboSpecified() As Boolean
            Get
                Return Me._nrReciboSpecified
            End Get
            Set
                Me._nrReciboSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as xs:date, so only the calendar day goes out and any time of day in the Date is
        ''' lost on a round trip; while dtApuracaoSpecified is False the default Date is never
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property dtApuracao() As Date
            Get
                Return Me._dtApuracao
            End Get
            Set
                Me._dtApuracao = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dtApuracaoSpecified() As Boolean
            Get
                Return Me._dtApuracaoSpecified
            End Get
            Set
                Me._dtApuracaoSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' tpAmb and procEmi are Byte here, while the matching identification classes of the
        ''' exclusion and closing events hold them as UInteger.
        ''' </summary>
        Public Property tpAmb() As Byte
            Get
                Return Me._tpAmb
            End Get
            Set
                Me._tpAmb = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set
                Me._tpAmbSpecified = value
            End Set
        End Property
        
        Public Property procEmi() As Byte
            Get
                Return Me._procEmi
            End Get
            Set
                Me._procEmi = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set
                Me._procEmiSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A String stored as given, Nothing included; it is written only when verProcSpecified is
        ''' True.
        ''' </summary>
        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set
                Me._verProc = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set
                Me._verProcSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
