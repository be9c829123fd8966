' Carries a general address of ten optional elements, the last two naming a country by code and by
' name, for XmlSerializer in the mdfe namespace. Each value has a companion Boolean that
' XmlSerializer checks before writing the element and sets when reading one; the two change
' independently, so a value assigned without its flag is dropped from the output. Both
' constructors only initialise the flags, leaving every value at Nothing or the enum's zero
' member. Nothing here checks content, so codes, postal code and names go out exactly as assigned.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores

Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais

    ''' <summary>
    ''' Tipo Endereço
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Class TEndereco

        ''' <summary>
        ''' Fields come in value and flag pairs; the flag, not whether the value is Nothing, is what
        ''' the serializer consults to decide on output.
        ''' </summary>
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
        ''' The enum field always holds a member, even when no UF was read, so check _UFSpecified
        ''' before trusting its value after deserialization.
        ''' </summary>
        Private _UF As TUf
        Private _UFSpecified As Boolean

        ''' <summary>
        ''' cPais and xPais are separate pairs: raising one flag does not raise the other, so the
        ''' code and the name are written or omitted independently.
        ''' </summary>
        Private _cPais As String
        Private _cPaisSpecified As Boolean

        Private _xPais As String
        Private _xPaisSpecified As Boolean

        ''' <summary>
        ''' Parameterless constructor required by XmlSerializer when reading; it leaves every flag
        ''' False, and the serializer then raises only the flags whose elements appear in the input.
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
            Me.cPaisSpecified = False
            Me.xPaisSpecified = False
        End Sub

        ''' <summary>
        ''' One switch for all ten flags; with True the object is ready to emit every member once
        ''' each is filled, with False it matches New().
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
            Me.cPaisSpecified = specified
            Me.xPaisSpecified = specified
        End Sub

        ''' <summary>
        ''' Logradouro
        ''' </summary>
        Public Property xLgr() As String
            Get
                Return Me._xLgr
            End Get
            Set(value As String)
                ' Storing xLgr here does not set xLgrSpecified; both must be set for the element
                ' to appear in the output.
                Me._xLgr = value
            End Set
        End Property

        ''' <summary>
        ''' Excluded from the XML by XmlIgnore; XmlSerializer matches it to xLgr through the
        ''' Specified suffix on the name, so the two names must stay in step.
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
        ''' Without an explicit Order, elements follow the property declaration order, so keep this
        ''' sequence when adding or moving properties.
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

        ''' <summary>
        ''' Complemento
        ''' </summary>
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
        ''' Código do Municipio
        ''' </summary>
        Public Property cMun() As String
            Get
                Return Me._cMun
            End Get
            Set(value As String)
                ' The municipality code is stored unchanged as text; an Integer assigned under
                ' Option Strict Off becomes its decimal string, with no padding to a fixed length.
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

        ''' <summary>
        ''' Código do CEP
        ''' </summary>
        Public Property CEP() As String
            Get
                Return Me._CEP
            End Get
            Set(value As String)
                ' Being a String, the CEP keeps leading zeros: "01234567" is written with all
                ' eight characters.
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
                ' Setting UF leaves UFSpecified as it was; because the enum has no Nothing state,
                ' the flag alone decides whether a UF element exists.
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

        ''' <summary>
        ''' Código do País
        ''' </summary>
        Public Property cPais() As String
            Get
                Return Me._cPais
            End Get
            Set(value As String)
                ' cPais text is written as assigned; no padding or check of its digits occurs
                ' here.
                Me._cPais = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property cPaisSpecified() As Boolean
            Get
                Return Me._cPaisSpecified
            End Get
            Set(value As Boolean)
                Me._cPaisSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Nome do país
        ''' </summary>
        Public Property xPais() As String
            Get
                Return Me._xPais
            End Get
            Set(value As String)
                Me._xPais = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property xPaisSpecified() As Boolean
            Get
                Return Me._xPaisSpecified
            End Get
            Set(value As Boolean)
                ' Last flag of the type; when reading, it becomes True only if an xPais element
                ' was present in the input.
                Me._xPaisSpecified = value
            End Set
        End Property

    End Class

End Namespace
