' Holds the registration-data part of a contributor inclusion event as plain objects that
' XmlSerializer writes to XML and reads back. The top class owns one contact object, one EFR
' object and a list of software-house entries, each defined as its own class here. Every value
' property has a Boolean partner named after it plus Specified. The serializer reads that partner
' to decide whether to write the element, and sets it to True when it reads the element in. Every
' constructor sets all of these partners to False, so a new object writes none of its child
' elements until the caller turns them on.
Namespace EFDREINF.Eventos.Classes.v1_04_00.Contribuinte

    ''' <summary>
    ''' Setting a property does not by itself put it in the XML; the caller must also set the
    ''' matching Specified flag to True. After deserializing, a False flag means the element was
    ''' absent, and the property then holds its type default (Nothing or 0).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastro

        ''' <summary>
        ''' Kept as String, so the text is written exactly as assigned, leading zeros included.
        ''' </summary>
        Private _classTrib As String

        ''' <summary>
        ''' The four indicator fields are UInteger and start at 0, and 0 can also be written, so
        ''' only the Specified flag tells an unset indicator from a zero one. Example:
        ''' indEscrituracao = 0 with its flag False writes nothing; with the flag True it writes
        ''' &lt;indEscrituracao&gt;0&lt;/indEscrituracao&gt;.
        ''' </summary>
        Private _indEscrituracao As UInteger

        Private _indDesoneracao As UInteger

        Private _indAcordoIsenMulta As UInteger

        Private _indSitPJ As UInteger

        Private _contato As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato

        ''' <summary>
        ''' Starts as Nothing; a caller building the object must assign a list before adding entries
        ''' to it.
        ''' </summary>
        Private _softHouse As List(Of ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse)

        Private _infoEFR As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR

        ''' <summary>
        ''' With every flag cleared, serializing a new instance writes only this object's own
        ''' element, with no children.
        ''' </summary>
        Public Sub New()
            Me.classTribSpecified = False
            Me.indEscrituracaoSpecified = False
            Me.indDesoneracaoSpecified = False
            Me.indAcordoIsenMultaSpecified = False
            Me.indSitPJSpecified = False
            Me.contatoSpecified = False
            Me.softHouseSpecified = False
            Me.infoEFRSpecified = False
        End Sub

        Public Property classTrib() As String
            Get
                Return Me._classTrib
            End Get
            Set(value As String)
                Me._classTrib = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer finds it by the name
        ''' pattern property-plus-Specified and uses it only to decide whether classTrib is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property classTribSpecified() As Boolean

        Public Property indEscrituracao() As UInteger
            Get
                Return Me._indEscrituracao
            End Get
            Set(value As UInteger)
                Me._indEscrituracao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indEscrituracaoSpecified() As Boolean

        Public Property indDesoneracao() As UInteger
            Get
                Return Me._indDesoneracao
            End Get
            Set(value As UInteger)
                Me._indDesoneracao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indDesoneracaoSpecified() As Boolean

        Public Property indAcordoIsenMulta() As UInteger
            Get
                Return Me._indAcordoIsenMulta
            End Get
            Set(value As UInteger)
                Me._indAcordoIsenMulta = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indAcordoIsenMultaSpecified() As Boolean

        Public Property indSitPJ() As UInteger
            Get
                Return Me._indSitPJ
            End Get
            Set(value As UInteger)
                Me._indSitPJ = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indSitPJSpecified() As Boolean

        ''' <summary>
        ''' Written as a nested element whose own children follow the same flag rules. A False
        ''' contatoSpecified drops the whole block even when contato is set, and a Nothing contato
        ''' writes no element.
        ''' </summary>
        Public Property contato() As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato
            Get
                Return Me._contato
            End Get
            Set(value As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato)
                Me._contato = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property contatoSpecified() As Boolean

        ''' <summary>
        ''' Each list entry becomes its own softHouse element directly under the parent, with no
        ''' wrapping element. Example: a two-entry list with softHouseSpecified True writes two
        ''' consecutive softHouse elements; with the flag False it writes neither.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("softHouse")> _
        Public Property softHouse() As List(Of ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse)
            Get
                Return Me._softHouse
            End Get
            Set(value As List(Of ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse))
                Me._softHouse = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property softHouseSpecified() As Boolean

        ''' <summary>
        ''' Follows the same rule as contato: the object must be assigned and infoEFRSpecified set
        ''' to True for the block to appear.
        ''' </summary>
        Public Property infoEFR() As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR
            Get
                Return Me._infoEFR
            End Get
            Set(value As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR)
                Me._infoEFR = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoEFRSpecified() As Boolean

    End Class

    ''' <summary>
    ''' Contact-person values, all kept as strings, so values such as cpfCtt, foneFixo and foneCel
    ''' are written unchanged, leading zeros included. Each one appears only when its own flag is
    ''' set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato

        Private _nmCtt As String

        Private _cpfCtt As String

        Private _foneFixo As String

        Private _foneCel As String

        Private _email As String

        ''' <summary>
        ''' Because every flag starts False, a caller can fill only the fields it has. For example,
        ''' setting nmCtt and email with their flags writes just those two child elements.
        ''' </summary>
        Public Sub New()
            Me.nmCttSpecified = False
            Me.cpfCttSpecified = False
            Me.foneFixoSpecified = False
            Me.foneCelSpecified = False
            Me.emailSpecified = False
        End Sub

        Public Property nmCtt() As String
            Get
                Return Me._nmCtt
            End Get
            Set(value As String)
                Me._nmCtt = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nmCttSpecified() As Boolean

        Public Property cpfCtt() As String
            Get
                Return Me._cpfCtt
            End Get
            Set(value As String)
                Me._cpfCtt = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cpfCttSpecified() As Boolean

        Public Property foneFixo() As String
            Get
                Return Me._foneFixo
            End Get
            Set(value As String)
                Me._foneFixo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property foneFixoSpecified() As Boolean

        Public Property foneCel() As String
            Get
                Return Me._foneCel
            End Get
            Set(value As String)
                Me._foneCel = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property foneCelSpecified() As Boolean

        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set(value As String)
                Me._email = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property emailSpecified() As Boolean

    End Class

    ''' <summary>
    ''' Two string values, each written only when its own flag is True. The flags are independent,
    ''' so ideEFR can be written without cnpjEFR or the other way round.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR

        Private _ideEFR As String

        Private _cnpjEFR As String

        Public Sub New()
            Me.ideEFRSpecified = False
            Me.cnpjEFRSpecified = False
        End Sub

        Public Property ideEFR() As String
            Get
                Return Me._ideEFR
            End Get
            Set(value As String)
                Me._ideEFR = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEFRSpecified() As Boolean

        Public Property cnpjEFR() As String
            Get
                Return Me._cnpjEFR
            End Get
            Set(value As String)
                Me._cnpjEFR = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cnpjEFRSpecified() As Boolean

    End Class

    ''' <summary>
    ''' One entry of the parent's softHouse list. Each instance carries its own flags, so entries in
    ''' the same list may write different sets of child elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse

        Private _cnpjSoftHouse As String

        Private _nmRazao As String

        Private _nmCont As String

        Private _telefone As String

        Private _email As String

        ''' <summary>
        ''' A new entry serialized as it stands produces an empty softHouse element, since all five
        ''' flags start False.
        ''' </summary>
        Public Sub New()
            Me.cnpjSoftHouseSpecified = False
            Me.nmRazaoSpecified = False
            Me.nmContSpecified = False
            Me.telefoneSpecified = False
            Me.emailSpecified = False
        End Sub

        Public Property cnpjSoftHouse() As String
            Get
                Return Me._cnpjSoftHouse
            End Get
            Set(value As String)
                Me._cnpjSoftHouse = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cnpjSoftHouseSpecified() As Boolean

        Public Property nmRazao() As String
            Get
                Return Me._nmRazao
            End Get
            Set(value As String)
                Me._nmRazao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nmRazaoSpecified() As Boolean

        Public Property nmCont() As String
            Get
                Return Me._nmCont
            End Get
            Set(value As String)
                Me._nmCont = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nmContSpecified() As Boolean

        Public Property telefone() As String
            Get
                Return Me._telefone
            End Get
            Set(value As String)
                Me._telefone = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property telefoneSpecified() As Boolean

        ''' <summary>
        ''' A separate property from the contact class's email, gated by its own flag.
        ''' </summary>
        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set(value As String)
                Me._email = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property emailSpecified() As Boolean

    End Class

End Namespace
