' Holds one address as ten optional XML elements in the mdfe namespace, pairing each value with a
' Boolean flag that XmlSerializer reads to decide whether that element is written. A value reaches
' the XML only while its flag is True, and setting a value never raises its flag, so callers set
' both or build the object with New(True) and then fill every field. When reading, the serializer
' uses the parameterless constructor, so all flags start False and it raises each flag whose
' element it finds. No property validates or formats its text.
Option Strict Off
Option Explicit On

Imports System.Diagnostics
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores

Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais

    ''' <summary>
    ''' XmlType binds the type to the mdfe namespace, so its child elements are written there;
    ''' Serializable also allows runtime serialization of the private fields, and
    ''' DebuggerStepThrough makes the debugger step over these accessors.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Class TEndeEmi

        Private _xLgr As String
        Private _xLgrSpecified As Boolean

        Private _nro As String
        Private _nroSpecified As Boolean

        Private _xCpl As String
        Private _xCplSpecified As Boolean

        Private _xBairro As String
        Private _xBairroSpecified As Boolean

        Private _cMun As String
        Private _cMunSpecified As Boolean

        Private _xMun As String
        Private _xMunSpecified As Boolean

        Private _CEP As String
        Private _CEPSpecified As Boolean

        ''' <summary>
        ''' TUf is an enum, a value type, so _UF can never be Nothing and starts at the enum's zero
        ''' member; _UFSpecified is the only way to leave the UF element out.
        ''' </summary>
        Private _UF As TUf
        Private _UFSpecified As Boolean

        Private _fone As String
        Private _foneSpecified As Boolean

        Private _email As String
        Private _emailSpecified As Boolean

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to deserialize; with every
        ''' flag False, a fresh instance serializes with no child elements until flags are raised.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.xLgrSpecified = False
            Me.nroSpecified = False
            Me.xCplSpecified = False
            Me.xBairroSpecified = False
            Me.cMunSpecified = False
            Me.xMunSpecified = False
            Me.CEPSpecified = False
            Me.UFSpecified = False
            Me.foneSpecified = False
            Me.emailSpecified = False
        End Sub

        ''' <summary>
        ''' Sets all ten flags to one value in a single call; New(True) marks even members still
        ''' Nothing for output, so fill every field afterwards or lower the unused flags, while
        ''' New(False) behaves like New().
        ''' </summary>
        Public Sub New(specified As Boolean)
            MyBase.New()
            Me.xLgrSpecified = specified
            Me.nroSpecified = specified
            Me.xCplSpecified = specified
            Me.xBairroSpecified = specified
            Me.cMunSpecified = specified
            Me.xMunSpecified = specified
            Me.CEPSpecified = specified
            Me.UFSpecified = specified
            Me.foneSpecified = specified
            Me.emailSpecified = specified
        End Sub

        ''' <summary>
        ''' Logradouro
        ''' </summary>
        Public Property xLgr() As String
            Get
                Return Me._xLgr
            End Get
            Set(value As String)
                ' The setter stores the text only and leaves _xLgrSpecified unchanged, so
                ' assigning xLgr on an object built with New() still produces no xLgr element.
                Me._xLgr = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; the serializer links it to xLgr purely
        ''' by the name xLgr plus Specified, so renaming either property silently breaks the
        ''' pairing.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property xLgrSpecified() As Boolean
            Get
                Return Me._xLgrSpecified
            End Get
            Set(value As Boolean)
                Me._xLgrSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' No Order is given on any property, so the serializer emits elements in declaration
        ''' order; moving a property changes the element sequence in the output.
        ''' </summary>
        Public Property nro() As String
            Get
                Return Me._nro
            End Get
            Set(value As String)
                Me._nro = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property nroSpecified() As Boolean
            Get
                Return Me._nroSpecified
            End Get
            Set(value As Boolean)
                Me._nroSpecified = value
            End Set
        End Property

        Public Property xCpl() As String
            Get
                Return Me._xCpl
            End Get
            Set(value As String)
                Me._xCpl = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property xCplSpecified() As Boolean
            Get
                Return Me._xCplSpecified
            End Get
            Set(value As Boolean)
                Me._xCplSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Bairro
        ''' </summary>
        Public Property xBairro() As String
            Get
                Return Me._xBairro
            End Get
            Set(value As String)
                Me._xBairro = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property xBairroSpecified() As Boolean
            Get
                Return Me._xBairroSpecified
            End Get
            Set(value As Boolean)
                Me._xBairroSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Código do Município do emitente
        ''' </summary>
        Public Property cMun() As String
            Get
                Return Me._cMun
            End Get
            Set(value As String)
                ' Kept as text with no digit or length check; under Option Strict Off a number
                ' assigned here is converted to its decimal string before being stored.
                Me._cMun = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property cMunSpecified() As Boolean
            Get
                Return Me._cMunSpecified
            End Get
            Set(value As Boolean)
                Me._cMunSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Nome do município
        ''' </summary>
        Public Property xMun() As String
            Get
                Return Me._xMun
            End Get
            Set(value As String)
                Me._xMun = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property xMunSpecified() As Boolean
            Get
                Return Me._xMunSpecified
            End Get
            Set(value As Boolean)
                Me._xMunSpecified = value
            End Set
        End Property

        Public Property CEP() As String
            Get
                Return Me._CEP
            End Get
            Set(value As String)
                ' As a String the CEP keeps leading zeros, so "01234567" is written with all eight
                ' characters where a numeric type would drop the first.
                Me._CEP = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property CEPSpecified() As Boolean
            Get
                Return Me._CEPSpecified
            End Get
            Set(value As Boolean)
                Me._CEPSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Sigla da UF
        ''' </summary>
        Public Property UF() As TUf
            Get
                Return Me._UF
            End Get
            Set(value As TUf)
                ' Assigning UF alone does not raise UFSpecified; since the enum always holds some
                ' member, forgetting the flag omits the element rather than writing a default.
                Me._UF = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property UFSpecified() As Boolean
            Get
                Return Me._UFSpecified
            End Get
            Set(value As Boolean)
                Me._UFSpecified = value
            End Set
        End Property

        Public Property fone() As String
            Get
                Return Me._fone
            End Get
            Set(value As String)
                ' fone and email are stored and written verbatim; no format check happens in this
                ' class.
                Me._fone = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property foneSpecified() As Boolean
            Get
                Return Me._foneSpecified
            End Get
            Set(value As Boolean)
                Me._foneSpecified = value
            End Set
        End Property

        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set(value As String)
                Me._email = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other flags, this starts False under New() and is set True by XmlSerializer
        ''' only when an email element is read.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property emailSpecified() As Boolean
            Get
                Return Me._emailSpecified
            End Get
            Set(value As Boolean)
                Me._emailSpecified = value
            End Set
        End Property

    End Class

End Namespace
