' Defines the data records and completion results for calls to a SOAP web service. Three plain
' property-bag records are turned into and out of XML by XmlSerializer, and each asynchronous
' operation has its own AsyncCompletedEventArgs subclass. The records hold no logic: every
' property reads or writes one private backing field, so values are stored exactly as received,
' with no validation or conversion. Each completion class receives the raw results array, the
' error, the cancel flag and the caller's state, and its Result getter first rethrows any recorded
' failure before casting the first array slot to that operation's return type.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SuporteNetSITE_ChaveRegistro

    ''' <summary>
    ''' All three records share the same attribute set. Serializable lets runtime formatters copy
    ''' the private fields. DebuggerStepThrough makes the debugger skip these trivial accessors.
    ''' DesignerCategory "code" keeps Visual Studio from opening the class in a designer. XmlType
    ''' binds the type to the key-registration service's XML namespace, and incoming elements must
    ''' carry that namespace; otherwise XmlSerializer ignores them and every property keeps its
    ''' default.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/SuporteNET_WS/WsChavesRegistro")>  _
    Public Class _ChavesRegistroInfo

        ''' <summary>
        ''' Integer, so it stays 0 when the XML omits the element: XmlSerializer only sets
        ''' properties whose elements it finds.
        ''' </summary>
        Private num_regField As Integer

        ''' <summary>
        ''' Also 0 when absent, which cannot be told apart from an explicit 0 sent by the service.
        ''' </summary>
        Private numEmp_regField As Integer

        ''' <summary>
        ''' Kept as received. It is Nothing, not an empty string, when the element is missing.
        ''' </summary>
        Private chave_regField As String

        ''' <summary>
        ''' Free text. No list of allowed values is enforced here, so any string the service sends
        ''' is kept.
        ''' </summary>
        Private tipoBanco_regField As String

        ''' <summary>
        ''' Date is a value type, so an absent element leaves Date.MinValue rather than Nothing.
        ''' Code testing for a missing date must compare against Date.MinValue.
        ''' </summary>
        Private dataExpiracao_regField As Date

        ''' <summary>
        ''' Same default rule as the expiry date: Date.MinValue when not supplied.
        ''' </summary>
        Private dataCad_regField As Date

        Private usrCad_regField As String

        ''' <summary>
        ''' A Byte flag limited to 0 to 255. Nothing here gives meaning to particular values, so any
        ''' byte the service returns is stored unchanged.
        ''' </summary>
        Private atInat_regField As Byte

        ''' <summary>
        ''' Date.MinValue when the XML carries no value for it.
        ''' </summary>
        Private dataInat_regField As Date

        Private usrInat_regField As String

        ''' <summary>
        ''' XmlSerializer maps only public read/write properties, and the element name defaults to
        ''' the property name. Renaming Num_reg, or any sibling property, changes the XML it reads
        ''' and writes.
        ''' </summary>
        Public Property Num_reg() As Integer
            Get
                Return Me.num_regField
            End Get
            Set
                Me.num_regField = value
            End Set
        End Property

        Public Property NumEmp_reg() As Integer
            Get
                Return Me.numEmp_regField
            End Get
            Set
                Me.numEmp_regField = value
            End Set
        End Property

        ''' <summary>
        ''' No trimming or checks in the setter, so leading or trailing spaces from the XML survive.
        ''' </summary>
        Public Property Chave_reg() As String
            Get
                Return Me.chave_regField
            End Get
            Set
                Me.chave_regField = value
            End Set
        End Property

        Public Property TipoBanco_reg() As String
            Get
                Return Me.tipoBanco_regField
            End Get
            Set
                Me.tipoBanco_regField = value
            End Set
        End Property

        ''' <summary>
        ''' Getter and setter add no conversion, so the time-of-day and Kind of the deserialized
        ''' value pass through unchanged.
        ''' </summary>
        Public Property DataExpiracao_reg() As Date
            Get
                Return Me.dataExpiracao_regField
            End Get
            Set
                Me.dataExpiracao_regField = value
            End Set
        End Property

        Public Property DataCad_reg() As Date
            Get
                Return Me.dataCad_regField
            End Get
            Set
                Me.dataCad_regField = value
            End Set
        End Property

        Public Property UsrCad_reg() As String
            Get
                Return Me.usrCad_regField
            End Get
            Set
                Me.usrCad_regField = value
            End Set
        End Property

        ''' <summary>
        ''' Setting a value outside 0 to 255 will not compile under Option Strict without an
        ''' explicit conversion, and an out-of-range XML value makes deserialization fail.
        ''' </summary>
        Public Property AtInat_reg() As Byte
            Get
                Return Me.atInat_regField
            End Get
            Set
                Me.atInat_regField = value
            End Set
        End Property

        Public Property DataInat_reg() As Date
            Get
                Return Me.dataInat_regField
            End Get
            Set
                Me.dataInat_regField = value
            End Set
        End Property

        Public Property UsrInat_reg() As String
            Get
                Return Me.usrInat_regField
            End Get
            Set
                Me.usrInat_regField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This portal configuration record uses a different XML namespace, that of the company
    ''' service, from the two key records. Changing it to the other namespace would leave every
    ''' property at its default when reading the company service's replies.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/SuporteNET_WS/WsEmpresa")>  _
    Public Class _ConfPortalUAUInfo

        ''' <summary>
        ''' Integer company number, 0 when absent.
        ''' </summary>
        Private numEmp_PWebField As Integer

        ''' <summary>
        ''' Held as plain text with no URL parsing or format checks.
        ''' </summary>
        Private uRLWS_PWebField As String

        Private emailContato_PWebField As String

        ''' <summary>
        ''' Short limits the value to -32768 to 32767. An XML number outside that range makes
        ''' deserialization throw rather than wrap around.
        ''' </summary>
        Private empresaUAU_PWebField As Short

        ''' <summary>
        ''' Kept as a string even though its sibling company value is numeric, so no numeric parsing
        ''' applies here.
        ''' </summary>
        Private obraUAU_PWebField As String

        Private usrCad_PWebField As String

        ''' <summary>
        ''' The field and property casing here (Pweb) differs from the other members (PWeb). XML
        ''' names come from property names, so the mixed casing is part of the wire format and must
        ''' stay as written.
        ''' </summary>
        Private dataCad_PwebField As Date

        ''' <summary>
        ''' Date.MinValue when absent, like the other Date members.
        ''' </summary>
        Private dataAlt_PwebField As Date

        Private usrAlt_PWebField As String

        ''' <summary>
        ''' Same 0 to 255 Byte range as the flag in the key record, with no meaning attached to
        ''' values in this code.
        ''' </summary>
        Private atInat_PWebField As Byte

        Private descrPortalUAU_PWebField As String

        ''' <summary>
        ''' Integer, 0 when the element is missing.
        ''' </summary>
        Private numHospUauWeb_PWebField As Integer

        Public Property NumEmp_PWeb() As Integer
            Get
                Return Me.numEmp_PWebField
            End Get
            Set
                Me.numEmp_PWebField = value
            End Set
        End Property

        Public Property URLWS_PWeb() As String
            Get
                Return Me.uRLWS_PWebField
            End Get
            Set
                Me.uRLWS_PWebField = value
            End Set
        End Property

        Public Property EmailContato_PWeb() As String
            Get
                Return Me.emailContato_PWebField
            End Get
            Set
                Me.emailContato_PWebField = value
            End Set
        End Property

        Public Property EmpresaUAU_PWeb() As Short
            Get
                Return Me.empresaUAU_PWebField
            End Get
            Set
                Me.empresaUAU_PWebField = value
            End Set
        End Property

        Public Property ObraUAU_PWeb() As String
            Get
                Return Me.obraUAU_PWebField
            End Get
            Set
                Me.obraUAU_PWebField = value
            End Set
        End Property

        Public Property UsrCad_PWeb() As String
            Get
                Return Me.usrCad_PWebField
            End Get
            Set
                Me.usrCad_PWebField = value
            End Set
        End Property

        ''' <summary>
        ''' Property casing matches its backing field and sets the XML element name, so it must
        ''' match what the service emits.
        ''' </summary>
        Public Property DataCad_Pweb() As Date
            Get
                Return Me.dataCad_PwebField
            End Get
            Set
                Me.dataCad_PwebField = value
            End Set
        End Property

        Public Property DataAlt_Pweb() As Date
            Get
                Return Me.dataAlt_PwebField
            End Get
            Set
                Me.dataAlt_PwebField = value
            End Set
        End Property

        Public Property UsrAlt_PWeb() As String
            Get
                Return Me.usrAlt_PWebField
            End Get
            Set
                Me.usrAlt_PWebField = value
            End Set
        End Property

        Public Property AtInat_PWeb() As Byte
            Get
                Return Me.atInat_PWebField
            End Get
            Set
                Me.atInat_PWebField = value
            End Set
        End Property

        Public Property DescrPortalUAU_PWeb() As String
            Get
                Return Me.descrPortalUAU_PWebField
            End Get
            Set
                Me.descrPortalUAU_PWebField = value
            End Set
        End Property

        ''' <summary>
        ''' Read and written as a whole Integer with no range check.
        ''' </summary>
        Public Property NumHospUauWeb_PWeb() As Integer
            Get
                Return Me.numHospUauWeb_PWebField
            End Get
            Set
                Me.numHospUauWeb_PWebField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Every value in this record is a String, including the company number and both dates, so no
    ''' parsing happens on receipt. For example, a malformed date such as "31/02" is stored as is,
    ''' and conversion is left to whoever reads it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/SuporteNET_WS/WsChavesRegistro")>  _
    Public Class _ChavesRegInfo

        ''' <summary>
        ''' String even though it names a number: "007" and "7" are kept as different values.
        ''' </summary>
        Private numEmpresaField As String

        Private nomeServidorField As String

        Private nomeBancoDadosField As String

        Private tipoBancoField As String

        ''' <summary>
        ''' Text form of a date. Its format is whatever the service sends, and nothing here converts
        ''' it.
        ''' </summary>
        Private dataExpiracaoField As String

        Private dataCriacaoBDField As String

        ''' <summary>
        ''' Free-text status with no enforced values.
        ''' </summary>
        Private statusField As String

        Public Property NumEmpresa() As String
            Get
                Return Me.numEmpresaField
            End Get
            Set
                Me.numEmpresaField = value
            End Set
        End Property

        Public Property NomeServidor() As String
            Get
                Return Me.nomeServidorField
            End Get
            Set
                Me.nomeServidorField = value
            End Set
        End Property

        Public Property NomeBancoDados() As String
            Get
                Return Me.nomeBancoDadosField
            End Get
            Set
                Me.nomeBancoDadosField = value
            End Set
        End Property

        Public Property TipoBanco() As String
            Get
                Return Me.tipoBancoField
            End Get
            Set
                Me.tipoBancoField = value
            End Set
        End Property

        Public Property DataExpiracao() As String
            Get
                Return Me.dataExpiracaoField
            End Get
            Set
                Me.dataExpiracaoField = value
            End Set
        End Property

        Public Property DataCriacaoBD() As String
            Get
                Return Me.dataCriacaoBDField
            End Get
            Set
                Me.dataCriacaoBDField = value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Each completion class below has the same shape: a Friend constructor, so only code in this
    ''' assembly creates instances; a private reference to the results array; and a read-only Result
    ''' typed to the operation's return value. Result is recomputed on every read, with no caching,
    ''' so each read repeats the failure check and the cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarPelaChaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the array passed in, not a copy. Slot 0 is the return value, and later changes to
        ''' that array by its owner show through Result.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The exception, cancel flag and userState go to the base class, which exposes them as
        ''' Error, Cancelled and UserState. userState lets a caller match a completion to the call
        ''' that started it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' one is set; otherwise it throws InvalidOperationException when Cancelled is
                ' True. The cast below therefore runs only for a call that completed.
                Me.RaiseExceptionIfNecessary
                ' CType throws InvalidCastException if slot 0 is not a DataSet. A Nothing in slot
                ' 0 comes back as Nothing, so callers must allow for a missing DataSet.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Same role as in ConsultarPelaChaveCompletedEventArgs: the shared results array from the
        ''' caller, with the return value in slot 0.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns a DataSet, so its tables and rows are whatever the service sent. No schema is
        ''' checked here.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' A failed or cancelled call throws here, so reading Result inside a completion
                ' handler without first checking Error and Cancelled propagates that exception.
                Me.RaiseExceptionIfNecessary
                ' Indexing slot 0 throws IndexOutOfRangeException for an empty array, and
                ' NullReferenceException if results itself is Nothing.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeletarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Slot 0 is expected to hold a boxed Boolean.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The only completion here that returns a Boolean.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' In VB, CType of Nothing to Boolean yields False, so a missing value reads the
                ' same as an explicit False. For example, results = {Nothing} gives False, while
                ' results = {True} gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarChaveRegistroPorEmpresaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Same single-slot layout as the other completions.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Casts to DataSet. Nothing passes through as Nothing, and any other type throws
                ' InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarChavePorEmpresaTipoBancoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Slot 0 holds one deserialized _ChavesRegistroInfo record.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the typed key record, whose absent Date members read as Date.MinValue and absent
        ''' numbers as 0.
        ''' </summary>
        Public ReadOnly Property Result() As _ChavesRegistroInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast unboxes nothing: a record reference is returned as the same object, so
                ' changes made through Result are visible to any other holder of that array.
                Return CType(Me.results(0),_ChavesRegistroInfo)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarChavePorChaveInicialCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same record type as the previous completion, so both operations return data in the
        ''' _ChavesRegistroInfo shape.
        ''' </summary>
        Public ReadOnly Property Result() As _ChavesRegistroInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' An object of another type in slot 0 throws InvalidCastException rather than
                ' returning Nothing.
                Return CType(Me.results(0),_ChavesRegistroInfo)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RegistrarAutomaticamenteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Slot 0 is expected to hold a String.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' CType of a String returns it unchanged and Nothing stays Nothing, so an empty
                ' answer ("") and a missing one (Nothing) remain distinct.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CriptografarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the all-String _ChavesRegInfo record, so dates and numbers in the result still
        ''' need parsing by the caller.
        ''' </summary>
        Public ReadOnly Property Result() As _ChavesRegInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' Same cast rules as the other record completions: Nothing passes through, and a
                ' wrong type throws.
                Return CType(Me.results(0),_ChavesRegInfo)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DescriptografarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Shares its result type with CriptografarCompletedEventArgs, so both operations yield the
        ''' same all-String record.
        ''' </summary>
        Public ReadOnly Property Result() As _ChavesRegInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),_ChavesRegInfo)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DelimitadorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns a plain String, with the same Nothing-versus-empty distinction as the other
        ''' String completions.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RenovarRegistroAutomaticamenteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Also returns _ChavesRegInfo, the all-String record used by the two completions above.
        ''' </summary>
        Public ReadOnly Property Result() As _ChavesRegInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),_ChavesRegInfo)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BuscaNomeEmpresaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' String result. No trimming or case change is applied here.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CarregarHospedagemQuePossuiConfiguracaoPorEmpresaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' DataSet result, reached only after the failure check above it passes.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarDadosConfPortalUauPorCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The only completion returning _ConfPortalUAUInfo, the record bound to the company
        ''' service namespace.
        ''' </summary>
        Public ReadOnly Property Result() As _ConfPortalUAUInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' A record deserialized under the wrong namespace still casts without error, but
                ' its properties hold only defaults.
                Return CType(Me.results(0),_ConfPortalUAUInfo)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarDadosConfPortalUauPorTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' String result, returned exactly as stored in slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GeraTokenEmpresaPorCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' String result with the same Nothing and empty-string behaviour as the other String
        ''' completions.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarEmpresasUauWebPorStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A single String, not a DataSet: any list the service returns arrives as unparsed text,
        ''' and parsing is up to the caller.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarConfPortalPorEmpresaHospedagemCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' DataSet result. Zero rows arrive as a DataSet whose tables are empty, not as Nothing,
        ''' unless the service sent no value at all.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarConfPortalProducaoPorEmpresaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same cast path: the failure check, then slot 0 cast to DataSet.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarConfPortalPorEmpresaHospedagemPrincipalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A DataSet whose contents are not inspected here. Tables and columns are whatever the
        ''' service sends.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarDesenvolvedoresPorEmpresaAmbienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The last DataSet completion. Like every Result getter in this namespace, it throws
        ''' before casting when the call failed or was cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

End Namespace
