' Holds event-identification values, each paired with a Specified flag that XmlSerializer checks
' before writing the element and sets when reading it. The constructor clears all six flags, so an
' instance writes nothing until both a value and its flag are set. The Byte members cap their
' values at 255, and dtApuracao is written as a calendar date only.
Namespace EFDREINF.Eventos.Classes.v1_04_02.EspDesportivo
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtEspDesportivoIdeEvento
        ''' <summary>
        ''' Byte defaults to 0, so a 0 here cannot be told apart from "never set" without checking
        ''' indRetifSpecified.
        ''' </summary>
        Private indRetifField As Byte

        Private indRetifFieldSpecified As Boolean

        Private nrReciboField As String

        Private nrReciboFieldSpecified As Boolean

        ''' <summary>
        ''' Holds Date.MinValue when never assigned or absent on read. dtApuracaoSpecified is what
        ''' separates that default from a real value.
        ''' </summary>
        Private dtApuracaoField As Date

        Private dtApuracaoFieldSpecified As Boolean

        Private tpAmbField As Byte

        Private tpAmbFieldSpecified As Boolean

        Private procEmiField As Byte

        Private procEmiFieldSpecified As Boolean

        Private verProcField As String

        Private verProcFieldSpecified As Boolean

        ''' <summary>
        ''' Every flag starts False, so the serialized element is empty until the caller opts
        ''' members in.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.indRetifFieldSpecified = false
            Me.nrReciboFieldSpecified = false
            Me.dtApuracaoFieldSpecified = false
            Me.tpAmbFieldSpecified = false
            Me.procEmiFieldSpecified = false
            Me.verProcFieldSpecified = false
        End Sub

        Public Property indRetif() As Byte
            Get
                Return Me.indRetifField
            End Get
            Set
                Me.indRetifField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indRetifSpecified() As Boolean
            Get
                Return Me.indRetifFieldSpecified
            End Get
            Set
                Me.indRetifFieldSpecified = value
            End Set
        End Property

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
        ''' DataType "date" makes XmlSerializer write only the date part and drop the time of day. A
        ''' value carrying an afternoon time is written without it, and reading it back gives
        ''' midnight of that same day.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property dtApuracao() As Date
            Get
                Return Me.dtApuracaoField
            End Get
            Set
                Me.dtApuracaoField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be set True alongside dtApuracao, or the date element is skipped.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dtApuracaoSpecified() As Boolean
            Get
                Return Me.dtApuracaoFieldSpecified
            End Get
            Set
                Me.dtApuracaoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' tpAmb is Byte here, while ReinfEvtExclusaoIdeEvento declares the same-named member as
        ''' UInteger. Copying between the two needs a conversion that fails above 255.
        ''' </summary>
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
