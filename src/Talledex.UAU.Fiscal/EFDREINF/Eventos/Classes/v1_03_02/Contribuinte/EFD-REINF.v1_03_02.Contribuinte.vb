' Holds the nested parts of a contributor-information event as plain classes that
' System.Xml.Serialization.XmlSerializer can write to XML and read back: an alteration block with
' registration data, a contact, software-house entries, an EFR block and a new validity period,
' plus exclusion and inclusion blocks that carry a period. A parent class holds its children as
' object properties or as a list, and the serializer walks that object graph to produce the nested
' elements. Every data property is paired with a Boolean property of the same name ending in
' Specified, and every constructor sets those flags to False, so a new object writes no child
' elements. A caller must set both a value and its flag for an element to appear.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.Contribuinte

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro

        ''' <summary>
        ''' Holds the registration data of the alteration block. classTrib is kept as text, so
        ''' whatever string is assigned is written verbatim as the classTrib element, and nothing in
        ''' this class checks its length or content.
        ''' </summary>
        Private _classTrib As String

        ''' <summary>
        ''' XmlSerializer finds this flag through the Specified naming pattern. When it is False,
        ''' classTrib is left out of the output even if it holds text. When it reads a document that
        ''' contains the element, it sets the flag to True.
        ''' </summary>
        Private _classTribSpecified As Boolean

        ''' <summary>
        ''' A UInteger cannot be Nothing, so an unset value would still be written as 0 without its
        ''' flag. With indEscrituracaoSpecified False no element is written; set it to True while
        ''' the value is still 0 and the output is an indEscrituracao element containing 0.
        ''' </summary>
        Private _indEscrituracao As UInteger

        Private _indEscrituracaoSpecified As Boolean

        ''' <summary>
        ''' The UInteger type limits this indicator and the ones below it to the range 0 through
        ''' 4294967295.
        ''' </summary>
        Private _indDesoneracao As UInteger

        Private _indDesoneracaoSpecified As Boolean

        Private _indAcordoIsenMulta As UInteger

        Private _indAcordoIsenMultaSpecified As Boolean

        Private _indSitPJ As UInteger

        Private _indSitPJSpecified As Boolean

        ''' <summary>
        ''' The nested contact object is Nothing until a caller assigns one. It is written only when
        ''' contatoSpecified is True and the reference is not Nothing.
        ''' </summary>
        Private _contato As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato

        Private _contatoSpecified As Boolean

        ''' <summary>
        ''' The constructor does not create this list, so it starts as Nothing and a caller must
        ''' assign a List before adding entries.
        ''' </summary>
        Private _softHouse As List(Of ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse)

        Private _softHouseSpecified As Boolean

        Private _infoEFR As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR

        Private _infoEFRSpecified As Boolean

        ''' <summary>
        ''' These assignments change no value, because Boolean fields already start False. They make
        ''' explicit that a new alteration block contributes no child elements until values and
        ''' flags are set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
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
            Set
                ' The value is stored as given. An empty string with the flag True writes an empty
                ' classTrib element, while Nothing with the flag True writes no element.
                Me._classTrib = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore stops the flag itself from being written as an element. The serializer still
        ''' uses it to decide whether classTrib is written, because the name matches the pattern.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property classTribSpecified() As Boolean
            Get
                Return Me._classTribSpecified
            End Get
            Set
                Me._classTribSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' For example, setting indEscrituracao = 1 while the flag is False produces no element, so
        ''' assigning the value alone has no effect on the XML.
        ''' </summary>
        Public Property indEscrituracao() As UInteger
            Get
                Return Me._indEscrituracao
            End Get
            Set
                Me._indEscrituracao = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indEscrituracaoSpecified() As Boolean
            Get
                Return Me._indEscrituracaoSpecified
            End Get
            Set
                Me._indEscrituracaoSpecified = Value
            End Set
        End Property

        Public Property indDesoneracao() As UInteger
            Get
                Return Me._indDesoneracao
            End Get
            Set
                Me._indDesoneracao = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indDesoneracaoSpecified() As Boolean
            Get
                Return Me._indDesoneracaoSpecified
            End Get
            Set
                Me._indDesoneracaoSpecified = Value
            End Set
        End Property

        Public Property indAcordoIsenMulta() As UInteger
            Get
                Return Me._indAcordoIsenMulta
            End Get
            Set
                Me._indAcordoIsenMulta = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indAcordoIsenMultaSpecified() As Boolean
            Get
                Return Me._indAcordoIsenMultaSpecified
            End Get
            Set
                Me._indAcordoIsenMultaSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' After deserializing, a 0 here means the element was absent only if indSitPJSpecified is
        ''' False. With the flag True, the document really carried 0.
        ''' </summary>
        Public Property indSitPJ() As UInteger
            Get
                Return Me._indSitPJ
            End Get
            Set
                Me._indSitPJ = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indSitPJSpecified() As Boolean
            Get
                Return Me._indSitPJSpecified
            End Get
            Set
                Me._indSitPJSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Assigning contato without setting contatoSpecified omits the whole block. If
        ''' contatoSpecified is True but every flag inside the contact object is False, the output
        ''' is an empty contato element.
        ''' </summary>
        Public Property contato() As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato
            Get
                Return Me._contato
            End Get
            Set
                Me._contato = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property contatoSpecified() As Boolean
            Get
                Return Me._contatoSpecified
            End Get
            Set
                Me._contatoSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' With XmlElement under this name, each list item is written as its own softHouse element
        ''' directly inside this block, with no wrapping element. Two entries give two sibling
        ''' softHouse elements in list order, and an empty list or Nothing writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("softHouse")>
        Public Property softHouse() As List(Of ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse)
            Get
                ' The getter returns the stored list itself, so items added through it change this
                ' object.
                Return Me._softHouse
            End Get
            Set
                Me._softHouse = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property softHouseSpecified() As Boolean
            Get
                Return Me._softHouseSpecified
            End Get
            Set
                Me._softHouseSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' The nested EFR object follows the same rule as contato: it is written only when
        ''' infoEFRSpecified is True and the reference is not Nothing.
        ''' </summary>
        Public Property infoEFR() As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR
            Get
                Return Me._infoEFR
            End Get
            Set
                Me._infoEFR = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoEFRSpecified() As Boolean
            Get
                Return Me._infoEFRSpecified
            End Get
            Set
                Me._infoEFRSpecified = Value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato

        ''' <summary>
        ''' Holds the contact person's data. Every member is a string with its own flag, and strings
        ''' are written exactly as assigned, so any formatting of names, numbers or identifiers must
        ''' be done before assignment.
        ''' </summary>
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
        ''' Sets all five flags to False, so a newly attached contact writes an empty contato
        ''' element until values and their flags are set.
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nmCttSpecified() As Boolean
            Get
                Return Me._nmCttSpecified
            End Get
            Set
                Me._nmCttSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a String, so any leading zeros in the value are written unchanged, which a
        ''' numeric type would drop.
        ''' </summary>
        Public Property cpfCtt() As String
            Get
                Return Me._cpfCtt
            End Get
            Set
                Me._cpfCtt = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cpfCttSpecified() As Boolean
            Get
                Return Me._cpfCttSpecified
            End Get
            Set
                Me._cpfCttSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' foneFixo and foneCel are independent. Each is written only when its own flag is True, so
        ''' one can be sent without the other.
        ''' </summary>
        Public Property foneFixo() As String
            Get
                Return Me._foneFixo
            End Get
            Set
                Me._foneFixo = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property foneCelSpecified() As Boolean
            Get
                Return Me._foneCelSpecified
            End Get
            Set
                Me._foneCelSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing here checks the address format. The text is written as assigned whenever
        ''' emailSpecified is True.
        ''' </summary>
        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set
                Me._email = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property emailSpecified() As Boolean
            Get
                Return Me._emailSpecified
            End Get
            Set
                Me._emailSpecified = Value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR

        ''' <summary>
        ''' Holds the ideEFR and cnpjEFR pair, both as strings. The two flags are not tied together
        ''' here, so this class does not enforce any rule that one value requires the other.
        ''' </summary>
        Private _ideEFR As String

        Private _ideEFRSpecified As Boolean

        Private _cnpjEFR As String

        Private _cnpjEFRSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so an infoEFR attached without setting them becomes an empty
        ''' infoEFR element.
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEFRSpecified() As Boolean
            Get
                Return Me._ideEFRSpecified
            End Get
            Set
                Me._ideEFRSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text, so any leading zeros in the identifier are written unchanged when
        ''' cnpjEFRSpecified is True.
        ''' </summary>
        Public Property cnpjEFR() As String
            Get
                Return Me._cnpjEFR
            End Get
            Set
                Me._cnpjEFR = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cnpjEFRSpecified() As Boolean
            Get
                Return Me._cnpjEFRSpecified
            End Get
            Set
                Me._cnpjEFRSpecified = Value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse

        ''' <summary>
        ''' Represents one entry of the softHouse list. Each instance has its own flags, so two
        ''' entries in the same list can write different sets of child elements.
        ''' </summary>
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
        ''' Sets the five flags to False, so a new entry added to the list writes an empty softHouse
        ''' element until its fields are flagged.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.cnpjSoftHouseSpecified = False
            Me.nmRazaoSpecified = False
            Me.nmContSpecified = False
            Me.telefoneSpecified = False
            Me.emailSpecified = False
        End Sub

        ''' <summary>
        ''' Written only when cnpjSoftHouseSpecified is True. Setting the value alone leaves the
        ''' entry without this element.
        ''' </summary>
        Public Property cnpjSoftHouse() As String
            Get
                Return Me._cnpjSoftHouse
            End Get
            Set
                Me._cnpjSoftHouse = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property telefoneSpecified() As Boolean
            Get
                Return Me._telefoneSpecified
            End Get
            Set
                Me._telefoneSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' This email belongs to the software-house entry and is separate from the contact email;
        ''' each is controlled by its own flag.
        ''' </summary>
        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set
                Me._email = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property emailSpecified() As Boolean
            Get
                Return Me._emailSpecified
            End Get
            Set
                Me._emailSpecified = Value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class ReinfEvtInfoContriInfoContriAlteracaoNovaValidade

        ''' <summary>
        ''' Holds a replacement validity period for the alteration block, with start and end stored
        ''' as strings. No dates are parsed here, so the text format and whether fimValid comes
        ''' after iniValid are left to the caller.
        ''' </summary>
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
        ''' Setting this with its flag True while fimValidSpecified stays False writes a period that
        ''' has only a start element.
        ''' </summary>
        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set
                Me._iniValid = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property iniValidSpecified() As Boolean
            Get
                Return Me._iniValidSpecified
            End Get
            Set
                Me._iniValidSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Like iniValid, this is written only with its own flag, as raw text.
        ''' </summary>
        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set
                Me._fimValid = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fimValidSpecified() As Boolean
            Get
                Return Me._fimValidSpecified
            End Get
            Set
                Me._fimValidSpecified = Value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class ReinfEvtInfoContriInfoContriExclusao

        ''' <summary>
        ''' The exclusion block holds only the period whose data is being removed. The type of
        ''' idePeriodo comes from the Tipos namespace, not from the period classes declared in this
        ''' block.
        ''' </summary>
        Private _idePeriodo As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos.TIdePeriodo

        Private _idePeriodoSpecified As Boolean

        Public Sub New()
            MyBase.New()
            ' With the flag False, an exclusion block attached to its parent writes an empty
            ' element until idePeriodoSpecified is set.
            Me.idePeriodoSpecified = False
        End Sub

        Public Property idePeriodo() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos.TIdePeriodo
            Get
                Return Me._idePeriodo
            End Get
            Set
                Me._idePeriodo = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idePeriodoSpecified() As Boolean
            Get
                Return Me._idePeriodoSpecified
            End Get
            Set
                Me._idePeriodoSpecified = Value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class ReinfEvtInfoContriInfoContriExclusaoIdePeriodo

        ''' <summary>
        ''' Holds the start and end of a period as flagged strings, with the same rules as the
        ''' new-validity class: each element appears only when its own flag is True.
        ''' </summary>
        Private _iniValid As String

        Private _iniValidSpecified As Boolean

        Private _fimValid As String

        Private _fimValidSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.iniValidSpecified = False
            Me.fimValidSpecified = False
        End Sub

        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set
                Me._iniValid = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fimValidSpecified() As Boolean
            Get
                Return Me._fimValidSpecified
            End Get
            Set
                Me._fimValidSpecified = Value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class ReinfEvtInfoContriInfoContriInclusao

        ''' <summary>
        ''' The inclusion block holds a period plus the registration data to record for it. Both
        ''' parts are optional in the same way, so an inclusion with only idePeriodoSpecified True
        ''' writes the period and no infoCadastro.
        ''' </summary>
        Private _idePeriodo As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos.TIdePeriodo

        Private _idePeriodoSpecified As Boolean

        ''' <summary>
        ''' This registration object is of the inclusion's own class, separate from the alteration's
        ''' registration class, so the two blocks are filled through different objects.
        ''' </summary>
        Private _infoCadastro As ReinfEvtInfoContriInfoContriInclusaoInfoCadastro

        Private _infoCadastroSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.idePeriodoSpecified = False
            ' Both flags start False, so an inclusion must have at least one of them set before it
            ' writes any child element.
            Me.infoCadastroSpecified = False
        End Sub

        Public Property idePeriodo() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos.TIdePeriodo
            Get
                Return Me._idePeriodo
            End Get
            Set
                Me._idePeriodo = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idePeriodoSpecified() As Boolean
            Get
                Return Me._idePeriodoSpecified
            End Get
            Set
                Me._idePeriodoSpecified = Value
            End Set
        End Property

        Public Property infoCadastro() As ReinfEvtInfoContriInfoContriInclusaoInfoCadastro
            Get
                Return Me._infoCadastro
            End Get
            Set
                Me._infoCadastro = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoCadastroSpecified() As Boolean
            Get
                Return Me._infoCadastroSpecified
            End Get
            Set
                Me._infoCadastroSpecified = Value
            End Set
        End Property

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class ReinfEvtInfoContriInfoContriInclusaoIdePeriodo

        ''' <summary>
        ''' Has the same start and end shape as the other period classes. Both strings are written
        ''' verbatim, and only when their flags are set.
        ''' </summary>
        Private _iniValid As String

        Private _iniValidSpecified As Boolean

        Private _fimValid As String

        Private _fimValidSpecified As Boolean

        ''' <summary>
        ''' Sets both flags to False, so an empty period object adds no child elements until a
        ''' caller flags iniValid or fimValid.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.iniValidSpecified = False
            Me.fimValidSpecified = False
        End Sub

        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set
                Me._iniValid = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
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
