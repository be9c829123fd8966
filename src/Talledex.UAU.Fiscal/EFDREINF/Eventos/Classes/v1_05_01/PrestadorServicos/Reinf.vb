' Holds the invoice data that the XmlSerializer writes or reads for a service taker under a
' providing establishment. The first class carries one invoice: its series, number, issue date,
' gross value, note and a list of service-type entries. The second class is the type of each entry
' in that list. Every value has a Boolean companion whose name ends in Specified. The serializer
' writes an element only while its companion is True, and sets the companion to True when it reads
' that element. Both constructors set every companion to False, so a new object serializes with no
' child elements until the caller assigns each value and then its flag.
Namespace EFDREINF.Eventos.Classes.v1_05_01.PrestadorServicos

    ''' <summary>
    ''' Serializable applies only to formatter serialization. The XML shape comes from the property
    ''' attributes, so elements take the property names unless an attribute renames them.
    ''' </summary>
    <System.Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs

        Private _serie As String

        Private _serieSpecified As Boolean

        Private _numDocto As String

        Private _numDoctoSpecified As Boolean

        ''' <summary>
        ''' Date is a value type, so this field never holds Nothing. Before assignment it is
        ''' Date.MinValue, and that is what gets written if dtEmissaoNFSpecified is set to True
        ''' without a date.
        ''' </summary>
        Private _dtEmissaoNF As Date

        Private _dtEmissaoNFSpecified As Boolean

        ''' <summary>
        ''' Kept as a String, so the serializer writes the text exactly as given. Any number
        ''' formatting or rounding must be done by the caller before assignment.
        ''' </summary>
        Private _vlrBruto As String

        Private _vlrBrutoSpecified As Boolean

        Private _obs As String

        Private _obsSpecified As Boolean

        ''' <summary>
        ''' The constructor does not create this list, so it is Nothing until one is assigned. Code
        ''' that adds items must create the list first.
        ''' </summary>
        Private _infoTpServ As System.Collections.Generic.List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ)

        Private _infoTpServSpecified As Boolean

        ''' <summary>
        ''' Only the flags are reset here. The values stay at their type defaults: Nothing for the
        ''' strings and the list, and Date.MinValue for the date.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.serieSpecified = False
            Me.numDoctoSpecified = False
            Me.dtEmissaoNFSpecified = False
            Me.vlrBrutoSpecified = False
            Me.obsSpecified = False
            Me.infoTpServSpecified = False
        End Sub

        Public Property serie As String
            Get
                Return Me._serie
            End Get
            Set
                Me._serie = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds it by its
        ''' name and uses it to decide whether serie is emitted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property serieSpecified As Boolean
            Get
                Return Me._serieSpecified
            End Get
            Set
                Me._serieSpecified = Value
            End Set
        End Property

        Public Property numDocto As String
            Get
                Return Me._numDocto
            End Get
            Set
                Me._numDocto = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property numDoctoSpecified As Boolean
            Get
                Return Me._numDoctoSpecified
            End Get
            Set
                Me._numDoctoSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' DataType date writes only the calendar date as year-month-day. A time-of-day part in the
        ''' value is dropped on output, and after reading the time is midnight.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property dtEmissaoNF As Date
            Get
                Return Me._dtEmissaoNF
            End Get
            Set
                Me._dtEmissaoNF = Value
            End Set
        End Property

        ''' <summary>
        ''' Must be set to True together with dtEmissaoNF. Because the date cannot be Nothing, this
        ''' flag is the only way to tell an absent date from a default one.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dtEmissaoNFSpecified As Boolean
            Get
                Return Me._dtEmissaoNFSpecified
            End Get
            Set
                Me._dtEmissaoNFSpecified = Value
            End Set
        End Property

        Public Property vlrBruto As String
            Get
                Return Me._vlrBruto
            End Get
            Set
                Me._vlrBruto = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrBrutoSpecified As Boolean
            Get
                Return Me._vlrBrutoSpecified
            End Get
            Set
                Me._vlrBrutoSpecified = Value
            End Set
        End Property

        Public Property obs As String
            Get
                Return Me._obs
            End Get
            Set
                Me._obs = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property obsSpecified As Boolean
            Get
                Return Me._obsSpecified
            End Get
            Set
                Me._obsSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' With XmlElement and no XmlArray, each list item is written as its own infoTpServ element
        ''' directly inside the invoice element, with no wrapping element. An empty list writes
        ''' nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoTpServ")> _
        Public Property infoTpServ As System.Collections.Generic.List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ)
            Get
                Return Me._infoTpServ
            End Get
            Set
                Me._infoTpServ = Value
            End Set
        End Property

        ''' <summary>
        ''' This one flag governs the whole list. While it is False no infoTpServ element is
        ''' written, even if the list holds items.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoTpServSpecified As Boolean
            Get
                Return Me._infoTpServSpecified
            End Get
            Set
                Me._infoTpServSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One service-type entry of an invoice. Every amount is a String written verbatim, and each
    ''' appears in the XML only while its matching Specified flag is True.
    ''' </summary>
    <System.Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ

        Private _tpServico As String

        Private _tpServicoSpecified As Boolean

        Private _vlrBaseRet As String

        Private _vlrBaseRetSpecified As Boolean

        Private _vlrRetencao As String

        Private _vlrRetencaoSpecified As Boolean

        Private _vlrRetSub As String

        Private _vlrRetSubSpecified As Boolean

        Private _vlrNRetPrinc As String

        Private _vlrNRetPrincSpecified As Boolean

        ''' <summary>
        ''' The three amounts suffixed 15, 20 and 25 each have their own flag, so any subset of them
        ''' can be written. The code does not tie them to each other or to vlrBaseRet.
        ''' </summary>
        Private _vlrServicos15 As String

        Private _vlrServicos15Specified As Boolean

        Private _vlrServicos20 As String

        Private _vlrServicos20Specified As Boolean

        Private _vlrServicos25 As String

        Private _vlrServicos25Specified As Boolean

        Private _vlrAdicional As String

        Private _vlrAdicionalSpecified As Boolean

        Private _vlrNRetAdic As String

        Private _vlrNRetAdicSpecified As Boolean

        ''' <summary>
        ''' Leaves every amount as Nothing and every flag False, so an entry added to the invoice
        ''' list without further setup serializes as an empty infoTpServ element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpServicoSpecified = False
            Me.vlrBaseRetSpecified = False
            Me.vlrRetencaoSpecified = False
            Me.vlrRetSubSpecified = False
            Me.vlrNRetPrincSpecified = False
            Me.vlrServicos15Specified = False
            Me.vlrServicos20Specified = False
            Me.vlrServicos25Specified = False
            Me.vlrAdicionalSpecified = False
            Me.vlrNRetAdicSpecified = False
        End Sub

        Public Property tpServico As String
            Get
                Return Me._tpServico
            End Get
            Set
                Me._tpServico = Value
            End Set
        End Property

        ''' <summary>
        ''' When XML is read, this flag is True only if a tpServico element was present. That lets
        ''' callers tell a missing value from an empty one.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpServicoSpecified As Boolean
            Get
                Return Me._tpServicoSpecified
            End Get
            Set
                Me._tpServicoSpecified = Value
            End Set
        End Property

        Public Property vlrBaseRet As String
            Get
                Return Me._vlrBaseRet
            End Get
            Set
                Me._vlrBaseRet = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrBaseRetSpecified As Boolean
            Get
                Return Me._vlrBaseRetSpecified
            End Get
            Set
                Me._vlrBaseRetSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Example: if vlrRetencao is assigned but vlrRetencaoSpecified is left False by the
        ''' constructor, the output has no vlrRetencao element at all. Both must be set for it to
        ''' appear.
        ''' </summary>
        Public Property vlrRetencao As String
            Get
                Return Me._vlrRetencao
            End Get
            Set
                Me._vlrRetencao = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRetencaoSpecified As Boolean
            Get
                Return Me._vlrRetencaoSpecified
            End Get
            Set
                Me._vlrRetencaoSpecified = Value
            End Set
        End Property

        Public Property vlrRetSub As String
            Get
                Return Me._vlrRetSub
            End Get
            Set
                Me._vlrRetSub = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRetSubSpecified As Boolean
            Get
                Return Me._vlrRetSubSpecified
            End Get
            Set
                Me._vlrRetSubSpecified = Value
            End Set
        End Property

        Public Property vlrNRetPrinc As String
            Get
                Return Me._vlrNRetPrinc
            End Get
            Set
                Me._vlrNRetPrinc = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrNRetPrincSpecified As Boolean
            Get
                Return Me._vlrNRetPrincSpecified
            End Get
            Set
                Me._vlrNRetPrincSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Like every amount here, the String is never parsed. A value that is not a valid number
        ''' still serializes and is only caught by whatever later checks the XML.
        ''' </summary>
        Public Property vlrServicos15 As String
            Get
                Return Me._vlrServicos15
            End Get
            Set
                Me._vlrServicos15 = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrServicos15Specified As Boolean
            Get
                Return Me._vlrServicos15Specified
            End Get
            Set
                Me._vlrServicos15Specified = Value
            End Set
        End Property

        Public Property vlrServicos20 As String
            Get
                Return Me._vlrServicos20
            End Get
            Set
                Me._vlrServicos20 = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrServicos20Specified As Boolean
            Get
                Return Me._vlrServicos20Specified
            End Get
            Set
                Me._vlrServicos20Specified = Value
            End Set
        End Property

        Public Property vlrServicos25 As String
            Get
                Return Me._vlrServicos25
            End Get
            Set
                Me._vlrServicos25 = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrServicos25Specified As Boolean
            Get
                Return Me._vlrServicos25Specified
            End Get
            Set
                Me._vlrServicos25Specified = Value
            End Set
        End Property

        Public Property vlrAdicional As String
            Get
                Return Me._vlrAdicional
            End Get
            Set
                Me._vlrAdicional = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrAdicionalSpecified As Boolean
            Get
                Return Me._vlrAdicionalSpecified
            End Get
            Set
                Me._vlrAdicionalSpecified = Value
            End Set
        End Property

        Public Property vlrNRetAdic As String
            Get
                Return Me._vlrNRetAdic
            End Get
            Set
                Me._vlrNRetAdic = Value
            End Set
        End Property

        ''' <summary>
        ''' Last flag of the entry. Flags are independent, so setting this one says nothing about
        ''' the other amounts; each must be set on its own.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrNRetAdicSpecified As Boolean
            Get
                Return Me._vlrNRetAdicSpecified
            End Get
            Set
                Me._vlrNRetAdicSpecified = Value
            End Set
        End Property
    End Class
End Namespace
