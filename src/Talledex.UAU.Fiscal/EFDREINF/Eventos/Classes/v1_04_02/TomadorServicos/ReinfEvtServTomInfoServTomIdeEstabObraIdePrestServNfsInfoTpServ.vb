' Describes one service-type entry as a flat set of text values for the XmlSerializer: a tpServico
' code followed by nine amounts, each held as a String. Every value has a paired Specified flag,
' hidden from the XML by XmlIgnore, that the serializer checks before writing the value and sets
' True when it reads that element back. The constructor sets all ten flags False. A caller
' therefore fills a value and then sets its flag, and any value left unflagged is dropped from the
' output.
Namespace EFDREINF.Eventos.Classes.v1_04_02.TomadorServicos

    ''' <summary>
    ''' With no XmlType or XmlRoot attribute, element names come straight from the property names,
    ''' such as tpServico and vlrBaseRet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ

        ''' <summary>
        ''' The code and all amounts are strings, so the serializer writes the text exactly as set;
        ''' this class does no number formatting or range checking, and rounding and decimal
        ''' separators are left to whoever fills it.
        ''' </summary>
        Private _tpServico As String

        ''' <summary>
        ''' While False the serializer leaves out the tpServico element altogether, so a code that
        ''' is set but unflagged never reaches the XML.
        ''' </summary>
        Private _tpServicoSpecified As Boolean

        Private _vlrBaseRet As String

        Private _vlrBaseRetSpecified As Boolean

        Private _vlrRetencao As String

        Private _vlrRetencaoSpecified As Boolean

        Private _vlrRetSub As String

        Private _vlrRetSubSpecified As Boolean

        Private _vlrNRetPrinc As String

        Private _vlrNRetPrincSpecified As Boolean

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
        ''' Ten flag assignments, one per value, so a new instance serializes as an element with no
        ''' children until the caller sets flags.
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

        '''<remarks/>
        Public Property tpServico() As String
            Get
                ' Returns the string last assigned, or Nothing if none was; nothing trims or
                ' validates it on the way in or out.
                Return Me._tpServico
            End Get
            Set(value As String)
                Me._tpServico = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpServicoSpecified() As Boolean
            Get
                Return Me._tpServicoSpecified
            End Get
            Set(value As Boolean)
                ' Setting the flag writes no data itself; it only lets the serializer emit
                ' whatever tpServico currently holds.
                Me._tpServicoSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrBaseRet() As String
            Get
                ' With vlrBaseRet set to "1000.00" and its flag True, the output holds a
                ' vlrBaseRet element with text 1000.00, and reading that XML back returns the same
                ' text unchanged.
                Return Me._vlrBaseRet
            End Get
            Set(value As String)
                Me._vlrBaseRet = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrBaseRetSpecified() As Boolean
            Get
                Return Me._vlrBaseRetSpecified
            End Get
            Set(value As Boolean)
                ' Deserializing sets this True only when a vlrBaseRet element was present, which
                ' lets a reader tell an absent amount from one that was sent.
                Me._vlrBaseRetSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrRetencao() As String
            Get
                ' Independent of vlrBaseRet; nothing here derives one amount from another, so the
                ' caller must keep related amounts consistent.
                Return Me._vlrRetencao
            End Get
            Set(value As String)
                Me._vlrRetencao = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRetencaoSpecified() As Boolean
            Get
                Return Me._vlrRetencaoSpecified
            End Get
            Set(value As Boolean)
                Me._vlrRetencaoSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrRetSub() As String
            Get
                Return Me._vlrRetSub
            End Get
            Set(value As String)
                Me._vlrRetSub = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRetSubSpecified() As Boolean
            Get
                Return Me._vlrRetSubSpecified
            End Get
            Set(value As Boolean)
                Me._vlrRetSubSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrNRetPrinc() As String
            Get
                Return Me._vlrNRetPrinc
            End Get
            Set(value As String)
                Me._vlrNRetPrinc = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrNRetPrincSpecified() As Boolean
            Get
                Return Me._vlrNRetPrincSpecified
            End Get
            Set(value As Boolean)
                Me._vlrNRetPrincSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrServicos15() As String
            Get
                ' The three vlrServicos amounts each have their own flag; filling one neither
                ' touches nor requires the other two.
                Return Me._vlrServicos15
            End Get
            Set(value As String)
                Me._vlrServicos15 = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrServicos15Specified() As Boolean
            Get
                Return Me._vlrServicos15Specified
            End Get
            Set(value As Boolean)
                Me._vlrServicos15Specified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrServicos20() As String
            Get
                Return Me._vlrServicos20
            End Get
            Set(value As String)
                Me._vlrServicos20 = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrServicos20Specified() As Boolean
            Get
                Return Me._vlrServicos20Specified
            End Get
            Set(value As Boolean)
                Me._vlrServicos20Specified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrServicos25() As String
            Get
                Return Me._vlrServicos25
            End Get
            Set(value As String)
                Me._vlrServicos25 = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrServicos25Specified() As Boolean
            Get
                Return Me._vlrServicos25Specified
            End Get
            Set(value As Boolean)
                Me._vlrServicos25Specified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrAdicional() As String
            Get
                Return Me._vlrAdicional
            End Get
            Set(value As String)
                ' Like every value in this class, stored as given with no conversion.
                Me._vlrAdicional = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrAdicionalSpecified() As Boolean
            Get
                Return Me._vlrAdicionalSpecified
            End Get
            Set(value As Boolean)
                Me._vlrAdicionalSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrNRetAdic() As String
            Get
                Return Me._vlrNRetAdic
            End Get
            Set(value As String)
                Me._vlrNRetAdic = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrNRetAdicSpecified() As Boolean
            Get
                Return Me._vlrNRetAdicSpecified
            End Get
            Set(value As Boolean)
                ' Last flag of the set; as with the others, vlrNRetAdic is written only while this
                ' is True, whatever text the value holds.
                Me._vlrNRetAdicSpecified = value
            End Set
        End Property
    End Class

End Namespace
