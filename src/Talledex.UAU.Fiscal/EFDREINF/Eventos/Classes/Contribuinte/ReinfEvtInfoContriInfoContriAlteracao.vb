' Holds the values of a cadastral XML block for use with XmlSerializer: six scalar codes, two
' dates, a contact, a list of software-house entries and an EFR block, plus a separate class with
' a pair of validity strings. Each value is paired with a Boolean XxxSpecified property marked
' XmlIgnore, and XmlSerializer leaves an element out while its flag is False and sets the flag to
' True when it reads the element back. Every constructor clears all of its flags, so a caller must
' both assign a value and set its flag before serializing, or the element is dropped without
' error. Nested blocks follow the same rule one level down: the parent's flag decides whether the
' child element appears, and the child's own flags decide which of its inner elements are written.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.Contribuinte
    ''' <summary>
    ''' Each of its eleven optional child elements is gated by its own flag, so any mix of them can
    ''' be written or left out independently.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro

        ''' <summary>
        ''' Backing field starts as Nothing, and a Nothing string is not written even when
        ''' classTribSpecified is True.
        ''' </summary>
        Private _classTrib As String

        Private _classTribSpecified As Boolean

        ''' <summary>
        ''' Byte backing fields hold 0 to 255 and default to 0, so turning a flag on without
        ''' assigning a value writes 0. For example, a new instance with only indSitPJSpecified set
        ''' to True produces an indSitPJ element containing 0.
        ''' </summary>
        Private _indEscrituracao As Byte

        Private _indEscrituracaoSpecified As Boolean

        Private _indDesoneracao As Byte

        Private _indDesoneracaoSpecified As Boolean

        Private _indAcordoIsenMulta As Byte

        Private _indAcordoIsenMultaSpecified As Boolean

        Private _indSitPJ As Byte

        Private _indSitPJSpecified As Boolean

        Private _indUniao As Byte

        Private _indUniaoSpecified As Boolean

        Private _dtTransfFinsLucr As Date

        Private _dtTransfFinsLucrSpecified As Boolean

        Private _dtObito As Date

        Private _dtObitoSpecified As Boolean

        Private _contato As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato

        Private _contatoSpecified As Boolean

        ''' <summary>
        ''' Starts as Nothing, so the caller must assign a list before adding entries. A list that
        ''' was never created is written as nothing.
        ''' </summary>
        Private _softHouse As List(Of ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse)

        Private _softHouseSpecified As Boolean

        Private _infoEFR As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR

        Private _infoEFRSpecified As Boolean

        ''' <summary>
        ''' Leaves every value at its type default and every flag off. A freshly built instance
        ''' therefore serializes to an empty element with no children.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.classTribSpecified = False
            Me.indEscrituracaoSpecified = False
            Me.indDesoneracaoSpecified = False
            Me.indAcordoIsenMultaSpecified = False
            Me.indSitPJSpecified = False
            Me.indUniaoSpecified = False
            Me.dtTransfFinsLucrSpecified = False
            Me.dtObitoSpecified = False
            Me.contatoSpecified = False
            Me.softHouseSpecified = False
            Me.infoEFRSpecified = False
        End Sub
        ''' <summary>
        ''' The text is written exactly as assigned; nothing here checks its length or content.
        ''' </summary>
        Public Property classTrib() As String
            Get
                Return Me._classTrib
            End Get
            Set
                Me._classTrib = Value
            End Set
        End Property
        ''' <summary>
        ''' Only this flag decides whether classTrib is written. XmlSerializer finds it by the name
        ''' pattern member plus Specified, so renaming either property breaks the pairing.
        ''' </summary>
        <XmlIgnore()>
        Public Property classTribSpecified() As Boolean
            Get
                Return Me._classTribSpecified
            End Get
            Set
                Me._classTribSpecified = Value
            End Set
        End Property
        ''' <summary>
        ''' Written as a plain decimal number, for example 2 becomes the text 2. Values above 255
        ''' cannot be stored, because the type is Byte.
        ''' </summary>
        Public Property indEscrituracao() As Byte
            Get
                Return Me._indEscrituracao
            End Get
            Set
                Me._indEscrituracao = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property indEscrituracaoSpecified() As Boolean
            Get
                Return Me._indEscrituracaoSpecified
            End Get
            Set
                Me._indEscrituracaoSpecified = Value
            End Set
        End Property
        Public Property indDesoneracao() As Byte
            Get
                Return Me._indDesoneracao
            End Get
            Set
                Me._indDesoneracao = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property indDesoneracaoSpecified() As Boolean
            Get
                Return Me._indDesoneracaoSpecified
            End Get
            Set
                Me._indDesoneracaoSpecified = Value
            End Set
        End Property
        ''' <summary>
        ''' Same Byte-plus-flag rule as indEscrituracao. A value of 0 is only distinguishable from
        ''' "not given" through indAcordoIsenMultaSpecified.
        ''' </summary>
        Public Property indAcordoIsenMulta() As Byte
            Get
                Return Me._indAcordoIsenMulta
            End Get
            Set
                Me._indAcordoIsenMulta = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property indAcordoIsenMultaSpecified() As Boolean
            Get
                Return Me._indAcordoIsenMultaSpecified
            End Get
            Set
                Me._indAcordoIsenMultaSpecified = Value
            End Set
        End Property
        Public Property indSitPJ() As Byte
            Get
                Return Me._indSitPJ
            End Get
            Set
                Me._indSitPJ = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property indSitPJSpecified() As Boolean
            Get
                Return Me._indSitPJSpecified
            End Get
            Set
                Me._indSitPJSpecified = Value
            End Set
        End Property
        ''' <summary>
        ''' Read back from XML as a Byte, so text that does not parse into 0 to 255 makes
        ''' deserialization fail.
        ''' </summary>
        Public Property indUniao() As Byte
            Get
                Return Me._indUniao
            End Get
            Set
                Me._indUniao = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property indUniaoSpecified() As Boolean
            Get
                Return Me._indUniaoSpecified
            End Get
            Set
                Me._indUniaoSpecified = Value
            End Set
        End Property
        ''' <summary>
        ''' Date defaults to Date.MinValue, and that default is written if the flag is turned on
        ''' without setting a date. DataType is date, so the value is written as a date alone,
        ''' with no time of day.
        ''' </summary>
        <XmlElement(DataType:="date")>
        Public Property dtTransfFinsLucr() As Date
            Get
                Return Me._dtTransfFinsLucr
            End Get
            Set
                Me._dtTransfFinsLucr = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property dtTransfFinsLucrSpecified() As Boolean
            Get
                Return Me._dtTransfFinsLucrSpecified
            End Get
            Set
                Me._dtTransfFinsLucrSpecified = Value
            End Set
        End Property
        ''' <summary>
        ''' Uses the same date-only format and Date.MinValue default as dtTransfFinsLucr, but is
        ''' gated by its own flag. Either date can be written without the other.
        ''' </summary>
        <XmlElement(DataType:="date")>
        Public Property dtObito() As Date
            Get
                Return Me._dtObito
            End Get
            Set
                Me._dtObito = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property dtObitoSpecified() As Boolean
            Get
                Return Me._dtObitoSpecified
            End Get
            Set
                Me._dtObitoSpecified = Value
            End Set
        End Property
        ''' <summary>
        ''' When contatoSpecified is True but this is Nothing, no element is written. When an object
        ''' is assigned but none of its own flags are set, an empty contato element is written.
        ''' </summary>
        Public Property contato() As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato
            Get
                Return Me._contato
            End Get
            Set
                Me._contato = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property contatoSpecified() As Boolean
            Get
                Return Me._contatoSpecified
            End Get
            Set
                Me._contatoSpecified = Value
            End Set
        End Property
        ''' <summary>
        ''' With no wrapper attribute, each list item becomes its own sibling softHouse element. A
        ''' list of two entries yields two consecutive softHouse elements, and an empty list yields
        ''' none. On reading, XmlSerializer appends each softHouse element it finds to the list.
        ''' </summary>
        <XmlElement("softHouse")>
        Public Property softHouse() As List(Of ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse)
            Get
                Return Me._softHouse
            End Get
            Set
                Me._softHouse = Value
            End Set
        End Property
        ''' <summary>
        ''' Gates the whole list at once. Single entries cannot be left out through this flag, only
        ''' by removing them from the list.
        ''' </summary>
        <XmlIgnore()>
        Public Property softHouseSpecified() As Boolean
            Get
                Return Me._softHouseSpecified
            End Get
            Set
                Me._softHouseSpecified = Value
            End Set
        End Property
        ''' <summary>
        ''' Follows the same rule as contato: Nothing writes no element, and an instance with every
        ''' inner flag off writes an empty infoEFR element.
        ''' </summary>
        Public Property infoEFR() As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR
            Get
                Return Me._infoEFR
            End Get
            Set
                Me._infoEFR = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property infoEFRSpecified() As Boolean
            Get
                Return Me._infoEFRSpecified
            End Get
            Set
                Me._infoEFRSpecified = Value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' The EFR sub-block holds two optional strings, each written only when its own flag is True.
    ''' Its flags are independent of infoEFRSpecified on the parent.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR

        Private _ideEFR As String

        Private _ideEFRSpecified As Boolean

        Private _cnpjEFR As String

        Private _cnpjEFRSpecified As Boolean

        ''' <summary>
        ''' Both flags start off, so a new instance contributes no inner elements until the caller
        ''' sets them.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ideEFRSpecified = False
            Me.cnpjEFRSpecified = False
        End Sub
        Public Property ideEFR() As String
            Get
                Return Me._ideEFR
            End Get
            Set
                Me._ideEFR = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property ideEFRSpecified() As Boolean
            Get
                Return Me._ideEFRSpecified
            End Get
            Set
                Me._ideEFRSpecified = Value
            End Set
        End Property
        ''' <summary>
        ''' Stored and written as text exactly as given; no digit count or format is checked here.
        ''' </summary>
        Public Property cnpjEFR() As String
            Get
                Return Me._cnpjEFR
            End Get
            Set
                Me._cnpjEFR = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property cnpjEFRSpecified() As Boolean
            Get
                Return Me._cnpjEFRSpecified
            End Get
            Set
                Me._cnpjEFRSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The contact sub-block holds five optional strings, each gated by its own flag. Any subset of
    ''' them can be written.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato

        Private _nmCtt As String

        Private _nmCttSpecified As Boolean

        Private _cpfCtt As String

        Private _cpfCttSpecified As Boolean

        Private _foneFixo As String

        Private _foneFixoSpecified As Boolean

        Private _foneCel As String

        Private _foneCelSpecified As Boolean

        Private _email As String

        Private _emailSpecified As Boolean

        ''' <summary>
        ''' All five flags start off, so assigning a value alone does not make it appear in the XML.
        ''' </summary>
        Public Sub New()
            MyBase.New()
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
            Set
                Me._nmCtt = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property nmCttSpecified() As Boolean
            Get
                Return Me._nmCttSpecified
            End Get
            Set
                Me._nmCttSpecified = Value
            End Set
        End Property
        ''' <summary>
        ''' The text is written unchanged, so any punctuation the caller includes ends up in the
        ''' element.
        ''' </summary>
        Public Property cpfCtt() As String
            Get
                Return Me._cpfCtt
            End Get
            Set
                Me._cpfCtt = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property cpfCttSpecified() As Boolean
            Get
                Return Me._cpfCttSpecified
            End Get
            Set
                Me._cpfCttSpecified = Value
            End Set
        End Property
        Public Property foneFixo() As String
            Get
                Return Me._foneFixo
            End Get
            Set
                Me._foneFixo = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property foneFixoSpecified() As Boolean
            Get
                Return Me._foneFixoSpecified
            End Get
            Set
                Me._foneFixoSpecified = Value
            End Set
        End Property
        Public Property foneCel() As String
            Get
                Return Me._foneCel
            End Get
            Set
                Me._foneCel = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property foneCelSpecified() As Boolean
            Get
                Return Me._foneCelSpecified
            End Get
            Set
                Me._foneCelSpecified = Value
            End Set
        End Property
        ''' <summary>
        ''' Separate from the email of the software-house entry; each has its own value and flag.
        ''' </summary>
        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set
                Me._email = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property emailSpecified() As Boolean
            Get
                Return Me._emailSpecified
            End Get
            Set
                Me._emailSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One entry of the parent's softHouse list. Its five flags are checked per entry, so two
    ''' entries in the same list can write different sets of elements.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse

        Private _cnpjSoftHouse As String

        Private _cnpjSoftHouseSpecified As Boolean

        Private _nmRazao As String

        Private _nmRazaoSpecified As Boolean

        Private _nmCont As String

        Private _nmContSpecified As Boolean

        Private _telefone As String

        Private _telefoneSpecified As Boolean

        Private _email As String

        Private _emailSpecified As Boolean

        ''' <summary>
        ''' Every entry starts with all flags off. Each list item needs its own flags set after it
        ''' is created.
        ''' </summary>
        Public Sub New()
            MyBase.New()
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
            Set
                Me._cnpjSoftHouse = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property cnpjSoftHouseSpecified() As Boolean
            Get
                Return Me._cnpjSoftHouseSpecified
            End Get
            Set
                Me._cnpjSoftHouseSpecified = Value
            End Set
        End Property
        Public Property nmRazao() As String
            Get
                Return Me._nmRazao
            End Get
            Set
                Me._nmRazao = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property nmRazaoSpecified() As Boolean
            Get
                Return Me._nmRazaoSpecified
            End Get
            Set
                Me._nmRazaoSpecified = Value
            End Set
        End Property
        Public Property nmCont() As String
            Get
                Return Me._nmCont
            End Get
            Set
                Me._nmCont = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property nmContSpecified() As Boolean
            Get
                Return Me._nmContSpecified
            End Get
            Set
                Me._nmContSpecified = Value
            End Set
        End Property
        Public Property telefone() As String
            Get
                Return Me._telefone
            End Get
            Set
                Me._telefone = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property telefoneSpecified() As Boolean
            Get
                Return Me._telefoneSpecified
            End Get
            Set
                Me._telefoneSpecified = Value
            End Set
        End Property
        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set
                Me._email = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property emailSpecified() As Boolean
            Get
                Return Me._emailSpecified
            End Get
            Set
                Me._emailSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds a validity pair as two optional strings, each written only when its own flag is True.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriAlteracaoNovaValidade

        Private _iniValid As String

        Private _iniValidSpecified As Boolean

        Private _fimValid As String

        Private _fimValidSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.iniValidSpecified = False
            Me.fimValidSpecified = False
        End Sub
        ''' <summary>
        ''' Declared as String, not Date, so XmlSerializer applies no date formatting. The caller
        ''' must supply the exact text to be written.
        ''' </summary>
        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set
                Me._iniValid = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property iniValidSpecified() As Boolean
            Get
                Return Me._iniValidSpecified
            End Get
            Set
                Me._iniValidSpecified = Value
            End Set
        End Property
        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set
                Me._fimValid = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property fimValidSpecified() As Boolean
            Get
                Return Me._fimValidSpecified
            End Get
            Set
                Me._fimValidSpecified = Value
            End Set
        End Property
    End Class
End Namespace
