' Holds the contents of a contributor-information event in three shapes, one region each for
' altering, excluding and including a registration, as plain classes that XmlSerializer turns into
' XML elements and back. Each value sits in a private field behind a public property, paired with
' a Boolean ...Specified property marked XmlIgnore that XmlSerializer reads to decide whether to
' write the element, and sets to True when it reads one. Every constructor leaves all these flags
' False, so a new object serializes to an empty element until the caller sets both a value and its
' flag. The altered registration links to contact, software-house and EFR objects through its
' properties; the imported Tipos namespace supplies TIdePeriodo for the period properties.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Eventos.Classes.v1_04_00.Contribuinte

#Region "Alteracao"

    ''' <summary>
    ''' Registration data for the alteration case; contato, softHouse and infoEFR are separate
    ''' objects that the caller must create, assign and flag before this one is serialized.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro

        ''' <summary>
        ''' Each value field has a companion flag field; the flag, not the value, decides whether
        ''' the element appears in the XML.
        ''' </summary>
        Private _classTrib As String
        Private classTribFieldSpecified As Boolean

        ''' <summary>
        ''' UInteger fields start at 0, and 0 is a valid value to write, so only
        ''' indEscrituracaoSpecified tells a real zero apart from an unset one.
        ''' </summary>
        Private _indEscrituracao As UInteger
        Private indEscrituracaoFieldSpecified As Boolean

        Private _indDesoneracao As UInteger
        Private indDesoneracaoFieldSpecified As Boolean

        Private _indAcordoIsenMulta As UInteger
        Private indAcordoIsenMultaFieldSpecified As Boolean

        Private _indSitPJ As UInteger
        Private indSitPJFieldSpecified As Boolean

        Private _contato As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato
        Private contatoFieldSpecified As Boolean

        ''' <summary>
        ''' Starts as Nothing and the constructor does not create it, so callers must assign a list
        ''' before adding entries.
        ''' </summary>
        Private _softHouse As List(Of ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse)
        Private softHouseFieldSpecified As Boolean

        Private _infoEFR As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR
        Private infoEFRFieldSpecified As Boolean

        ''' <summary>
        ''' Sets every flag through its property so a fresh object writes none of its optional
        ''' elements; later assignments to the value properties do not change these flags.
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

        ''' <summary>
        ''' XmlSerializer uses the property name as the element name, so renaming this property, or
        ''' any other here, changes the XML element name, and the match is case-sensitive.
        ''' </summary>
        Public Property classTrib() As String
            Get
                Return Me._classTrib
            End Get
            Set(value As String)
                ' Assigning a value leaves classTribSpecified untouched, so the value stays out of
                ' the XML until the flag is set as well.
                Me._classTrib = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; XmlSerializer still finds it by the name
        ''' classTrib plus Specified, so both names must change together.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property classTribSpecified() As Boolean
            Get
                Return Me.classTribFieldSpecified
            End Get
            Set(value As Boolean)
                Me.classTribFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' For example, indEscrituracao = 1 with indEscrituracaoSpecified = False writes nothing;
        ''' setting the flag to True writes the indEscrituracao element with text 1.
        ''' </summary>
        Public Property indEscrituracao() As UInteger
            Get
                Return Me._indEscrituracao
            End Get
            Set(value As UInteger)
                Me._indEscrituracao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indEscrituracaoSpecified() As Boolean
            Get
                Return Me.indEscrituracaoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.indEscrituracaoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as indEscrituracao: the value is only written when indDesoneracaoSpecified
        ''' is True, and a zero is written as 0 when flagged.
        ''' </summary>
        Public Property indDesoneracao() As UInteger
            Get
                Return Me._indDesoneracao
            End Get
            Set(value As UInteger)
                Me._indDesoneracao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indDesoneracaoSpecified() As Boolean
            Get
                Return Me.indDesoneracaoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.indDesoneracaoFieldSpecified = value
            End Set
        End Property

        Public Property indAcordoIsenMulta() As UInteger
            Get
                Return Me._indAcordoIsenMulta
            End Get
            Set(value As UInteger)
                Me._indAcordoIsenMulta = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indAcordoIsenMultaSpecified() As Boolean
            Get
                Return Me.indAcordoIsenMultaFieldSpecified
            End Get
            Set(value As Boolean)
                Me.indAcordoIsenMultaFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A stored value survives while its flag is False, so switching the flag back to True
        ''' later writes the last value assigned.
        ''' </summary>
        Public Property indSitPJ() As UInteger
            Get
                Return Me._indSitPJ
            End Get
            Set(value As UInteger)
                Me._indSitPJ = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indSitPJSpecified() As Boolean
            Get
                Return Me.indSitPJFieldSpecified
            End Get
            Set(value As Boolean)
                Me.indSitPJFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the contact block; the element is written as a child containing only those contact
        ''' fields whose own flags are True.
        ''' </summary>
        Public Property contato() As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato
            Get
                Return Me._contato
            End Get
            Set(value As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato)
                Me._contato = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property contatoSpecified() As Boolean
            Get
                Return Me.contatoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.contatoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a List writes each entry as its own softHouse element directly under this
        ''' one, with no wrapping list element; two entries produce two sibling softHouse elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("softHouse")>
        Public Property softHouse() As List(Of ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse)
            Get
                Return Me._softHouse
            End Get
            Set(value As List(Of ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse))
                Me._softHouse = value
            End Set
        End Property

        ''' <summary>
        ''' When False, none of the softHouse entries are written, however many the list holds; when
        ''' the XML is read and softHouse elements are present, XmlSerializer sets it to True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property softHouseSpecified() As Boolean
            Get
                Return Me.softHouseFieldSpecified
            End Get
            Set(value As Boolean)
                Me.softHouseFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the EFR block, written as a child element only when infoEFRSpecified is True.
        ''' </summary>
        Public Property infoEFR() As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR
            Get
                Return Me._infoEFR
            End Get
            Set(value As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR)
                Me._infoEFR = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoEFRSpecified() As Boolean
            Get
                Return Me.infoEFRFieldSpecified
            End Get
            Set(value As Boolean)
                Me.infoEFRFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Contact data for the altered registration; every property is text and each has its own flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato

        Private _nmCtt As String
        Private nmCttFieldSpecified As Boolean

        Private _cpfCtt As String
        Private cpfCttFieldSpecified As Boolean

        Private _foneFixo As String
        Private foneFixoFieldSpecified As Boolean

        Private _foneCel As String
        Private foneCelFieldSpecified As Boolean

        Private _email As String
        Private emailFieldSpecified As Boolean

        ''' <summary>
        ''' All five flags start False, so an assigned but unflagged contact serializes as an empty
        ''' contato element.
        ''' </summary>
        Public Sub New()
            Me.nmCttSpecified = False
            Me.cpfCttSpecified = False
            Me.foneFixoSpecified = False
            Me.foneCelSpecified = False
            Me.emailSpecified = False
        End Sub

        ''' <summary>
        ''' Each getter and setter here only passes the value through; no trimming, length check or
        ''' format check happens in this class.
        ''' </summary>
        Public Property nmCtt() As String
            Get
                Return _nmCtt
            End Get
            Set(value As String)
                _nmCtt = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nmCttSpecified() As Boolean
            Get
                Return Me.nmCttFieldSpecified
            End Get
            Set(value As Boolean)
                nmCttFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a String, so any leading zeros or punctuation in the value are written exactly
        ''' as given.
        ''' </summary>
        Public Property cpfCtt() As String
            Get
                Return _cpfCtt
            End Get
            Set(value As String)
                _cpfCtt = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cpfCttSpecified() As Boolean
            Get
                Return Me.cpfCttFieldSpecified
            End Get
            Set(value As Boolean)
                cpfCttFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The two phone fields are independent; setting one flag does not affect the other.
        ''' </summary>
        Public Property foneFixo() As String
            Get
                Return Me._foneFixo
            End Get
            Set(value As String)
                _foneFixo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property foneFixoSpecified() As Boolean
            Get
                Return Me.foneFixoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.foneFixoFieldSpecified = value
            End Set
        End Property

        Public Property foneCel() As String
            Get
                Return Me._foneCel
            End Get
            Set(value As String)
                _foneCel = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property foneCelSpecified() As Boolean
            Get
                Return Me.foneCelFieldSpecified
            End Get
            Set(value As Boolean)
                Me.foneCelFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Text is written as given, apart from the XML escaping XmlSerializer applies to
        ''' characters such as &amp; and &lt;.
        ''' </summary>
        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set(value As String)
                Me._email = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property emailSpecified() As Boolean
            Get
                Return Me.emailFieldSpecified
            End Get
            Set(value As Boolean)
                Me.emailFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One software-house entry; each instance in the softHouse list becomes one softHouse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
   System.SerializableAttribute(), _
   System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse

        Private _cnpjSoftHouse As String
        Private cnpjSoftHouseFieldSpecified As Boolean

        Private _nmRazao As String
        Private nmRazaoFieldSpecified As Boolean

        Private _nmCont As String
        Private nmContFieldSpecified As Boolean

        Private _telefone As String
        Private telefoneFieldSpecified As Boolean

        Private _email As String
        Private emailFieldSpecified As Boolean

        ''' <summary>
        ''' Leaves all five flags False, so each new entry must have its flags set one by one before
        ''' adding it to the list.
        ''' </summary>
        Public Sub New()
            Me.cnpjSoftHouseSpecified = False
            Me.nmRazaoSpecified = False
            Me.nmContSpecified = False
            Me.telefoneSpecified = False
            Me.emailSpecified = False
        End Sub

        ''' <summary>
        ''' Kept as a String, so the identifier is written character for character without numeric
        ''' conversion.
        ''' </summary>
        Public Property cnpjSoftHouse() As String
            Get
                Return Me._cnpjSoftHouse
            End Get
            Set(value As String)
                Me._cnpjSoftHouse = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cnpjSoftHouseSpecified() As Boolean
            Get
                Return Me.cnpjSoftHouseFieldSpecified
            End Get
            Set(value As Boolean)
                Me.cnpjSoftHouseFieldSpecified = value
            End Set
        End Property

        Public Property nmRazao() As String
            Get
                Return Me._nmRazao
            End Get
            Set(value As String)
                Me._nmRazao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nmRazaoSpecified() As Boolean
            Get
                Return Me.nmRazaoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.nmRazaoFieldSpecified = value
            End Set
        End Property

        Public Property nmCont() As String
            Get
                Return Me._nmCont
            End Get
            Set(value As String)
                Me._nmCont = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nmContSpecified() As Boolean
            Get
                Return Me.nmContFieldSpecified
            End Get
            Set(value As Boolean)
                Me.nmContFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other values, telefone is written only when telefoneSpecified is True.
        ''' </summary>
        Public Property telefone() As String
            Get
                Return Me._telefone
            End Get
            Set(value As String)
                Me._telefone = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property telefoneSpecified() As Boolean
            Get
                Return Me.telefoneFieldSpecified
            End Get
            Set(value As Boolean)
                Me.telefoneFieldSpecified = value
            End Set
        End Property


        ''' <summary>
        ''' This email belongs to the software house and is separate from the email on the contact
        ''' object.
        ''' </summary>
        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set(value As String)
                Me._email = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property emailSpecified() As Boolean
            Get
                Return Me.emailFieldSpecified
            End Get
            Set(value As Boolean)
                Me.emailFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' EFR data for the altered registration, two text values each with its own flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR

        Private _ideEFR As String
        Private ideEFRFieldSpecified As Boolean

        Private _cnpjEFR As String
        Private cnpjEFRFieldSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so an assigned but unflagged infoEFR writes an empty element.
        ''' </summary>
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEFRSpecified() As Boolean
            Get
                Return Me.ideEFRFieldSpecified
            End Get
            Set(value As Boolean)
                Me.ideEFRFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The value is stored as given; the class does not compare it with ideEFR or require one
        ''' when the other is set.
        ''' </summary>
        Public Property cnpjEFR() As String
            Get
                Return Me._cnpjEFR
            End Get
            Set(value As String)
                Me._cnpjEFR = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cnpjEFRSpecified() As Boolean
            Get
                Return Me.cnpjEFRFieldSpecified
            End Get
            Set(value As Boolean)
                Me.cnpjEFRFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A start and end of validity kept as plain strings, so no date parsing or range check happens
    ''' here and the caller supplies the exact text to write.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContriAlteracaoNovaValidade

        Private _iniValid As String
        Private iniValidFieldSpecified As Boolean

        Private _fimValid As String
        Private fimValidFieldSpecified As Boolean

        ''' <summary>
        ''' Both flags start False; setting only iniValidSpecified writes a start with no end.
        ''' </summary>
        Public Sub New()
            Me.iniValidSpecified = False
            Me.fimValidSpecified = False
        End Sub

        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set(value As String)
                Me._iniValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property iniValidSpecified() As Boolean
            Get
                Return Me.iniValidFieldSpecified
            End Get
            Set(value As Boolean)
                Me.iniValidFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' fimValid can be left out by keeping fimValidSpecified False, while iniValid is still
        ''' written.
        ''' </summary>
        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set(value As String)
                Me._fimValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fimValidSpecified() As Boolean
            Get
                Return Me.fimValidFieldSpecified
            End Get
            Set(value As Boolean)
                Me.fimValidFieldSpecified = value
            End Set
        End Property

    End Class

#End Region

#Region "Exclusao"

    ''' <summary>
    ''' Exclusion case, carrying only the period to exclude.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContriExclusao

        ''' <summary>
        ''' Typed as TIdePeriodo from the imported Tipos namespace, so its elements are defined by
        ''' that type.
        ''' </summary>
        Private _idePeriodo As TIdePeriodo
        Private idePeriodoFieldSpecified As Boolean

        ''' <summary>
        ''' The flag starts False, so the period is not written until idePeriodoSpecified is set to
        ''' True.
        ''' </summary>
        Public Sub New()
            Me.idePeriodoSpecified = False
        End Sub

        Public Property idePeriodo() As TIdePeriodo
            Get
                Return Me._idePeriodo
            End Get
            Set(value As TIdePeriodo)
                Me._idePeriodo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idePeriodoSpecified() As Boolean
            Get
                Return Me.idePeriodoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.idePeriodoFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Start and end of validity for the exclusion, stored as plain strings with a flag each.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContriExclusaoIdePeriodo

        Private _iniValid As String
        Private iniValidFieldSpecified As Boolean

        Private _fimValid As String
        Private fimValidFieldSpecified As Boolean

        ''' <summary>
        ''' Both flags start False so neither value is written until flagged.
        ''' </summary>
        Public Sub New()
            Me.iniValidSpecified = False
            Me.fimValidSpecified = False
        End Sub

        Public Property iniValid() As String
            Get
                Return _iniValid
            End Get
            Set(value As String)
                Me._iniValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property iniValidSpecified() As Boolean
            Get
                Return Me.iniValidFieldSpecified
            End Get
            Set(value As Boolean)
                Me.iniValidFieldSpecified = value
            End Set
        End Property

        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set(value As String)
                Me._fimValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fimValidSpecified() As Boolean
            Get
                Return Me.fimValidFieldSpecified
            End Get
            Set(value As Boolean)
                Me.fimValidFieldSpecified = value
            End Set
        End Property

    End Class

#End Region

#Region "Inclusao"

    ''' <summary>
    ''' Inclusion case, carrying the period and the registration data, each written only when its
    ''' flag is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContriInclusao

        ''' <summary>
        ''' Also typed as TIdePeriodo from the Tipos namespace.
        ''' </summary>
        Private _idePeriodo As TIdePeriodo
        Private idePeriodoFieldSpecified As Boolean

        ''' <summary>
        ''' Typed as the inclusion registration class, not the alteration one in this file, so the
        ''' two cases are built from different classes.
        ''' </summary>
        Private _infoCadastro As ReinfEvtInfoContriInfoContriInclusaoInfoCadastro
        Private infoCadastroFieldSpecified As Boolean

        ''' <summary>
        ''' Both flags start False; a caller must set both to write the period and the registration.
        ''' </summary>
        Public Sub New()
            Me.idePeriodoSpecified = False
            Me.infoCadastroSpecified = False
        End Sub

        Public Property idePeriodo() As TIdePeriodo
            Get
                Return _idePeriodo
            End Get
            Set(value As TIdePeriodo)
                Me._idePeriodo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idePeriodoSpecified() As Boolean
            Get
                Return Me.idePeriodoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.idePeriodoFieldSpecified = value
            End Set
        End Property

        Public Property infoCadastro() As ReinfEvtInfoContriInfoContriInclusaoInfoCadastro
            Get
                Return Me._infoCadastro
            End Get
            Set(value As ReinfEvtInfoContriInfoContriInclusaoInfoCadastro)
                Me._infoCadastro = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoCadastroSpecified() As Boolean
            Get
                Return Me.infoCadastroFieldSpecified
            End Get
            Set(value As Boolean)
                Me.infoCadastroFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Start and end of validity for the inclusion, stored as plain strings with a flag each.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContriInclusaoIdePeriodo

        Private _iniValid As String
        Private iniValidFieldSpecified As Boolean

        Private _fimValid As String
        Private fimValidFieldSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, as in the exclusion period class.
        ''' </summary>
        Public Sub New()
            Me.iniValidSpecified = False
            Me.fimValidSpecified = False
        End Sub

        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set(value As String)
                Me._iniValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property iniValidSpecified() As Boolean
            Get
                Return Me.iniValidFieldSpecified
            End Get
            Set(value As Boolean)
                Me.iniValidFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' fimValid is written only when fimValidSpecified is True; otherwise the element is left
        ''' out and only iniValid can appear.
        ''' </summary>
        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set(value As String)
                Me._fimValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fimValidSpecified() As Boolean
            Get
                Return Me.fimValidFieldSpecified
            End Get
            Set(value As Boolean)
                Me.fimValidFieldSpecified = value
            End Set
        End Property

    End Class

#End Region

End Namespace
