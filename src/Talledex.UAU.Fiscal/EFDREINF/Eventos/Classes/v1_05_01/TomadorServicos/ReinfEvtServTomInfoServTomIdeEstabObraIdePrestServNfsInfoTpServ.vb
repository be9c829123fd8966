' Carries the amounts reported for one service type as a class that XmlSerializer writes and
' reads, with every value held as text. Each of its ten values has a Boolean companion flag marked
' XmlIgnore. The serializer emits a value only while its flag is True, and sets the flag when
' reading finds the element, so callers must set both. Flags start False through field
' initializers, so an untouched instance yields an element with no children.
Namespace EFDREINF.Eventos.Classes.v1_05_01.TomadorServicos

    '''<remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ

        ''' <summary>
        ''' Service type kept as text, so any code format passes through unchanged.
        ''' </summary>
        Private _tpServico As String
        ''' <summary>
        ''' Initialized inline rather than in a constructor. The class declares no constructor, so
        ''' the implicit public parameterless one still lets XmlSerializer create instances.
        ''' </summary>
        Private _tpServicoSpecified As Boolean = False

        ''' <summary>
        ''' Amounts are strings, so the serializer does no numeric formatting. For example, "1234.5"
        ''' is written exactly as "1234.5", and the caller decides decimal places and separator.
        ''' </summary>
        Private _vlrBaseRet As String
        Private _vlrBaseRetSpecified As Boolean = False

        ''' <summary>
        ''' Each amount's flag is independent, so a retention value can be written while the base
        ''' value is left out, and the reverse.
        ''' </summary>
        Private _vlrRetencao As String
        Private _vlrRetencaoSpecified As Boolean = False

        Private _vlrRetSub As String
        Private _vlrRetSubSpecified As Boolean = False

        Private _vlrNRetPrinc As String
        Private _vlrNRetPrincSpecified As Boolean = False

        ''' <summary>
        ''' The three vlrServicos values are separate pairs. Setting vlrServicos15Specified has no
        ''' effect on the 20 or 25 elements.
        ''' </summary>
        Private _vlrServicos15 As String
        Private _vlrServicos15Specified As Boolean = False

        Private _vlrServicos20 As String
        Private _vlrServicos20Specified As Boolean = False

        Private _vlrServicos25 As String
        Private _vlrServicos25Specified As Boolean = False

        ''' <summary>
        ''' Like the other amounts, this holds the text the caller passes in; nothing relates it to
        ''' vlrRetencao or checks that it is non-negative.
        ''' </summary>
        Private _vlrAdicional As String
        Private _vlrAdicionalSpecified As Boolean = False

        Private _vlrNRetAdic As String
        Private _vlrNRetAdicSpecified As Boolean = False

        ''' <remarks/>		
        Public Property tpServico() As String
            Get
                Return Me._tpServico
            End Get
            Set(ByVal value As String)
                Me._tpServico = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property tpServicoSpecified() As Boolean
            Get
                Return Me._tpServicoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpServicoSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property vlrBaseRet() As String
            Get
                Return Me._vlrBaseRet
            End Get
            Set(ByVal value As String)
                ' Assigning an amount leaves vlrBaseRetSpecified untouched. With "100.00" assigned
                ' and the flag False, no vlrBaseRet element is written.
                Me._vlrBaseRet = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property vlrBaseRetSpecified() As Boolean
            Get
                Return Me._vlrBaseRetSpecified
            End Get
            Set(ByVal value As Boolean)
                ' On reading, XmlSerializer sets this True when the element exists. Code that
                ' consumes deserialized data should test it before trusting vlrBaseRet.
                Me._vlrBaseRetSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property vlrRetencao() As String
            Get
                Return Me._vlrRetencao
            End Get
            Set(ByVal value As String)
                Me._vlrRetencao = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property vlrRetencaoSpecified() As Boolean
            Get
                Return Me._vlrRetencaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrRetencaoSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property vlrRetSub() As String
            Get
                Return Me._vlrRetSub
            End Get
            Set(ByVal value As String)
                ' A Nothing assignment with vlrRetSubSpecified True writes no element for this
                ' amount.
                Me._vlrRetSub = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property vlrRetSubSpecified() As Boolean
            Get
                Return Me._vlrRetSubSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrRetSubSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property vlrNRetPrinc() As String
            Get
                Return Me._vlrNRetPrinc
            End Get
            Set(ByVal value As String)
                Me._vlrNRetPrinc = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property vlrNRetPrincSpecified() As Boolean
            Get
                Return Me._vlrNRetPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrNRetPrincSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property vlrServicos15() As String
            Get
                Return Me._vlrServicos15
            End Get
            Set(ByVal value As String)
                ' Replacing the value later keeps whatever flag state was set before.
                Me._vlrServicos15 = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property vlrServicos15Specified() As Boolean
            Get
                Return Me._vlrServicos15Specified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrServicos15Specified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property vlrServicos20() As String
            Get
                Return Me._vlrServicos20
            End Get
            Set(ByVal value As String)
                Me._vlrServicos20 = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property vlrServicos20Specified() As Boolean
            Get
                Return Me._vlrServicos20Specified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrServicos20Specified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property vlrServicos25() As String
            Get
                Return Me._vlrServicos25
            End Get
            Set(ByVal value As String)
                Me._vlrServicos25 = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property vlrServicos25Specified() As Boolean
            Get
                Return Me._vlrServicos25Specified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrServicos25Specified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property vlrAdicional() As String
            Get
                Return Me._vlrAdicional
            End Get
            Set(ByVal value As String)
                ' Empty text with its flag True is still written, as an element with no content.
                Me._vlrAdicional = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property vlrAdicionalSpecified() As Boolean
            Get
                Return Me._vlrAdicionalSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrAdicionalSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property vlrNRetAdic() As String
            Get
                Return Me._vlrNRetAdic
            End Get
            Set(ByVal value As String)
                Me._vlrNRetAdic = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property vlrNRetAdicSpecified() As Boolean
            Get
                Return Me._vlrNRetAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Turning this False drops vlrNRetAdic from the output without clearing the stored
                ' string, so it returns if the flag is set True again.
                Me._vlrNRetAdicSpecified = value
            End Set
        End Property

    End Class

End Namespace
