' Defines two XML-serialization data classes: a three-member vehicle record and a fourteen-member
' response block. Each value property is paired with a Boolean property of the same name plus
' "Specified". XmlSerializer matches those pairs by name. When writing, it emits an element or
' attribute only if its flag is True. When reading, it sets the flag to True for each one it
' finds. Assigning a value alone therefore never makes it appear in the output, so a caller
' building XML must set the matching flag too.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
#Region " TVeiculo "


    ''' <summary>
    ''' Hidden from COM interop. Its children are written under the names placa, UF and RNTC because
    ''' no XmlElement attribute renames them. With every flag False, an instance serializes as an
    ''' empty element.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TVeiculo
        Private _placa As String
        ''' <summary>
        ''' Backing field for a flag. While it is False, placa is left out of the XML, even if
        ''' _placa holds text.
        ''' </summary>
        Private _placaSpecified As Boolean
        Private _UF As TUf
        Private _UFSpecified As Boolean
        Private _RNTC As String
        Private _RNTCSpecified As Boolean

        ''' <summary>
        ''' The explicit False assignments match the Boolean default. They document that a new
        ''' vehicle writes nothing until the caller opts in. For example, setting placa alone still
        ''' yields no placa element; placaSpecified = True is needed as well.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.placaSpecified = False
            Me.UFSpecified = False
            Me.RNTCSpecified = False
        End Sub

        Public Property placa() As String
            Get
                Return Me._placa
            End Get
            Set(ByVal value As String)
                Me._placa = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag from becoming an element of its own. XmlSerializer still finds
        ''' it through the "placa" + "Specified" naming and uses it to decide whether placa is
        ''' written. After a read, True here means the placa element was present in the input.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property placaSpecified() As Boolean
            Get
                Return Me._placaSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._placaSpecified = value
            End Set
        End Property

        Public Property UF() As TUf
            Get
                Return Me._UF
            End Get
            Set(ByVal value As TUf)
                Me._UF = value
            End Set
        End Property

        ''' <summary>
        ''' Gates UF in the same way. Leaving it False drops UF from the output whatever value it
        ''' holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property UFSpecified() As Boolean
            Get
                Return Me._UFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._UFSpecified = value
            End Set
        End Property

        Public Property RNTC() As String
            Get
                Return Me._RNTC
            End Get
            Set(ByVal value As String)
                Me._RNTC = value
            End Set
        End Property

        ''' <summary>
        ''' Gates RNTC in the same way as the other two flags.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property RNTCSpecified() As Boolean
            Get
                Return Me._RNTCSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._RNTCSpecified = value
            End Set
        End Property
    End Class

#End Region

#Region " TRetInutNFeInfInut "


    ''' <summary>
    ''' Hidden from COM interop. It has fourteen value members: thirteen are written as child
    ''' elements and Id as an attribute. Each one is controlled by its own flag, so any subset can
    ''' be present or absent on either read or write.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TRetInutNFeInfInut
        Private _tpAmb As TAmb
        Private _tpAmbSpecified As Boolean
        Private _verAplic As String
        Private _verAplicSpecified As Boolean
        Private _cStat As String
        Private _cStatSpecified As Boolean
        Private _xMotivo As String
        Private _xMotivoSpecified As Boolean
        Private _cUF As TCodUfIBGE
        Private _cUFSpecified As Boolean
        Private _ano As String
        Private _anoSpecified As Boolean
        Private _CNPJ As String
        Private _CNPJSpecified As Boolean
        Private _mMod As TMod
        Private _mModSpecified As Boolean
        Private _serie As String
        Private _serieSpecified As Boolean
        Private _nNFIni As String
        Private _nNFIniSpecified As Boolean
        Private _nNFFin As String
        Private _nNFFinSpecified As Boolean
        Private _dhRecbto As Date
        Private _dhRecbtoSpecified As Boolean
        Private _nProt As String
        Private _nProtSpecified As Boolean
        Private _Id As String
        Private _IdSpecified As Boolean

        ''' <summary>
        ''' tpAmb receives a freshly constructed TAmb, but tpAmbSpecified stays False, so that
        ''' starting value is not written until the flag is raised. The other thirteen members keep
        ''' their type defaults, and every flag is False.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpAmb = New TAmb
            Me.tpAmbSpecified = False
            Me.verAplicSpecified = False
            Me.cStatSpecified = False
            Me.xMotivoSpecified = False
            Me.cUFSpecified = False
            Me.anoSpecified = False
            Me.CNPJSpecified = False
            Me.mModSpecified = False
            Me.serieSpecified = False
            Me.nNFIniSpecified = False
            Me.nNFFinSpecified = False
            Me.dhRecbtoSpecified = False
            Me.nProtSpecified = False
            Me.IdSpecified = False
        End Sub

        Public Property tpAmb() As TAmb
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As TAmb)
                Me._tpAmb = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the others, tpAmb has a non-default starting value from the constructor. Raising
        ''' this flag without assigning tpAmb writes that constructed value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        Public Property verAplic() As String
            Get
                Return Me._verAplic
            End Get
            Set(ByVal value As String)
                Me._verAplic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property verAplicSpecified() As Boolean
            Get
                Return Me._verAplicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verAplicSpecified = value
            End Set
        End Property

        Public Property cStat() As String
            Get
                Return Me._cStat
            End Get
            Set(ByVal value As String)
                Me._cStat = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cStatSpecified() As Boolean
            Get
                Return Me._cStatSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cStatSpecified = value
            End Set
        End Property

        Public Property xMotivo() As String
            Get
                Return Me._xMotivo
            End Get
            Set(ByVal value As String)
                Me._xMotivo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property xMotivoSpecified() As Boolean
            Get
                Return Me._xMotivoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xMotivoSpecified = value
            End Set
        End Property

        Public Property cUF() As TCodUfIBGE
            Get
                Return Me._cUF
            End Get
            Set(ByVal value As TCodUfIBGE)
                Me._cUF = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cUFSpecified() As Boolean
            Get
                Return Me._cUFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cUFSpecified = value
            End Set
        End Property

        Public Property ano() As String
            Get
                Return Me._ano
            End Get
            Set(ByVal value As String)
                Me._ano = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property anoSpecified() As Boolean
            Get
                Return Me._anoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._anoSpecified = value
            End Set
        End Property

        Public Property CNPJ() As String
            Get
                Return Me._CNPJ
            End Get
            Set(ByVal value As String)
                Me._CNPJ = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CNPJSpecified() As Boolean
            Get
                Return Me._CNPJSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._CNPJSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The XML element name comes from the attribute ("mod"), not from the property name. Mod
        ''' is a Visual Basic operator keyword, so the property cannot carry that bare name.
        ''' Renaming mMod leaves the XML unchanged, but changing the attribute string does change
        ''' it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("mod", GetType(TMod))> _
        Public Property mMod() As TMod
            Get
                Return Me._mMod
            End Get
            Set(ByVal value As TMod)
                Me._mMod = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property mModSpecified() As Boolean
            Get
                Return Me._mModSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._mModSpecified = value
            End Set
        End Property

        Public Property serie() As String
            Get
                Return Me._serie
            End Get
            Set(ByVal value As String)
                Me._serie = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property serieSpecified() As Boolean
            Get
                Return Me._serieSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._serieSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' nNFIni and nNFFin are kept as strings. Leading zeros and the exact text survive a round
        ''' trip with no numeric conversion.
        ''' </summary>
        Public Property nNFIni() As String
            Get
                Return Me._nNFIni
            End Get
            Set(ByVal value As String)
                Me._nNFIni = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nNFIniSpecified() As Boolean
            Get
                Return Me._nNFIniSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nNFIniSpecified = value
            End Set
        End Property

        Public Property nNFFin() As String
            Get
                Return Me._nNFFin
            End Get
            Set(ByVal value As String)
                Me._nNFFin = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nNFFinSpecified() As Boolean
            Get
                Return Me._nNFFinSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nNFFinSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Because this is a Date, XmlSerializer writes and parses it as xs:dateTime text. If
        ''' dhRecbtoSpecified is set without assigning a value, the Date default (year 1, midnight)
        ''' is written.
        ''' </summary>
        Public Property dhRecbto() As Date
            Get
                Return Me._dhRecbto
            End Get
            Set(ByVal value As Date)
                Me._dhRecbto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dhRecbtoSpecified() As Boolean
            Get
                Return Me._dhRecbtoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dhRecbtoSpecified = value
            End Set
        End Property

        Public Property nProt() As String
            Get
                Return Me._nProt
            End Get
            Set(ByVal value As String)
                Me._nProt = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nProtSpecified() As Boolean
            Get
                Return Me._nProtSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nProtSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute of the block rather than as a child element. The value is typed
        ''' xs:ID, whose lexical form must be an NCName, so it cannot start with a digit or contain
        ''' spaces.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property Id() As String
            Get
                Return Me._Id
            End Get
            Set(ByVal value As String)
                Me._Id = value
            End Set
        End Property

        ''' <summary>
        ''' Attributes follow the same Specified rule as elements. While this is False, Id is
        ''' omitted even when it is set.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IdSpecified() As Boolean
            Get
                Return Me._IdSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._IdSpecified = value
            End Set
        End Property
    End Class

#End Region

End Namespace
