' Holds identification and processing data shared by the event messages as plain classes that
' XmlSerializer writes to XML elements and reads back. Every class pairs each value property with
' a Boolean XxxSpecified property marked XmlIgnore. By the XmlSerializer convention, a value is
' written only while its flag is True, and reading sets the flag when the element is present.
' Filling a field therefore takes two steps: assign the value and set its flag, in either order,
' before serializing. Constructors leave all flags False, so a fresh instance produces none of its
' child elements. The classes share no state and call nothing.
Option Explicit On
Option Strict On
Option Infer Off

Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.Tipos
#Region "TIdeEvento"
    '''<remarks/>
    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), _
     DesignerCategory("code")> _
    Public Class TIdeEvento

        ''' <summary>
        ''' Byte limits this value to 0 to 255. Under Option Strict, passing an Integer variable
        ''' needs an explicit CByte, which throws OverflowException for 256 or for negative numbers.
        ''' </summary>
        Private _tpAmb As Byte
        ''' <summary>
        ''' Controls whether tpAmb is serialized. Without it, a Byte can never be left out, because
        ''' its default 0 is still a value.
        ''' </summary>
        Private _tpAmbSpecified As Boolean
        Private _procEmi As Byte
        Private _procEmiSpecified As Boolean
        ''' <summary>
        ''' Serialized as text exactly as given; when verProcSpecified is True and this is Nothing,
        ''' the serializer writes no element for it.
        ''' </summary>
        Private _verProc As String
        Private _verProcSpecified As Boolean

        ''' <summary>
        ''' XmlSerializer runs this public parameterless constructor before reading. Flags therefore
        ''' begin False, and only elements actually found in the XML turn theirs True.
        ''' </summary>
        Public Sub New()
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        ''' <remarks/>		
        Public Property tpAmb() As Byte
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As Byte)
                ' The setter leaves tpAmbSpecified alone. For example, tpAmb = 1 with the flag
                ' still False serializes without any tpAmb element.
                Me._tpAmb = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Plain storage with no check that tpAmb was ever assigned. Setting True on a
                ' fresh instance writes the default 0.
                Me._tpAmbSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property procEmi() As Byte
            Get
                Return Me._procEmi
            End Get
            Set(ByVal value As Byte)
                Me._procEmi = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(ByVal value As String)
                ' Assigning Nothing does not clear verProcSpecified, so the caller must reset the
                ' flag as well to drop the element.
                Me._verProc = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property

    End Class
#End Region

#Region "TIdeContribuinte"
    ''' <summary>
    ''' Informações de Identificação do Contribuinte
    ''' </summary>
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     DesignerCategory("code")>
    Public Class TIdeContribuinte

        ''' <summary>
        ''' Typed UInt32 here, while TIdeEvento uses Byte for its numeric codes. Copying a Byte into
        ''' this is implicit, but the reverse needs CByte and fails above 255.
        ''' </summary>
        Private _tpInsc As UInt32
        Private _tpInscSpecified As Boolean
        ''' <summary>
        ''' Kept as String so leading zeros and non-numeric characters pass through unchanged. For
        ''' example, "0012" stays "0012", where a number would become 12.
        ''' </summary>
        Private _nrInsc As String
        Private _nrInscSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so neither inscription element appears until the caller sets its
        ''' flag.
        ''' </summary>
        Public Sub New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
        End Sub

        ''' <remarks/>		
        Public Property tpInsc() As UInt32
            Get
                Return Me._tpInsc
            End Get
            Set(ByVal value As UInt32)
                Me._tpInsc = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set(ByVal value As String)
                ' Changing the number does not mark it present; nrInscSpecified must also be True
                ' for it to be written.
                Me._nrInsc = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property

    End Class

#End Region

#Region "TIdePeriodo"
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
    System.SerializableAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class TIdePeriodo

        ''' <summary>
        ''' A String, not a date type, so no parsing or formatting happens here. Whatever text the
        ''' caller assigns is written as the element content.
        ''' </summary>
        Private _iniValid As String

        Private _iniValidSpecified As Boolean

        Private _fimValid As String

        Private _fimValidSpecified As Boolean

        ''' <summary>
        ''' Leaves both period bounds unspecified, which lets a caller send only iniValid by setting
        ''' just that flag.
        ''' </summary>
        Public Sub New()
            Me.iniValidSpecified = False
            Me.fimValidSpecified = False
        End Sub

        ''' <remarks/>
        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set(ByVal value As String)
                ' No check ties iniValid to fimValid; their order or format is left to the caller.
                Me._iniValid = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property iniValidSpecified() As Boolean
            Get
                Return Me._iniValidSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._iniValidSpecified = value
            End Set
        End Property

        ''' <remarks/>
        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set(ByVal value As String)
                Me._fimValid = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fimValidSpecified() As Boolean
            Get
                Return Me._fimValidSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._fimValidSpecified = value
            End Set
        End Property
    End Class

#End Region

#Region "TIdeEventoPeriodico"
    ''' <summary>
    ''' Informações de Identicação do Evento
    ''' </summary>
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     DesignerCategory("code")>
    Public Class TIdeEventoPeriodico

        ''' <summary>
        ''' Text with no format enforced; the serializer writes the assigned string unchanged.
        ''' </summary>
        Private _perApur As String
        Private _perApurSpecified As Boolean
        ''' <summary>
        ''' UInt32 here, unlike the Byte of the same-named property in TIdeEvento. Values above 255
        ''' fit here but would overflow there.
        ''' </summary>
        Private _tpAmb As UInt32
        Private _tpAmbSpecified As Boolean
        Private _procEmi As UInt32
        Private _procEmiSpecified As Boolean
        Private _verProc As String
        Private _verProcSpecified As Boolean

        ''' <summary>
        ''' All four flags start False; an instance read from XML has True only for the elements it
        ''' contained.
        ''' </summary>
        Public Sub New()
            Me.perApurSpecified = False
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        ''' <remarks/>		
        Public Property perApur() As String
            Get
                Return Me._perApur
            End Get
            Set(ByVal value As String)
                Me._perApur = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property tpAmb() As UInt32
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As UInt32)
                ' Assigning 0 still needs tpAmbSpecified True to be written, because a UInt32
                ' cannot mark itself absent.
                Me._tpAmb = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get

            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property procEmi() As UInt32
            Get
                Return Me._procEmi
            End Get
            Set(ByVal value As UInt32)
                Me._procEmi = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(ByVal value As String)
                Me._verProc = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property
    End Class

#End Region

#Region "TDadosProcessamentoEvento"

    '''<remarks/>		
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     DesignerCategory("code")>
    Public Class TDadosProcessamentoEvento

        Private _nrProtEntr As String
        Private _nrProtEntrSpecified As Boolean
        ''' <summary>
        ''' DateTime defaults to DateTime.MinValue, so without dhProcessSpecified the serializer
        ''' cannot tell an unset time from a real one. The value's Kind decides whether an offset is
        ''' written.
        ''' </summary>
        Private _dhProcess As DateTime
        Private _dhProcessSpecified As Boolean
        ''' <summary>
        ''' Both tpEv and idEv are free text; nothing here checks that they refer to the same event.
        ''' </summary>
        Private _tpEv As String
        Private _tpEvSpecified As Boolean
        Private _idEv As String
        Private _idEvSpecified As Boolean
        ''' <summary>
        ''' Stored and written verbatim; nothing here computes or verifies it.
        ''' </summary>
        Private _hash As String
        Private _hashSpecified As Boolean

        ''' <summary>
        ''' Five flags, all False, so every processing element is optional until marked.
        ''' </summary>
        Public Sub New()
            Me.nrProtEntrSpecified = False
            Me.dhProcessSpecified = False
            Me.tpEvSpecified = False
            Me.idEvSpecified = False
            Me.hashSpecified = False
        End Sub

        ''' <remarks/>		
        Public Property nrProtEntr() As String
            Get
                Return Me._nrProtEntr
            End Get
            Set(ByVal value As String)
                Me._nrProtEntr = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property nrProtEntrSpecified() As Boolean
            Get
                Return Me._nrProtEntrSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrProtEntrSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property dhProcess() As DateTime
            Get
                Return Me._dhProcess
            End Get
            Set(ByVal value As DateTime)
                Me._dhProcess = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property dhProcessSpecified() As Boolean
            Get
                ' Reads the field without Me; this is the same backing field, so behaviour matches
                ' the other getters.
                Return _dhProcessSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Setting this True while dhProcess is unset writes DateTime.MinValue, not an
                ' empty element.
                _dhProcessSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property tpEv() As String
            Get
                Return Me._tpEv
            End Get
            Set(ByVal value As String)
                Me._tpEv = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property tpEvSpecified() As Boolean
            Get
                Return _tpEvSpecified
            End Get
            Set(ByVal value As Boolean)
                _tpEvSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property idEv() As String
            Get
                Return Me._idEv
            End Get
            Set(ByVal value As String)
                Me._idEv = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property idEvSpecified() As Boolean
            Get
                Return _idEvSpecified
            End Get
            Set(ByVal value As Boolean)
                _idEvSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property hash() As String
            Get
                Return Me._hash
            End Get
            Set(ByVal value As String)
                Me._hash = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property hashSpecified() As Boolean
            Get
                Return _hashSpecified
            End Get
            Set(ByVal value As Boolean)
                _hashSpecified = value
            End Set
        End Property
    End Class

#End Region

#Region "TDadosRecepcaoEvento"

    '''<remarks/>		
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     DesignerCategory("code")>
    Public Class TDadosRecepcaoEvento

        ''' <summary>
        ''' Same dhProcess, tpEv, idEv and hash pairs as TDadosProcessamentoEvento, but with no
        ''' protocol number. Code filling both types must set each flag separately on each instance.
        ''' </summary>
        Private _dhProcess As DateTime
        Private _dhProcessSpecified As Boolean
        Private _tpEv As String
        Private _tpEvSpecified As Boolean
        Private _idEv As String
        Private _idEvSpecified As Boolean
        Private _hash As String
        Private _hashSpecified As Boolean

        ''' <summary>
        ''' Each flag starts False, matching the processing class, so an unfilled reception block
        ''' writes no children.
        ''' </summary>
        Public Sub New()
            Me.dhProcessSpecified = False
            Me.tpEvSpecified = False
            Me.idEvSpecified = False
            Me.hashSpecified = False
        End Sub

        ''' <remarks/>		
        Public Property dhProcess() As DateTime
            Get
                Return Me._dhProcess
            End Get
            Set(ByVal value As DateTime)
                ' A DateTime.MinValue assignment is indistinguishable from no assignment except
                ' through dhProcessSpecified.
                Me._dhProcess = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property dhProcessSpecified() As Boolean
            Get
                Return _dhProcessSpecified
            End Get
            Set(ByVal value As Boolean)
                _dhProcessSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property tpEv() As String
            Get
                Return Me._tpEv
            End Get
            Set(ByVal value As String)
                Me._tpEv = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property tpEvSpecified() As Boolean
            Get
                Return _tpEvSpecified
            End Get
            Set(ByVal value As Boolean)
                _tpEvSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property idEv() As String
            Get
                Return Me._idEv
            End Get
            Set(ByVal value As String)
                Me._idEv = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property idEvSpecified() As Boolean
            Get
                Return _idEvSpecified
            End Get
            Set(ByVal value As Boolean)
                _idEvSpecified = value
            End Set
        End Property

        ''' <remarks/>		
        Public Property hash() As String
            Get
                Return Me._hash
            End Get
            Set(ByVal value As String)
                Me._hash = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property hashSpecified() As Boolean
            Get
                Return _hashSpecified
            End Get
            Set(ByVal value As Boolean)
                _hashSpecified = value
            End Set
        End Property
    End Class

#End Region

#Region "TIdeEventoRecibo"

    ''' <summary>
    ''' Informações de Identicação do Evento
    ''' </summary>
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     DesignerCategory("code")>
    Public Class TIdeEventoRecibo
        ''' <summary>
        ''' UInt32 allows any non-negative value up to 4294967295; nothing here restricts it to
        ''' particular codes.
        ''' </summary>
        Private _indRetif As UInt32
        Private _indRetifSpecified As Boolean
        ''' <summary>
        ''' Free text, independent of indRetif: no code here requires a receipt number when indRetif
        ''' has any given value.
        ''' </summary>
        Private _nrRecibo As String
        Private _nrReciboSpecified As Boolean
        ''' <summary>
        ''' Holds the same kind of value as perApur in TIdeEventoPeriodico but lives in a separate
        ''' class, so values must be copied across along with their flag.
        ''' </summary>
        Private _perApur As String
        Private _perApurSpecified As Boolean
        Private _tpAmb As UInt32
        Private _tpAmbSpecified As Boolean
        Private _procEmi As UInt32
        Private _procEmiSpecified As Boolean
        Private _verProc As String
        Private _verProcSpecified As Boolean

        ''' <summary>
        ''' All six flags start False; a caller must mark each element it wants written.
        ''' </summary>
        Public Sub New()
            Me.indRetifSpecified = False
            Me.nrReciboSpecified = False
            Me.perApurSpecified = False
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        ''' <remarks/>		 
        Public Property indRetif() As UInt32
            Get
                Return Me._indRetif
            End Get
            Set(ByVal value As UInt32)
                ' indRetif remains unwritten until indRetifSpecified is True, even after a
                ' non-zero assignment.
                Me._indRetif = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property indRetifSpecified() As Boolean
            Get
                Return Me._indRetifSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indRetifSpecified = value
            End Set
        End Property

        ''' <remarks/>		 
        Public Property nrRecibo() As String
            Get
                Return Me._nrRecibo
            End Get
            Set(ByVal value As String)
                ' Assigning here leaves nrReciboSpecified untouched, so a caller that supplies a
                ' receipt must also set that flag.
                Me._nrRecibo = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property nrReciboSpecified() As Boolean
            Get
                Return Me._nrReciboSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrReciboSpecified = value
            End Set
        End Property

        ''' <remarks/>		 
        Public Property perApur() As String
            Get
                Return Me._perApur
            End Get
            Set(ByVal value As String)
                Me._perApur = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        ''' <remarks/>		 
        Public Property tpAmb() As UInt32
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As UInt32)
                Me._tpAmb = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        ''' <remarks/>		 
        Public Property procEmi() As UInt32
            Get
                Return Me._procEmi
            End Get
            Set(ByVal value As UInt32)
                Me._procEmi = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        ''' <remarks/>		 
        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(ByVal value As String)
                Me._verProc = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property
    End Class

#End Region

#Region "ReinfEvtTotalIdeEvento"
    ''' <summary>
    ''' Informações de Identicação do Evento
    ''' </summary>
    '''<remarks/>		
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     DesignerCategory("code")>
    Public Class ReinfEvtTotalIdeEvento

        ''' <summary>
        ''' The only value in this class; an instance with perApurSpecified False serializes with no
        ''' children.
        ''' </summary>
        Private _perApur As String
        Private _perApurSpecified As Boolean

        ''' <summary>
        ''' perApurSpecified starts False, so perApur stays out of the XML until a caller marks it.
        ''' </summary>
        Public Sub New()
            Me.perApurSpecified = False
        End Sub

        ''' <remarks/>		 
        Public Property perApur() As String
            Get
                Return Me._perApur
            End Get
            Set(ByVal value As String)
                ' Any string is accepted, including Nothing; the flag alone decides whether the
                ' element appears.
                Me._perApur = value
            End Set
        End Property

        ''' <remarks/>
        <XmlIgnore()>
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

    End Class

#End Region


End Namespace
