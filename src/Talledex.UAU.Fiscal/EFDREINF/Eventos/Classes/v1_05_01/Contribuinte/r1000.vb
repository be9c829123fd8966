' Defines mutable data objects for the InfoContri record in three shapes, named Inclusao,
' Alteracao and Exclusao, which XmlSerializer turns into XML elements and reads back. Each shape
' holds references to nested classes for cadastral data, contact, a repeatable softHouse list, an
' infoEFR block and validity bounds, so the object tree mirrors the element tree. Every value has
' a paired Boolean ...Specified property. XmlSerializer reads that flag to decide whether to write
' the element, and sets it to True when it reads one in. Every constructor starts all flags at
' False, so a caller must both assign a value and set its flag, or nothing is written. No class
' parses, validates or converts anything, and strings go out exactly as assigned.
Imports System.ComponentModel

Namespace EFDREINF.Eventos.Classes.v1_05_01.Contribuinte

    ''' <summary>
    ''' Alteracao shape with three independent optional parts: idePeriodo, infoCadastro and
    ''' novaValidade. Any combination can be written, because each appears only when its own flag is
    ''' True; nothing here requires one part to accompany another.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriAlteracao

        ''' <summary>
        ''' Typed as the shared TIdePeriodo from the Tipos namespace, not as the
        ''' ReinfEvtInfoContriInfoContriAlteracaoIdePeriodo class declared below, so editing that
        ''' class does not change what this property writes.
        ''' </summary>
        Private _idePeriodo As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdePeriodo
        ''' <summary>
        ''' When False, XmlSerializer leaves out the idePeriodo element even if _idePeriodo holds a
        ''' value; after deserialization it is True only if the element was present in the input.
        ''' </summary>
        Private _idePeriodoSpecified As Boolean

        Private _infoCadastro As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro
        Private _infoCadastroSpecified As Boolean

        Private _novaValidade As ReinfEvtInfoContriInfoContriAlteracaoNovaValidade
        Private _novaValidadeSpecified As Boolean

        ''' <summary>
        ''' Sets every flag to False, which is also the Boolean default. A fresh instance therefore
        ''' serializes with no child elements until the caller opts parts in.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._idePeriodoSpecified = False
            Me._infoCadastroSpecified = False
            Me._novaValidadeSpecified = False
        End Sub

        ''' <summary>
        ''' No XmlElement attribute renames this member, so the element name is the property name
        ''' itself. Renaming the property changes the XML produced and stops existing documents from
        ''' loading into it.
        ''' </summary>
        Public Property idePeriodo() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdePeriodo
            Get
                Return Me._idePeriodo
            End Get
            Set
                Me._idePeriodo = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML. XmlSerializer still finds it by the name
        ''' pattern member plus Specified, so this name must stay exactly paired with idePeriodo.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idePeriodoSpecified() As Boolean
            Get
                Return Me._idePeriodoSpecified
            End Get
            Set
                Me._idePeriodoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Typed as the Alteracao-specific cadastral class, which is distinct from the one the
        ''' Inclusao shape uses, so a member added to one does not appear in the other.
        ''' </summary>
        Public Property infoCadastro() As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro
            Get
                Return Me._infoCadastro
            End Get
            Set
                Me._infoCadastro = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoCadastroSpecified() As Boolean
            Get
                Return Me._infoCadastroSpecified
            End Get
            Set
                Me._infoCadastroSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The setter only stores the reference. For the element to be written,
        ''' novaValidadeSpecified must also be set to True.
        ''' </summary>
        Public Property novaValidade() As ReinfEvtInfoContriInfoContriAlteracaoNovaValidade
            Get
                Return Me._novaValidade
            End Get
            Set
                Me._novaValidade = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property novaValidadeSpecified() As Boolean
            Get
                Return Me._novaValidadeSpecified
            End Get
            Set
                Me._novaValidadeSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Two optional text bounds. For example, with iniValid set and iniValidSpecified True but
    ''' fimValidSpecified False, only the iniValid element is written.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriAlteracaoIdePeriodo

        ''' <summary>
        ''' Kept as String with no parsing, so the element contains exactly the text assigned, and
        ''' an ill-formed value is only caught by whatever reads the XML.
        ''' </summary>
        Private _iniValid As String
        Private _iniValidSpecified As Boolean

        ''' <summary>
        ''' Independent of iniValid: nothing here stops fimValid being set alone or holding text
        ''' that compares before iniValid.
        ''' </summary>
        Private _fimValid As String
        Private _fimValidSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me._iniValidSpecified = false
            Me._fimValidSpecified = false
        End Sub

        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set
                Me._iniValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property iniValidSpecified() As Boolean
            Get
                Return Me._iniValidSpecified
            End Get
            Set
                Me._iniValidSpecified = value
            End Set
        End Property

        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set
                Me._fimValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fimValidSpecified() As Boolean
            Get
                Return Me._fimValidSpecified
            End Get
            Set
                Me._fimValidSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Cadastral block holding one string, four UInteger codes, a contact, a repeatable softHouse
    ''' list and an infoEFR block. Each member is written only when its own flag is True.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro

        ''' <summary>
        ''' Written as text exactly as assigned. Unlike the UInteger codes below, it can also hold
        ''' Nothing.
        ''' </summary>
        Private _classTrib As String
        Private _classTribSpecified As Boolean

        ''' <summary>
        ''' A UInteger cannot be Nothing, so the flag is the only way to leave this element out, and
        ''' an unset field reads as 0. For example, indEscrituracao = 1 with
        ''' indEscrituracaoSpecified False writes nothing; setting the flag True writes the element
        ''' with text 1.
        ''' </summary>
        Private _indEscrituracao As UInteger
        Private _indEscrituracaoSpecified As Boolean

        Private _indDesoneracao As UInteger
        Private _indDesoneracaoSpecified As Boolean

        ''' <summary>
        ''' No range check is made on these codes, so any value from 0 to 4294967295 is accepted and
        ''' written as its decimal text.
        ''' </summary>
        Private _indAcordoIsenMulta As UInteger
        Private _indAcordoIsenMultaSpecified As Boolean

        Private _indSitPJ As UInteger
        Private _indSitPJSpecified As Boolean

        ''' <summary>
        ''' The contact reference and its flag are assigned separately, so the contact appears only
        ''' after both have been set.
        ''' </summary>
        Private _contato As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato
        Private _contatoSpecified As Boolean

        ''' <summary>
        ''' Not created by the constructor, so it starts as Nothing. A caller must assign a List
        ''' before calling Add, or a NullReferenceException follows.
        ''' </summary>
        Private _softHouse As System.Collections.Generic.List(Of ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse)

        ''' <summary>
        ''' One flag covers the whole list. While it is False, none of the entries is written,
        ''' however many the list holds.
        ''' </summary>
        Private _softHouseSpecified As Boolean

        Private _infoEFR As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR

        Private _infoEFRSpecified As Boolean

        ''' <summary>
        ''' Clears all eight flags but leaves every reference as Nothing and every code as 0, so
        ''' nested objects and the softHouse list must be created by the caller.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._classTribSpecified = false
            Me._indEscrituracaoSpecified = false
            Me._indDesoneracaoSpecified = false
            Me._indAcordoIsenMultaSpecified = false
            Me._indSitPJSpecified = false
            Me._contatoSpecified = false
            Me._softHouseSpecified = false
            Me._infoEFRSpecified = false
        End Sub

        Public Property classTrib() As String
            Get
                Return Me._classTrib
            End Get
            Set

                Me._classTrib = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property classTribSpecified() As Boolean
            Get
                Return Me._classTribSpecified
            End Get
            Set

                Me._classTribSpecified = value
            End Set
        End Property

        Public Property indEscrituracao() As UInteger
            Get
                Return Me._indEscrituracao
            End Get
            Set

                Me._indEscrituracao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indEscrituracaoSpecified() As Boolean
            Get
                Return Me._indEscrituracaoSpecified
            End Get
            Set

                Me._indEscrituracaoSpecified = value
            End Set
        End Property

        Public Property indDesoneracao() As UInteger
            Get
                Return Me._indDesoneracao
            End Get
            Set

                Me._indDesoneracao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indDesoneracaoSpecified() As Boolean
            Get
                Return Me._indDesoneracaoSpecified
            End Get
            Set

                Me._indDesoneracaoSpecified = value
            End Set
        End Property

        Public Property indAcordoIsenMulta() As UInteger
            Get
                Return Me._indAcordoIsenMulta
            End Get
            Set

                Me._indAcordoIsenMulta = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indAcordoIsenMultaSpecified() As Boolean
            Get
                Return Me._indAcordoIsenMultaSpecified
            End Get
            Set

                Me._indAcordoIsenMultaSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same opt-in rule as the other codes: leaving the flag False omits this element whatever
        ''' value the field holds.
        ''' </summary>
        Public Property indSitPJ() As UInteger
            Get
                Return Me._indSitPJ
            End Get
            Set

                Me._indSitPJ = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indSitPJSpecified() As Boolean
            Get
                Return Me._indSitPJSpecified
            End Get
            Set

                Me._indSitPJSpecified = value
            End Set
        End Property

        Public Property contato() As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato
            Get
                Return Me._contato
            End Get
            Set

                Me._contato = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property contatoSpecified() As Boolean
            Get
                Return Me._contatoSpecified
            End Get
            Set

                Me._contatoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a List makes each item a repeated sibling softHouse element directly
        ''' inside this block, with no wrapping container element, written in list order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("softHouse")>
        Public Property softHouse() As System.Collections.Generic.List(Of ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse)
            Get
                Return Me._softHouse
            End Get
            Set

                ' Stores the caller's list reference without copying it, so items added to that
                ' list later are also written when this object is serialized.
                Me._softHouse = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property softHouseSpecified() As Boolean
            Get
                Return Me._softHouseSpecified
            End Get
            Set

                Me._softHouseSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A single nested block, not a list. At most one infoEFR element can come from this
        ''' property.
        ''' </summary>
        Public Property infoEFR() As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR
            Get
                Return Me._infoEFR
            End Get
            Set

                Me._infoEFR = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoEFRSpecified() As Boolean
            Get
                Return Me._infoEFRSpecified
            End Get
            Set

                Me._infoEFRSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Five optional contact strings. None is trimmed, checked or reformatted here, so any required
    ''' formatting of cpfCtt or the phone numbers has to happen before assignment.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato

        Private _nmCtt As String
        Private _nmCttSpecified As Boolean

        ''' <summary>
        ''' Text only: no length or check-digit verification happens in this class.
        ''' </summary>
        Private _cpfCtt As String
        Private _cpfCttSpecified As Boolean

        Private _foneFixo As String
        Private _foneFixoSpecified As Boolean

        Private _foneCel As String
        Private _foneCelSpecified As Boolean

        Private _email As String
        Private _emailSpecified As Boolean

        ''' <summary>
        ''' A Contato whose values are filled but whose flags are still False serializes with no
        ''' child elements.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._nmCttSpecified = false
            Me._cpfCttSpecified = false
            Me._foneFixoSpecified = false
            Me._foneCelSpecified = false
            Me._emailSpecified = false
        End Sub

        Public Property nmCtt() As String
            Get
                Return Me._nmCtt
            End Get
            Set

                Me._nmCtt = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nmCttSpecified() As Boolean
            Get
                Return Me._nmCttSpecified
            End Get
            Set

                Me._nmCttSpecified = value
            End Set
        End Property

        Public Property cpfCtt() As String
            Get
                Return Me._cpfCtt
            End Get
            Set

                Me._cpfCtt = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cpfCttSpecified() As Boolean
            Get
                Return Me._cpfCttSpecified
            End Get
            Set

                Me._cpfCttSpecified = value
            End Set
        End Property

        Public Property foneFixo() As String
            Get
                Return Me._foneFixo
            End Get
            Set

                Me._foneFixo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property foneFixoSpecified() As Boolean
            Get
                Return Me._foneFixoSpecified
            End Get
            Set

                Me._foneFixoSpecified = value
            End Set
        End Property

        Public Property foneCel() As String
            Get
                Return Me._foneCel
            End Get
            Set

                Me._foneCel = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property foneCelSpecified() As Boolean
            Get
                Return Me._foneCelSpecified
            End Get
            Set

                Me._foneCelSpecified = value
            End Set
        End Property

        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set

                Me._email = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property emailSpecified() As Boolean
            Get
                Return Me._emailSpecified
            End Get
            Set

                Me._emailSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Two optional strings. Nothing links ideEFR to cnpjEFR, so this class allows either one to be
    ''' written without the other.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR

        Private _ideEFR As String
        Private _ideEFRSpecified As Boolean

        Private _cnpjEFR As String
        Private _cnpjEFRSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so an attached infoEFR with no flags set writes an empty
        ''' element. That happens only if infoEFRSpecified on the parent is True.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._ideEFRSpecified = false
            Me._cnpjEFRSpecified = False
        End Sub

        Public Property ideEFR() As String
            Get
                Return Me._ideEFR
            End Get
            Set

                Me._ideEFR = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEFRSpecified() As Boolean
            Get
                Return Me._ideEFRSpecified
            End Get
            Set

                Me._ideEFRSpecified = value
            End Set
        End Property

        Public Property cnpjEFR() As String
            Get
                Return Me._cnpjEFR
            End Get
            Set

                Me._cnpjEFR = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cnpjEFRSpecified() As Boolean
            Get
                Return Me._cnpjEFRSpecified
            End Get
            Set

                Me._cnpjEFRSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One entry of the softHouse list. Each entry keeps its own five flags, so entries in the same
    ''' list can carry different sets of elements.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse

        ''' <summary>
        ''' Stored and written as plain text, with no check on length or check digits.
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
        ''' Every new entry starts with all flags False. Adding an entry to the list without setting
        ''' any flag produces an empty softHouse element for it, provided the list flag is True.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._cnpjSoftHouseSpecified = false
            Me._nmRazaoSpecified = false
            Me._nmContSpecified = false
            Me._telefoneSpecified = false
            Me._emailSpecified = false
        End Sub

        Public Property cnpjSoftHouse() As String
            Get
                Return Me._cnpjSoftHouse
            End Get
            Set

                Me._cnpjSoftHouse = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cnpjSoftHouseSpecified() As Boolean
            Get
                Return Me._cnpjSoftHouseSpecified
            End Get
            Set

                Me._cnpjSoftHouseSpecified = value
            End Set
        End Property

        Public Property nmRazao() As String
            Get
                Return Me._nmRazao
            End Get
            Set

                Me._nmRazao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nmRazaoSpecified() As Boolean
            Get
                Return Me._nmRazaoSpecified
            End Get
            Set

                Me._nmRazaoSpecified = value
            End Set
        End Property

        Public Property nmCont() As String
            Get
                Return Me._nmCont
            End Get
            Set

                Me._nmCont = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nmContSpecified() As Boolean
            Get
                Return Me._nmContSpecified
            End Get
            Set

                Me._nmContSpecified = value
            End Set
        End Property

        Public Property telefone() As String
            Get
                Return Me._telefone
            End Get
            Set

                Me._telefone = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property telefoneSpecified() As Boolean
            Get
                Return Me._telefoneSpecified
            End Get
            Set

                Me._telefoneSpecified = value
            End Set
        End Property

        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set

                Me._email = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property emailSpecified() As Boolean
            Get
                Return Me._emailSpecified
            End Get
            Set

                Me._emailSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Same layout as the IdePeriodo classes, two text bounds with flags, but a separate type, so
    ''' it can change without affecting them.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriAlteracaoNovaValidade

        Private _iniValid As String
        Private _iniValidSpecified As Boolean

        Private _fimValid As String
        Private _fimValidSpecified As Boolean

        Public Sub New()
            MyBase.New
            Me._iniValidSpecified = false
            Me._fimValidSpecified = false
        End Sub

        ''' <summary>
        ''' Written verbatim when iniValidSpecified is True; no date parsing or comparison with
        ''' fimValid is done.
        ''' </summary>
        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set

                Me._iniValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property iniValidSpecified() As Boolean
            Get
                Return Me._iniValidSpecified
            End Get
            Set

                Me._iniValidSpecified = value
            End Set
        End Property

        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set

                Me._fimValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fimValidSpecified() As Boolean
            Get
                Return Me._fimValidSpecified
            End Get
            Set

                Me._fimValidSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Exclusao shape, which carries only an idePeriodo part. With idePeriodoSpecified False, an
    ''' instance serializes with no child elements.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriExclusao

        ''' <summary>
        ''' Typed as the shared TIdePeriodo, not as the
        ''' ReinfEvtInfoContriInfoContriExclusaoIdePeriodo class that follows.
        ''' </summary>
        Private _idePeriodo As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdePeriodo

        Private _idePeriodoSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me._idePeriodoSpecified = False
        End Sub

        Public Property idePeriodo() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdePeriodo
            Get
                Return Me._idePeriodo
            End Get
            Set

                Me._idePeriodo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idePeriodoSpecified() As Boolean
            Get
                Return Me._idePeriodoSpecified
            End Get
            Set

                Me._idePeriodoSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Not the type of ReinfEvtInfoContriInfoContriExclusao.idePeriodo, which is TIdePeriodo. Edits
    ''' here do not change what that class writes.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriExclusaoIdePeriodo

        Private _iniValid As String
        Private _iniValidSpecified As Boolean

        Private _fimValid As String
        Private _fimValidSpecified As Boolean

        ''' <summary>
        ''' Both bounds start unflagged, so neither element is written until its flag is set True.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._iniValidSpecified = false
            Me._fimValidSpecified = false
        End Sub

        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set

                Me._iniValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property iniValidSpecified() As Boolean
            Get
                Return Me._iniValidSpecified
            End Get
            Set

                Me._iniValidSpecified = value
            End Set
        End Property

        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set

                Me._fimValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fimValidSpecified() As Boolean
            Get
                Return Me._fimValidSpecified
            End Get
            Set

                Me._fimValidSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Inclusao shape: like Alteracao but without novaValidade. Its infoCadastro uses
    ''' ReinfEvtInfoContriInfoContriInclusaoInfoCadastro, a different class from the Alteracao
    ''' block.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriInclusao

        Private _idePeriodo As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdePeriodo

        Private _idePeriodoSpecified As Boolean

        Private _infoCadastro As ReinfEvtInfoContriInfoContriInclusaoInfoCadastro

        Private _infoCadastroSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so an Inclusao must have idePeriodoSpecified and
        ''' infoCadastroSpecified set before those parts appear in the XML.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._idePeriodoSpecified = false
            Me._infoCadastroSpecified = False
        End Sub

        Public Property idePeriodo() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdePeriodo
            Get
                Return Me._idePeriodo
            End Get
            Set

                Me._idePeriodo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idePeriodoSpecified() As Boolean
            Get
                Return Me._idePeriodoSpecified
            End Get
            Set

                Me._idePeriodoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the Inclusao cadastral block. Like every other reference here it starts as Nothing
        ''' and must be created by the caller.
        ''' </summary>
        Public Property infoCadastro() As ReinfEvtInfoContriInfoContriInclusaoInfoCadastro
            Get
                Return Me._infoCadastro
            End Get
            Set

                Me._infoCadastro = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoCadastroSpecified() As Boolean
            Get
                Return Me._infoCadastroSpecified
            End Get
            Set

                Me._infoCadastroSpecified = value
            End Set
        End Property

    End Class

End Namespace
