' Holds one group of amounts for XmlSerializer: a service type code and nine money values, each
' kept as a string exactly as the caller assigns it. Each value is paired with a Boolean property
' of the same name plus the Specified suffix. XmlSerializer reads that flag to decide whether to
' write the element, and sets it to True when it reads the element back. The constructor clears
' every flag, so an element appears in the output only when the caller sets both the value and its
' flag. The flags never appear in the XML themselves, because each one carries XmlIgnore.
Namespace EFDREINF.Eventos.Classes.PrestadorServicos

    ''' <summary>
    ''' DesignerCategory("code") stops Visual Studio from opening the class in the component
    ''' designer, and Serializable also allows runtime serialization of the whole object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ

        ''' <summary>
        ''' Nothing until assigned; even after it is assigned, it stays out of the XML while
        ''' _tpServicoSpecified is False.
        ''' </summary>
        Private _tpServico As String

        Private _tpServicoSpecified As Boolean
        ''' <summary>
        ''' The amounts are strings, so no parsing, rounding or decimal-separator handling happens
        ''' here; text such as "1500,00" or "1500.00" is written exactly as stored.
        ''' </summary>
        Private _vlrBaseRet As String

        Private _vlrBaseRetSpecified As Boolean
        Private _vlrRetencao As String

        Private _vlrRetencaoSpecified As Boolean
        Private _vlrRetSub As String

        Private _vlrRetSubSpecified As Boolean
        Private _vlrNRetPrinc As String

        Private _vlrNRetPrincSpecified As Boolean
        ''' <summary>
        ''' The suffixes 15, 20 and 25 only tell three separate amounts apart; nothing in this class
        ''' relates them or computes one from another.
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
        ''' Boolean fields already start False, so this only makes the default of omitting every
        ''' element explicit. XmlSerializer also calls this constructor before reading, so a
        ''' deserialized object has True flags only for elements actually present.
        ''' </summary>
        Public Sub New()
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

        ''' <summary>
        ''' Setting this value does not touch tpServicoSpecified; assigning tpServico = "1" while
        ''' the flag stays False produces no tpServico element.
        ''' </summary>
        Public Property tpServico() As String
            Get
                Return Me._tpServico
            End Get
            Set(ByVal value As String)
                Me._tpServico = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML, while XmlSerializer still uses its name to pair
        ''' it with tpServico; renaming either property breaks that pairing without any error.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpServicoSpecified() As Boolean
            Get
                Return Me._tpServicoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpServicoSpecified = value
            End Set
        End Property

        Public Property vlrBaseRet() As String
            Get
                Return Me._vlrBaseRet
            End Get
            Set(ByVal value As String)
                Me._vlrBaseRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBaseRetSpecified() As Boolean
            Get
                Return Me._vlrBaseRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrBaseRetSpecified = value
            End Set
        End Property

        Public Property vlrRetencao() As String
            Get
                Return Me._vlrRetencao
            End Get
            Set(ByVal value As String)
                Me._vlrRetencao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRetencaoSpecified() As Boolean
            Get
                Return Me._vlrRetencaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrRetencaoSpecified = value
            End Set
        End Property

        Public Property vlrRetSub() As String
            Get
                Return Me._vlrRetSub
            End Get
            Set(ByVal value As String)
                Me._vlrRetSub = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRetSubSpecified() As Boolean
            Get
                Return Me._vlrRetSubSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrRetSubSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Like every amount here, the getter and setter pass the value through unchanged, so no
        ''' check on format or sign happens in this class.
        ''' </summary>
        Public Property vlrNRetPrinc() As String
            Get
                Return Me._vlrNRetPrinc
            End Get
            Set(ByVal value As String)
                Me._vlrNRetPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrNRetPrincSpecified() As Boolean
            Get
                Return Me._vlrNRetPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrNRetPrincSpecified = value
            End Set
        End Property

        Public Property vlrServicos15() As String
            Get
                Return Me._vlrServicos15
            End Get
            Set(ByVal value As String)
                Me._vlrServicos15 = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrServicos15Specified() As Boolean
            Get
                Return Me._vlrServicos15Specified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrServicos15Specified = value
            End Set
        End Property

        Public Property vlrServicos20() As String
            Get
                Return Me._vlrServicos20
            End Get
            Set(ByVal value As String)
                Me._vlrServicos20 = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrServicos20Specified() As Boolean
            Get
                Return Me._vlrServicos20Specified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrServicos20Specified = value
            End Set
        End Property

        Public Property vlrServicos25() As String
            Get
                Return Me._vlrServicos25
            End Get
            Set(ByVal value As String)
                Me._vlrServicos25 = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrServicos25Specified() As Boolean
            Get
                Return Me._vlrServicos25Specified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrServicos25Specified = value
            End Set
        End Property

        Public Property vlrAdicional() As String
            Get
                Return Me._vlrAdicional
            End Get
            Set(ByVal value As String)
                Me._vlrAdicional = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrAdicionalSpecified() As Boolean
            Get
                Return Me._vlrAdicionalSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrAdicionalSpecified = value
            End Set
        End Property

        Public Property vlrNRetAdic() As String
            Get
                Return Me._vlrNRetAdic
            End Get
            Set(ByVal value As String)
                Me._vlrNRetAdic = value
            End Set
        End Property

        ''' <summary>
        ''' The last flag in the group, cleared by the constructor like the others; code filling
        ''' this group sets it together with vlrNRetAdic.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrNRetAdicSpecified() As Boolean
            Get
                Return Me._vlrNRetAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrNRetAdicSpecified = value
            End Set
        End Property
    End Class

End Namespace
