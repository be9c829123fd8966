' Holds one entry of the infoProcRetPr list, shaped like the infoProcRetAd entry: tpProcRetPrinc,
' nrProcRetPrinc, codSuspPrinc and valorPrinc. Each is paired with a Specified flag that
' XmlSerializer reads before emitting that element. Every flag is False after construction, so
' each value reaches the XML only once its flag is also set to True.
Namespace EFDREINF.Eventos.Classes.v1_04_02.PrestadorServicos

    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    <System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr
        ''' <summary>
        ''' tpProcRetPrinc is a UInteger and defaults to 0. Because value types have no empty state,
        ''' tpProcRetPrincSpecified is the only way to leave it out.
        ''' </summary>
        Private _tpProcRetPrinc As UInteger

        Private _tpProcRetPrincSpecified As Boolean

        ''' <summary>
        ''' nrProcRetPrinc is written as the exact text assigned, and is skipped whenever its flag
        ''' is False or the value is Nothing.
        ''' </summary>
        Private _nrProcRetPrinc As String

        Private _nrProcRetPrincSpecified As Boolean

        ''' <summary>
        ''' A ULong accepts only digits on reading, so a negative or non-numeric codSuspPrinc in
        ''' incoming XML makes deserialization fail instead of being kept as text.
        ''' </summary>
        Private _codSuspPrinc As ULong

        Private _codSuspPrincSpecified As Boolean

        ''' <summary>
        ''' valorPrinc goes out exactly as assigned; an empty string with its flag True gives an
        ''' empty valorPrinc element.
        ''' </summary>
        Private _valorPrinc As String

        Private _valorPrincSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpProcRetPrincSpecified = False
            Me.nrProcRetPrincSpecified = False
            Me.codSuspPrincSpecified = False
            Me.valorPrincSpecified = False
        End Sub

        Public Property tpProcRetPrinc() As UInteger
            Get
                Return Me._tpProcRetPrinc
            End Get
            Set(ByVal value As UInteger)
                Me._tpProcRetPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpProcRetPrincSpecified() As Boolean
            Get
                Return Me._tpProcRetPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpProcRetPrincSpecified = value
            End Set
        End Property

        Public Property nrProcRetPrinc() As String
            Get
                Return Me._nrProcRetPrinc
            End Get
            Set(ByVal value As String)
                Me._nrProcRetPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrProcRetPrincSpecified() As Boolean
            Get
                Return Me._nrProcRetPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrProcRetPrincSpecified = value
            End Set
        End Property

        Public Property codSuspPrinc() As ULong
            Get
                Return Me._codSuspPrinc
            End Get
            Set(ByVal value As ULong)
                Me._codSuspPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codSuspPrincSpecified() As Boolean
            Get
                Return Me._codSuspPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._codSuspPrincSpecified = value
            End Set
        End Property

        Public Property valorPrinc() As String
            Get
                Return Me._valorPrinc
            End Get
            Set(ByVal value As String)
                Me._valorPrinc = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. On reading, the serializer sets it True when a
        ''' valorPrinc element is present, so a parsed entry can be told apart from one without
        ''' valorPrinc.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property valorPrincSpecified() As Boolean
            Get
                Return Me._valorPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._valorPrincSpecified = value
            End Set
        End Property
    End Class
End Namespace
