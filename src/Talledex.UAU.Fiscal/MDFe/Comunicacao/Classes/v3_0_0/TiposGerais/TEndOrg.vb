' Three XML-serializable address classes, TEnderFer, TEndernac and TEndOrg, in which each value
' property has a Boolean companion with the same name plus Specified. XmlSerializer writes a
' member only when its companion flag is True. When reading, it sets that flag to True for each
' element it finds, so the flag, not the value, decides whether an element appears. The flags
' carry XmlIgnore, so they never become elements themselves. Each class has a parameterless
' constructor that clears every flag and a second constructor that sets every flag to one given
' value, letting callers either opt in field by field or switch everything on at once. TEndOrg
' repeats the eight members of the other two classes and adds three more that follow the same
' pattern.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe")>
    Partial Public Class TEnderFer
        
        ''' <summary>
        ''' Holds the xLgr value. It stays Nothing until assigned, and even a non-empty string is
        ''' left out of the XML while _xLgrSpecified is False.
        ''' </summary>
        Private _xLgr As String
        
        ''' <summary>
        ''' Read and written only through xLgrSpecified. Its Boolean default of False matches what
        ''' both constructors' default path assigns.
        ''' </summary>
        Private _xLgrSpecified As Boolean
        
        Private _nro As String
        
        Private _nroSpecified As Boolean
        
        Private _xCpl As String
        
        Private _xCplSpecified As Boolean
        
        Private _xBairro As String
        
        Private _xBairroSpecified As Boolean
        
        ''' <summary>
        ''' The municipality-related strings are held as text rather than numbers, so any leading
        ''' zeros in cMun are kept exactly as assigned.
        ''' </summary>
        Private _cMun As String
        
        Private _cMunSpecified As Boolean
        
        Private _xMun As String
        
        Private _xMunSpecified As Boolean
        
        Private _CEP As String
        
        Private _CEPSpecified As Boolean
        
        ''' <summary>
        ''' An enum field is never Nothing, so until UF is assigned it holds the enum's default
        ''' member rather than an empty state.
        ''' </summary>
        Private _UF As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TUf
        
        Private _UFSpecified As Boolean
        
        ''' <summary>
        ''' The setter only stores the value and does not touch xLgrSpecified. Code that assigns
        ''' xLgr = "Rua A" must also set xLgrSpecified = True, or the element is not written.
        ''' </summary>
        Public Property xLgr() As String
            Get
                Return Me._xLgr
            End Get
            Set
                Me._xLgr = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the output, while XmlSerializer still reads it by name
        ''' to decide whether xLgr is emitted. Renaming either property breaks that pairing
        ''' silently.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xLgrSpecified() As Boolean
            Get
                Return Me._xLgrSpecified
            End Get
            Set
                Me._xLgrSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like xLgr, assigning nro leaves nroSpecified unchanged. Both must be set for the number
        ''' to reach the XML.
        ''' </summary>
        Public Property nro() As String
            Get
                Return Me._nro
            End Get
            Set
                Me._nro = value
            End Set
        End Property
        
        ''' <summary>
        ''' When deserializing, this flag becomes True only if a nro element was present, which lets
        ''' callers tell an absent element from one that was present but empty.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nroSpecified() As Boolean
            Get
                Return Me._nroSpecified
            End Get
            Set
                Me._nroSpecified = value
            End Set
        End Property
        
        Public Property xCpl() As String
            Get
                Return Me._xCpl
            End Get
            Set
                Me._xCpl = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xCplSpecified() As Boolean
            Get
                Return Me._xCplSpecified
            End Get
            Set
                Me._xCplSpecified = value
            End Set
        End Property
        
        Public Property xBairro() As String
            Get
                Return Me._xBairro
            End Get
            Set
                Me._xBairro = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xBairroSpecified() As Boolean
            Get
                Return Me._xBairroSpecified
            End Get
            Set
                Me._xBairroSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting cMun alone has no visible effect on output until cMunSpecified is also True.
        ''' </summary>
        Public Property cMun() As String
            Get
                Return Me._cMun
            End Get
            Set
                Me._cMun = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cMunSpecified() As Boolean
            Get
                Return Me._cMunSpecified
            End Get
            Set
                Me._cMunSpecified = value
            End Set
        End Property
        
        Public Property xMun() As String
            Get
                Return Me._xMun
            End Get
            Set
                Me._xMun = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xMunSpecified() As Boolean
            Get
                Return Me._xMunSpecified
            End Get
            Set
                Me._xMunSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' CEP is stored as a string exactly as given. This class does no formatting or length
        ''' checking, so any validation is the caller's job.
        ''' </summary>
        Public Property CEP() As String
            Get
                Return Me._CEP
            End Get
            Set
                Me._CEP = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CEPSpecified() As Boolean
            Get
                Return Me._CEPSpecified
            End Get
            Set
                Me._CEPSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Because UF always has some value, UFSpecified is the only thing that distinguishes "not
        ''' set" from a deliberately chosen first enum member, and the only way to keep the element
        ''' out of the output.
        ''' </summary>
        Public Property UF() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TUf
            Get
                Return Me._UF
            End Get
            Set
                Me._UF = value
            End Set
        End Property
        
        ''' <summary>
        ''' After reading XML that contains no UF element, this flag stays False and UF keeps the
        ''' enum default. Callers should check the flag before trusting UF.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property UFSpecified() As Boolean
            Get
                Return Me._UFSpecified
            End Get
            Set
                Me._UFSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor to create instances while reading. A
        ''' newly built instance serializes to an element with no children until the caller turns on
        ''' flags one by one.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The flags are independent of each other, so the order of these assignments has no
            ' effect. Each goes through its property setter, which simply stores the value.
            Me.xLgrSpecified = false
            Me.nroSpecified = false
            Me.xCplSpecified = false
            Me.xBairroSpecified = false
            Me.cMunSpecified = false
            Me.xMunSpecified = false
            Me.CEPSpecified = false
            Me.UFSpecified = false
        End Sub
        
        ''' <summary>
        ''' New(True) marks all eight members for output in one call. Note that UF is then written
        ''' with the enum's default member even if it was never assigned. New(False) behaves the
        ''' same as the parameterless constructor.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            ' Every flag receives the same argument, so a caller wanting a mix must still adjust
            ' individual flags afterward.
            Me.xLgrSpecified = specified
            Me.nroSpecified = specified
            Me.xCplSpecified = specified
            Me.xBairroSpecified = specified
            Me.cMunSpecified = specified
            Me.xMunSpecified = specified
            Me.CEPSpecified = specified
            Me.UFSpecified = specified
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe")>
    Partial Public Class TEndernac
        
        ''' <summary>
        ''' TEndernac's members match TEnderFer's one for one, but they are separate classes. A
        ''' change made to one is not reflected in the other.
        ''' </summary>
        Private _xLgr As String
        
        Private _xLgrSpecified As Boolean
        
        Private _nro As String
        
        Private _nroSpecified As Boolean
        
        Private _xCpl As String
        
        Private _xCplSpecified As Boolean
        
        Private _xBairro As String
        
        Private _xBairroSpecified As Boolean
        
        ''' <summary>
        ''' As in TEnderFer, cMun is text paired with its own flag and is emitted only when
        ''' _cMunSpecified is True.
        ''' </summary>
        Private _cMun As String
        
        Private _cMunSpecified As Boolean
        
        Private _xMun As String
        
        Private _xMunSpecified As Boolean
        
        Private _CEP As String
        
        Private _CEPSpecified As Boolean
        
        ''' <summary>
        ''' Same enum type and default-value behavior as TEnderFer's UF. Until assigned, it holds
        ''' the enum's default member.
        ''' </summary>
        Private _UF As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TUf
        
        Private _UFSpecified As Boolean
        
        ''' <summary>
        ''' Setting xLgr here has the same rule as in TEnderFer: the value is ignored by the
        ''' serializer until xLgrSpecified is set.
        ''' </summary>
        Public Property xLgr() As String
            Get
                Return Me._xLgr
            End Get
            Set
                Me._xLgr = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xLgrSpecified() As Boolean
            Get
                Return Me._xLgrSpecified
            End Get
            Set
                Me._xLgrSpecified = value
            End Set
        End Property
        
        Public Property nro() As String
            Get
                Return Me._nro
            End Get
            Set
                Me._nro = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nroSpecified() As Boolean
            Get
                Return Me._nroSpecified
            End Get
            Set
                Me._nroSpecified = value
            End Set
        End Property
        
        Public Property xCpl() As String
            Get
                Return Me._xCpl
            End Get
            Set
                Me._xCpl = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xCplSpecified() As Boolean
            Get
                Return Me._xCplSpecified
            End Get
            Set
                Me._xCplSpecified = value
            End Set
        End Property
        
        Public Property xBairro() As String
            Get
                Return Me._xBairro
            End Get
            Set
                Me._xBairro = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xBairroSpecified() As Boolean
            Get
                Return Me._xBairroSpecified
            End Get
            Set
                Me._xBairroSpecified = value
            End Set
        End Property
        
        Public Property cMun() As String
            Get
                Return Me._cMun
            End Get
            Set
                Me._cMun = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cMunSpecified() As Boolean
            Get
                Return Me._cMunSpecified
            End Get
            Set
                Me._cMunSpecified = value
            End Set
        End Property
        
        Public Property xMun() As String
            Get
                Return Me._xMun
            End Get
            Set
                Me._xMun = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xMunSpecified() As Boolean
            Get
                Return Me._xMunSpecified
            End Get
            Set
                Me._xMunSpecified = value
            End Set
        End Property
        
        Public Property CEP() As String
            Get
                Return Me._CEP
            End Get
            Set
                Me._CEP = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CEPSpecified() As Boolean
            Get
                Return Me._CEPSpecified
            End Get
            Set
                Me._CEPSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' UF in this class is written whenever UFSpecified is True, whether or not a value was
        ''' ever assigned.
        ''' </summary>
        Public Property UF() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TUf
            Get
                Return Me._UF
            End Get
            Set
                Me._UF = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property UFSpecified() As Boolean
            Get
                Return Me._UFSpecified
            End Get
            Set
                Me._UFSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Clears all eight flags. Deserialization then switches on only the flags whose elements
        ''' appear in the input.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.xLgrSpecified = false
            Me.nroSpecified = false
            Me.xCplSpecified = false
            Me.xBairroSpecified = false
            Me.cMunSpecified = false
            Me.xMunSpecified = false
            Me.CEPSpecified = false
            Me.UFSpecified = false
        End Sub
        
        ''' <summary>
        ''' Passing True makes every member, including an unassigned UF, eligible for output.
        ''' Passing False leaves the instance equivalent to one built with New().
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me.xLgrSpecified = specified
            Me.nroSpecified = specified
            Me.xCplSpecified = specified
            Me.xBairroSpecified = specified
            Me.cMunSpecified = specified
            Me.xMunSpecified = specified
            Me.CEPSpecified = specified
            Me.UFSpecified = specified
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe")>
    Partial Public Class TEndOrg
        
        ''' <summary>
        ''' TEndOrg starts with the same eight value and flag pairs as the other two classes, so
        ''' code that fills one of them can be adapted field by field.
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
        ''' Holds the enum default until assigned. UF is left out of the output only while
        ''' _UFSpecified is False.
        ''' </summary>
        Private _UF As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TUf
        
        Private _UFSpecified As Boolean
        
        ''' <summary>
        ''' The first of three members found only in TEndOrg. It follows the same rule: the value is
        ''' ignored for output until _cPaisSpecified is True.
        ''' </summary>
        Private _cPais As String
        
        Private _cPaisSpecified As Boolean
        
        ''' <summary>
        ''' The text for xPais is kept separate from cPais, and each has its own flag, so either can
        ''' be emitted without the other. Nothing here keeps the two consistent.
        ''' </summary>
        Private _xPais As String
        
        Private _xPaisSpecified As Boolean
        
        ''' <summary>
        ''' Stored as a plain string, so formatting characters or leading zeros survive exactly as
        ''' assigned.
        ''' </summary>
        Private _fone As String
        
        Private _foneSpecified As Boolean
        
        ''' <summary>
        ''' As in the other classes, assigning the value does not set the matching flag.
        ''' </summary>
        Public Property xLgr() As String
            Get
                Return Me._xLgr
            End Get
            Set
                Me._xLgr = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xLgrSpecified() As Boolean
            Get
                Return Me._xLgrSpecified
            End Get
            Set
                Me._xLgrSpecified = value
            End Set
        End Property
        
        Public Property nro() As String
            Get
                Return Me._nro
            End Get
            Set
                Me._nro = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nroSpecified() As Boolean
            Get
                Return Me._nroSpecified
            End Get
            Set
                Me._nroSpecified = value
            End Set
        End Property
        
        Public Property xCpl() As String
            Get
                Return Me._xCpl
            End Get
            Set
                Me._xCpl = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xCplSpecified() As Boolean
            Get
                Return Me._xCplSpecified
            End Get
            Set
                Me._xCplSpecified = value
            End Set
        End Property
        
        Public Property xBairro() As String
            Get
                Return Me._xBairro
            End Get
            Set
                Me._xBairro = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xBairroSpecified() As Boolean
            Get
                Return Me._xBairroSpecified
            End Get
            Set
                Me._xBairroSpecified = value
            End Set
        End Property
        
        Public Property cMun() As String
            Get
                Return Me._cMun
            End Get
            Set
                Me._cMun = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cMunSpecified() As Boolean
            Get
                Return Me._cMunSpecified
            End Get
            Set
                Me._cMunSpecified = value
            End Set
        End Property
        
        Public Property xMun() As String
            Get
                Return Me._xMun
            End Get
            Set
                Me._xMun = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xMunSpecified() As Boolean
            Get
                Return Me._xMunSpecified
            End Get
            Set
                Me._xMunSpecified = value
            End Set
        End Property
        
        Public Property CEP() As String
            Get
                Return Me._CEP
            End Get
            Set
                Me._CEP = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CEPSpecified() As Boolean
            Get
                Return Me._CEPSpecified
            End Get
            Set
                Me._CEPSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The same enum default caution applies here: check UFSpecified before treating UF as real
        ''' data from the input.
        ''' </summary>
        Public Property UF() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TUf
            Get
                Return Me._UF
            End Get
            Set
                Me._UF = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property UFSpecified() As Boolean
            Get
                Return Me._UFSpecified
            End Get
            Set
                Me._UFSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' cPais becomes visible in the XML only after cPaisSpecified is set to True.
        ''' </summary>
        Public Property cPais() As String
            Get
                Return Me._cPais
            End Get
            Set
                Me._cPais = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set by XmlSerializer when a cPais element is read. It can be cleared later to drop the
        ''' element from any re-serialization.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cPaisSpecified() As Boolean
            Get
                Return Me._cPaisSpecified
            End Get
            Set
                Me._cPaisSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting xPais does not affect cPais or its flag. Each member is controlled
        ''' independently.
        ''' </summary>
        Public Property xPais() As String
            Get
                Return Me._xPais
            End Get
            Set
                Me._xPais = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xPaisSpecified() As Boolean
            Get
                Return Me._xPaisSpecified
            End Get
            Set
                Me._xPaisSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' fone is the last member declared here. Like the others, it is omitted from output while
        ''' foneSpecified is False.
        ''' </summary>
        Public Property fone() As String
            Get
                Return Me._fone
            End Get
            Set
                Me._fone = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag out of the document while still letting the serializer use it
        ''' to decide whether fone is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property foneSpecified() As Boolean
            Get
                Return Me._foneSpecified
            End Get
            Set
                Me._foneSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Clears all eleven flags, so a new TEndOrg serializes with no child elements until the
        ''' caller opts in.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.xLgrSpecified = false
            Me.nroSpecified = false
            Me.xCplSpecified = false
            Me.xBairroSpecified = false
            Me.cMunSpecified = false
            Me.xMunSpecified = false
            Me.CEPSpecified = false
            Me.UFSpecified = false
            ' The three flags from here down exist only in TEndOrg. Any new member needs its own
            ' line in both constructors, or New(True) will not mark it.
            Me.cPaisSpecified = false
            Me.xPaisSpecified = false
            Me.foneSpecified = false
        End Sub
        
        ''' <summary>
        ''' Applies one value to all eleven flags. With True, UF is written with its default and
        ''' every other member becomes eligible for output at once.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me.xLgrSpecified = specified
            Me.nroSpecified = specified
            Me.xCplSpecified = specified
            Me.xBairroSpecified = specified
            Me.cMunSpecified = specified
            Me.xMunSpecified = specified
            Me.CEPSpecified = specified
            Me.UFSpecified = specified
            ' Like the other lines, this assigns the same argument, so xPais follows the caller's
            ' choice together with every other member.
            Me.cPaisSpecified = specified
            Me.xPaisSpecified = specified
            Me.foneSpecified = specified
        End Sub
    End Class
    
End Namespace
