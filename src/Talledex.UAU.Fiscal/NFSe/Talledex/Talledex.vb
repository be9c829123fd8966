' Defines data classes shaped for XmlSerializer: a root object holding a LoteRPS, a Retorno, a
' Consultas and a service reference; a Retorno holding lists of DadosRetorno and Mensagens; and a
' Pessoa record with identification, contact, address and access fields. Each serializable member
' is paired with a Boolean property named after it with a Specified suffix. XmlSerializer reads
' that flag to decide whether to write the member, and sets it when the member is read back.
' Constructors create nested objects and lists but clear every flag, so a fresh instance
' serializes with those members left out. Setters only store values and never touch the flags, so
' giving a value and marking it present are two separate steps. Option Strict Off allows implicit
' narrowing and late binding anywhere in the file.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Fiscal.Fiscal

Namespace NFSe.Talledex

    ''' <summary>
    ''' These attributes mark the class as tool-generated, allow runtime serialization, make the
    ''' debugger step over its members, open it in code view rather than a designer, and hide it
    ''' from COM. The same set is repeated on every class in this file.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class ServicosNFSeTalledex

        ''' <summary>
        ''' Created in the constructor, so the getter returns a usable LoteRPS unless a caller
        ''' assigns Nothing.
        ''' </summary>
        Private enviarLoteRPSField As LoteRPS

        Private retornoField As Retorno

        Private consultasField As Consultas

        ''' <summary>
        ''' Unlike the other three members, this one has no Specified companion and is not created
        ''' in the constructor. It starts as Nothing, and no flag governs its presence in the
        ''' output.
        ''' </summary>
        Private ServicoExecutarField As Global.Talledex.UAU.Fiscal.Fiscal.NFSe.ServicosNFSe

        ''' <summary>
        ''' These flags back the Specified properties below. While a flag is False the matching
        ''' element is not written, even though the object behind it exists.
        ''' </summary>
        Private enviarLoteRPSFieldSpecified As Boolean

        Private retornoFieldSpecified As Boolean

        Private consultasFieldSpecified As Boolean

        Public Sub New()

            ' The object is built up front so callers can fill its members through the getter
            ' without a null check. The flag stays False, so building the object alone does not
            ' put it into the output.
            Me.enviarLoteRPSField = New LoteRPS()
            Me.enviarLoteRPSFieldSpecified = False

            Me.retornoField = New Retorno()
            Me.retornoFieldSpecified = False

            Me.consultasField = New Consultas()
            Me.consultasFieldSpecified = False

        End Sub

        ''' <summary>
        ''' Assigning a new LoteRPS here does not set EnviarLoteRPSSpecified; set that flag too or
        ''' the value is not serialized.
        ''' </summary>
        Public Property EnviarLoteRPS() As LoteRPS
            Get
                Return Me.enviarLoteRPSField
            End Get
            Set(value As LoteRPS)
                Me.enviarLoteRPSField = value
            End Set
        End Property

        Public Property Retorno() As Retorno
            Get
                Return Me.retornoField
            End Get
            Set(value As Retorno)
                Me.retornoField = value
            End Set
        End Property

        Public Property Consultas() As Consultas
            Get
                Return Me.consultasField
            End Get
            Set(value As Consultas)
                Me.consultasField = value
            End Set
        End Property

        Public Property ServicoExecutar() As Global.Talledex.UAU.Fiscal.Fiscal.NFSe.ServicosNFSe
            Get
                Return Me.ServicoExecutarField
            End Get
            Set(value As Global.Talledex.UAU.Fiscal.Fiscal.NFSe.ServicosNFSe)
                Me.ServicoExecutarField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer pairs it with
        ''' EnviarLoteRPS by the Specified suffix, checks it before writing, and sets it to True
        ''' when the element is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EnviarLoteRPSSpecified() As Boolean
            Get
                Return Me.enviarLoteRPSFieldSpecified
            End Get
            Set(value As Boolean)
                Me.enviarLoteRPSFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RetornoSpecified() As Boolean
            Get
                Return Me.retornoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.retornoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ConsultasSpecified() As Boolean
            Get
                Return Me.consultasFieldSpecified
            End Get
            Set(value As Boolean)
                Me.consultasFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Return structure with two lists, each paired with its own presence flag and each created
    ''' empty by the constructor.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class Retorno

        ''' <summary>
        ''' Starts as an empty list rather than Nothing, so callers can add items through the
        ''' getter. While InformacoesSpecified is False, the list is left out of the output no
        ''' matter how many items it holds.
        ''' </summary>
        Private informacoesField As Global.System.Collections.Generic.List(Of DadosRetorno)

        Private errosField As Global.System.Collections.Generic.List(Of Mensagens)

        Private informacoesFieldSpecified As Boolean

        Private errosFieldSpecified As Boolean

        Public Sub New()

            Me.informacoesField = New Global.System.Collections.Generic.List(Of DadosRetorno)
            Me.informacoesFieldSpecified = False

            Me.errosField = New Global.System.Collections.Generic.List(Of Mensagens)
            Me.errosFieldSpecified = False

        End Sub

        ''' <summary>
        ''' The setter swaps the whole list reference, so items added earlier through the getter
        ''' stay with the old list and are no longer reachable from this object.
        ''' </summary>
        Public Property Informacoes() As Global.System.Collections.Generic.List(Of DadosRetorno)

            Get
                Return Me.informacoesField
            End Get
            Set(value As Global.System.Collections.Generic.List(Of DadosRetorno))
                Me.informacoesField = value
            End Set
        End Property

        Public Property Erros() As Global.System.Collections.Generic.List(Of Mensagens)
            Get
                Return Me.errosField
            End Get
            Set(value As Global.System.Collections.Generic.List(Of Mensagens))
                Me.errosField = value
            End Set
        End Property

        ''' <summary>
        ''' Set this to True after adding entries to Informacoes, because adding items to the list
        ''' does not change the flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property InformacoesSpecified() As Boolean
            Get
                Return Me.informacoesFieldSpecified
            End Get
            Set(value As Boolean)
                Me.informacoesFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same rule for Erros: error entries are only written once this flag is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ErrosSpecified() As Boolean
            Get
                Return Me.errosFieldSpecified
            End Get
            Set(value As Boolean)
                Me.errosFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Party record whose 13 members each have a presence flag. Only Endereco gets an object in the
    ''' constructor; the strings stay Nothing and the value-type members hold their defaults.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class Pessoa

        ''' <summary>
        ''' A value-type member such as this Integer can never be Nothing, so its flag is the only
        ''' way to leave it out. With the flag False a Codigo of 0 is not written; with the flag
        ''' True the 0 is written.
        ''' </summary>
        Private CodigoField As Integer

        Private NomeField As String

        Private CNPJCPFField As String

        Private IEField As String

        Private InscrMunicField As String

        ''' <summary>
        ''' The XML element name comes from the public property Email, not from this field's casing.
        ''' </summary>
        Private emailField As String

        ''' <summary>
        ''' Stored as a Byte, so the value ranges from 0 to 255; this class does no further checking
        ''' of which values are accepted.
        ''' </summary>
        Private TipoInscField As Byte

        ''' <summary>
        ''' Defaults to False. With IncetivadorCulturalSpecified False the element is omitted rather
        ''' than written as false.
        ''' </summary>
        Private IncetivadorCulturalField As Boolean

        Private TelefoneField As String

        Private EnderecoField As Endereco

        Private UsuarioField As String

        Private SenhaField As String

        ''' <summary>
        ''' Held as a String rather than a Boolean, so any text is accepted; nothing in this class
        ''' interprets it.
        ''' </summary>
        Private HomologacaoField As String

        Private CodigoFieldSpecified As Boolean

        Private NomeFieldSpecified As Boolean

        Private CNPJCPFFieldSpecified As Boolean

        Private IEFieldSpecified As Boolean

        Private InscrMunicFieldSpecified As Boolean

        Private EmailFieldSpecified As Boolean

        Private TipoInscFieldSpecified As Boolean

        Private IncetivadorCulturalFieldSpecified As Boolean

        Private TelefoneFieldSpecified As Boolean

        Private EnderecoFieldSpecified As Boolean

        Private UsuarioFieldSpecified As Boolean

        Private SenhaFieldSpecified As Boolean

        Private HomologacaoFieldSpecified As Boolean

        ''' <summary>
        ''' All 13 flags already default to False for a new object, so these assignments leave the
        ''' state unchanged and only make the starting point explicit.
        ''' </summary>
        Public Sub New()

            Me.CodigoFieldSpecified = False

            Me.NomeFieldSpecified = False

            Me.CNPJCPFFieldSpecified = False

            Me.IEFieldSpecified = False

            Me.InscrMunicFieldSpecified = False

            Me.EmailFieldSpecified = False

            Me.TipoInscFieldSpecified = False

            Me.IncetivadorCulturalFieldSpecified = False

            Me.TelefoneFieldSpecified = False

            ' Endereco is the only member given an instance here, so callers can set address
            ' fields through Pessoa.Endereco straight away. Its flag still starts False.
            Me.EnderecoField = New Endereco()

            Me.EnderecoFieldSpecified = False

            Me.UsuarioFieldSpecified = False

            Me.SenhaFieldSpecified = False

            Me.HomologacaoFieldSpecified = False

        End Sub

        ''' <summary>
        ''' Setters in this class only store the value, so pair each assignment with its flag. For
        ''' example, set Nome and then set NomeSpecified to True, or the name is dropped on
        ''' serialization.
        ''' </summary>
        Public Property Codigo() As Integer

            Get
                Return Me.CodigoField
            End Get

            Set(value As Integer)
                Me.CodigoField = value
            End Set

        End Property

        Public Property Nome() As String

            Get
                Return Me.NomeField
            End Get

            Set(value As String)
                Me.NomeField = value
            End Set

        End Property

        Public Property CNPJCPF() As String

            Get
                Return Me.CNPJCPFField
            End Get

            Set(value As String)
                Me.CNPJCPFField = value
            End Set

        End Property

        Public Property IE() As String

            Get
                Return Me.IEField
            End Get

            Set(value As String)
                Me.IEField = value
            End Set

        End Property

        Public Property InscrMunic() As String

            Get
                Return Me.InscrMunicField
            End Get

            Set(value As String)
                Me.InscrMunicField = value
            End Set

        End Property

        Public Property Email() As String

            Get
                Return Me.emailField
            End Get

            Set(value As String)
                Me.emailField = value
            End Set

        End Property

        Public Property TipoInsc() As Byte

            Get
                Return Me.TipoInscField
            End Get

            Set(value As Byte)
                Me.TipoInscField = value
            End Set

        End Property

        Public Property IncetivadorCultural() As Boolean

            Get
                Return Me.IncetivadorCulturalField
            End Get

            Set(value As Boolean)
                Me.IncetivadorCulturalField = value
            End Set

        End Property

        Public Property Telefone() As String

            Get
                Return Me.TelefoneField
            End Get

            Set(value As String)
                Me.TelefoneField = value
            End Set

        End Property

        ''' <summary>
        ''' Assigning Nothing here replaces the instance made in the constructor, and later reads
        ''' through this getter return Nothing.
        ''' </summary>
        Public Property Endereco() As Endereco

            Get
                Return Me.EnderecoField
            End Get

            Set(value As Endereco)
                Me.EnderecoField = value
            End Set

        End Property

        Public Property Usuario() As String

            Get
                Return Me.UsuarioField
            End Get

            Set(value As String)
                Me.UsuarioField = value
            End Set

        End Property

        Public Property Senha() As String

            Get
                Return Me.SenhaField
            End Get

            Set(value As String)
                Me.SenhaField = value
            End Set

        End Property

        Public Property Homologacao() As String

            Get
                Return Me.HomologacaoField
            End Get

            Set(value As String)
                Me.HomologacaoField = value
            End Set

        End Property

        ''' <summary>
        ''' XmlIgnore keeps each of these flags out of the XML. XmlSerializer links each flag to its
        ''' member by name, so renaming a member without renaming its flag breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CodigoSpecified() As Boolean

            Get
                Return Me.CodigoFieldSpecified
            End Get

            Set(value As Boolean)
                Me.CodigoFieldSpecified = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NomeSpecified() As Boolean

            Get
                Return Me.NomeFieldSpecified
            End Get

            Set(value As Boolean)
                Me.NomeFieldSpecified = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CNPJCPFSpecified() As Boolean

            Get
                Return Me.CNPJCPFFieldSpecified
            End Get

            Set(value As Boolean)
                Me.CNPJCPFFieldSpecified = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IESpecified() As Boolean

            Get
                Return Me.IEFieldSpecified
            End Get

            Set(value As Boolean)
                Me.IEFieldSpecified = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property InscrMunicSpecified() As Boolean

            Get
                Return Me.InscrMunicFieldSpecified
            End Get

            Set(value As Boolean)
                Me.InscrMunicFieldSpecified = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EmailSpecified() As Boolean

            Get
                Return Me.EmailFieldSpecified
            End Get

            Set(value As Boolean)
                Me.EmailFieldSpecified = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property TipoInscSpecified() As Boolean

            Get
                Return Me.TipoInscFieldSpecified
            End Get

            Set(value As Boolean)
                Me.TipoInscFieldSpecified = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IncetivadorCulturalSpecified() As Boolean

            Get
                Return Me.IncetivadorCulturalFieldSpecified
            End Get

            Set(value As Boolean)
                Me.IncetivadorCulturalFieldSpecified = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property TelefoneSpecified() As Boolean

            Get
                Return Me.TelefoneFieldSpecified
            End Get

            Set(value As Boolean)
                Me.TelefoneFieldSpecified = value
            End Set

        End Property

        ''' <summary>
        ''' While this flag is False, the whole nested Endereco is left out, whatever its own fields
        ''' hold.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EnderecoSpecified() As Boolean

            Get
                Return Me.EnderecoFieldSpecified
            End Get

            Set(value As Boolean)
                Me.EnderecoFieldSpecified = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property UsuarioSpecified() As Boolean

            Get
                Return Me.UsuarioFieldSpecified
            End Get

            Set(value As Boolean)
                Me.UsuarioFieldSpecified = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property SenhaSpecified() As Boolean

            Get
                Return Me.SenhaFieldSpecified
            End Get

            Set(value As Boolean)
                Me.SenhaFieldSpecified = value
            End Set

        End Property

        ''' <summary>
        ''' After deserializing, this flag is True only when a Homologacao element was present in
        ''' the input. That lets callers tell a missing element from one that was read in.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property HomologacaoSpecified() As Boolean

            Get
                Return Me.HomologacaoFieldSpecified
            End Get

            Set(value As Boolean)
                Me.HomologacaoFieldSpecified = value
            End Set

        End Property

    End Class

End Namespace
