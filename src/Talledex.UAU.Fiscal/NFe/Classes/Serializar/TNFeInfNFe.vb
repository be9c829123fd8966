' Holds serializable data for the Arma, Comb (with its CIDE, encerrante and origComb children) and
' DI (with its adi entries) groups of the TNFe schema. Each value sits in a private field paired
' with a Boolean XxxSpecified property marked XmlIgnore. XmlSerializer writes an element only when
' its flag is True, and sets the flag when it reads that element back. Every constructor leaves
' all flags False, so a caller must assign a value and then set its flag for the element to
' appear. Most values are plain strings, so they are written exactly as the caller formatted them.
Imports System.Xml.Serialization


Namespace NFe.Classes.Serializar
    ''' <summary>
    ''' ComVisible(False) hides this class from COM clients even if the assembly as a whole is
    ''' exposed to COM; it has no effect on XML serialization.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetProdArma

        ''' <summary>
        ''' Each data field is paired with a Boolean that controls whether XmlSerializer emits the
        ''' element; the value and the flag are independent, so setting one never changes the other.
        ''' </summary>
        Private _tpArma As TNFeInfNFeDetProdArmaTpArma
        Private _tpArmaSpecified As Boolean

        ''' <summary>
        ''' Kept as String, so any padding or leading zeros must already be in the text the caller
        ''' assigns; the serializer does not reformat it.
        ''' </summary>
        Private _nSerie As String
        Private _nSerieSpecified As Boolean

        Private _nCano As String
        Private _nCanoSpecified As Boolean

        Private _descr As String
        Private _descrSpecified As Boolean

        ''' <summary>
        ''' The public parameterless constructor is what lets XmlSerializer create instances when
        ''' reading XML back.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Starting every flag at False means a fresh instance serializes as an empty element
            ' until the caller opts each child in.
            Me.tpArmaSpecified = False
            Me.nSerieSpecified = False
            Me.nCanoSpecified = False
            Me.descrSpecified = False
        End Sub

        ''' <summary>
        ''' Because this member has no Nothing state that would suppress it, tpArmaSpecified is the
        ''' only thing that keeps it out of the output.
        ''' </summary>
        Public Property tpArma() As TNFeInfNFeDetProdArmaTpArma
            Get
                Return Me._tpArma
            End Get
            Set(ByVal value As TNFeInfNFeDetProdArmaTpArma)
                Me._tpArma = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; XmlSerializer still reads it through the
        ''' Specified naming convention to decide whether tpArma is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpArmaSpecified() As Boolean
            Get
                Return Me._tpArmaSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpArmaSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning nSerie alone is not enough: nSerieSpecified must also be True, or the serial
        ''' text is silently dropped from the XML.
        ''' </summary>
        Public Property nSerie() As String
            Get
                Return Me._nSerie
            End Get
            Set(ByVal value As String)
                Me._nSerie = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nSerieSpecified() As Boolean
            Get
                Return Me._nSerieSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nSerieSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as nSerie: the text is written only while nCanoSpecified is True.
        ''' </summary>
        Public Property nCano() As String
            Get
                Return Me._nCano
            End Get
            Set(ByVal value As String)
                Me._nCano = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nCanoSpecified() As Boolean
            Get
                Return Me._nCanoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nCanoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' descr is written only while descrSpecified is True. An empty string with the flag set
        ''' would still yield an empty element.
        ''' </summary>
        Public Property descr() As String
            Get
                Return Me._descr
            End Get
            Set(ByVal value As String)
                Me._descr = value
            End Set
        End Property

        ''' <summary>
        ''' After deserialization this flag reports whether a descr element was present in the
        ''' input, which an empty or Nothing value alone could not show.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property descrSpecified() As Boolean
            Get
                Return Me._descrSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._descrSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Groups the Comb values, with three nested child objects that the constructor creates up
    ''' front. Every simple value is a String, so decimal separators and digit counts are the
    ''' caller's responsibility; for example "1,5" is written verbatim rather than converted to
    ''' "1.5".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetProdComb

        ''' <summary>
        ''' Like every member here, cProdANP is omitted unless cProdANPSpecified is set, even if a
        ''' value has been assigned.
        ''' </summary>
        Private _cProdANP As String
        Private _cProdANPSpecified As Boolean

        Private _descANP As String
        Private _descANPSpecified As Boolean

        Private _pGLP As String
        Private _pGLPSpecified As Boolean

        Private _pGNn As String
        Private _pGNnSpecified As Boolean

        Private _pGNi As String
        Private _pGNiSpecified As Boolean

        Private _vPart As String
        Private _vPartSpecified As Boolean

        Private _pMixGN As String
        Private _pMixGNSpecified As Boolean

        Private _CODIF As String
        Private _CODIFSpecified As Boolean

        Private _qTemp As String
        Private _qTempSpecified As Boolean

        ''' <summary>
        ''' UFCons follows the same Specified rule as the string members; for a value-type member,
        ''' the flag is what makes omission possible at all.
        ''' </summary>
        Private _UFCons As TUf
        Private _UFConsSpecified As Boolean

        ''' <summary>
        ''' The CIDE child is allocated in the constructor, so this field is never Nothing on a
        ''' freshly built instance; CIDESpecified alone decides whether it is written.
        ''' </summary>
        Private _CIDE As TNFeInfNFeDetProdCombCIDE
        Private _CIDESpecified As Boolean

        ''' <summary>
        ''' Like CIDE, the encerrante child exists from construction but stays out of the XML until
        ''' encerranteSpecified is True.
        ''' </summary>
        Private _encerrante As TNFeInfNFeDetProdCombEncerrante
        Private _encerranteSpecified As Boolean

        Private _pBio As String
        Private _pBioSpecified As Boolean

        ''' <summary>
        ''' origComb is allocated in the constructor after its flag is cleared; the order does not
        ''' matter because the two setters do not touch each other.
        ''' </summary>
        Private _origComb As TNFeInfNFeDetProdCombOrig
        Private _origCombSpecified As Boolean

        ''' <summary>
        ''' Besides clearing every flag, this constructor creates the CIDE, encerrante and origComb
        ''' objects. Callers can therefore fill their members directly without allocating, and an
        ''' untouched child is still omitted because its flag is False.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.cProdANPSpecified = False
            Me.pMixGNSpecified = False
            Me.CODIFSpecified = False
            Me.qTempSpecified = False
            Me.UFConsSpecified = False
            ' Eager allocation means code reading comb.CIDE.vCIDE does not need a Nothing check on
            ' a newly constructed object. This guarantee is lost if a caller later assigns Nothing
            ' to CIDE.
            Me.CIDE = New TNFeInfNFeDetProdCombCIDE
            Me.CIDESpecified = False
            ' Pre-created so callers can set its members immediately; encerranteSpecified must
            ' still be set for the element to be emitted.
            Me.encerrante = New TNFeInfNFeDetProdCombEncerrante
            Me.encerranteSpecified = False
            Me.descANPSpecified = False
            Me.pGLPSpecified = False
            Me.pGNnSpecified = False
            Me.pGNiSpecified = False
            Me.vPartSpecified = False
            Me.pBioSpecified = False
            Me.origCombSpecified = False
            ' Last of the three eagerly created children; its flag was already cleared earlier in
            ' this constructor.
            Me.origComb = New TNFeInfNFeDetProdCombOrig
        End Sub

        ''' <summary>
        ''' With no Order given, the serializer emits elements in the order it discovers these
        ''' properties, which in practice follows this declaration order, so reordering properties
        ''' can change the output element sequence.
        ''' </summary>
        Public Property cProdANP() As String
            Get
                Return Me._cProdANP
            End Get
            Set(ByVal value As String)
                Me._cProdANP = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cProdANPSpecified() As Boolean
            Get
                Return Me._cProdANPSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cProdANPSpecified = value
            End Set
        End Property

        Public Property descANP() As String
            Get
                Return Me._descANP
            End Get
            Set(ByVal value As String)
                Me._descANP = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property descANPSpecified() As Boolean
            Get
                Return Me._descANPSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._descANPSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' pGLP, pGNn, pGNi and vPart are each stored as text and emitted only while their own flag
        ''' is True; no check ties one to another.
        ''' </summary>
        Public Property pGLP() As String
            Get
                Return Me._pGLP
            End Get
            Set(ByVal value As String)
                Me._pGLP = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pGLPSpecified() As Boolean
            Get
                Return Me._pGLPSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pGLPSpecified = value
            End Set
        End Property

        Public Property pGNn() As String
            Get
                Return Me._pGNn
            End Get
            Set(ByVal value As String)
                Me._pGNn = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pGNnSpecified() As Boolean
            Get
                Return Me._pGNnSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pGNnSpecified = value
            End Set
        End Property

        Public Property pGNi() As String
            Get
                Return Me._pGNi
            End Get
            Set(ByVal value As String)
                Me._pGNi = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pGNiSpecified() As Boolean
            Get
                Return Me._pGNiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pGNiSpecified = value
            End Set
        End Property

        Public Property vPart() As String
            Get
                Return Me._vPart
            End Get
            Set(ByVal value As String)
                Me._vPart = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vPartSpecified() As Boolean
            Get
                Return Me._vPartSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vPartSpecified = value
            End Set
        End Property

        Public Property pMixGN() As String
            Get
                Return Me._pMixGN
            End Get
            Set(ByVal value As String)
                Me._pMixGN = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pMixGNSpecified() As Boolean
            Get
                Return Me._pMixGNSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pMixGNSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' CODIF is written only while CODIFSpecified is True, and its text is emitted exactly as
        ''' assigned.
        ''' </summary>
        Public Property CODIF() As String
            Get
                Return Me._CODIF
            End Get
            Set(ByVal value As String)
                Me._CODIF = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CODIFSpecified() As Boolean
            Get
                Return Me._CODIFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._CODIFSpecified = value
            End Set
        End Property

        Public Property qTemp() As String
            Get
                Return Me._qTemp
            End Get
            Set(ByVal value As String)
                Me._qTemp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qTempSpecified() As Boolean
            Get
                Return Me._qTempSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._qTempSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' UFCons has no attribute, so its element name is the property name; the written text
        ''' comes from whatever XML mapping TUf itself declares.
        ''' </summary>
        Public Property UFCons() As TUf
            Get
                Return Me._UFCons
            End Get
            Set(ByVal value As TUf)
                Me._UFCons = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property UFConsSpecified() As Boolean
            Get
                Return Me._UFConsSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._UFConsSpecified = value
            End Set
        End Property


        ''' <summary>
        ''' The XmlElement name matches the property name, pinning the element to "CIDE" even if the
        ''' property is later renamed.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CIDE")>
        Public Property CIDE() As TNFeInfNFeDetProdCombCIDE
            Get
                Return Me._CIDE
            End Get
            Set(ByVal value As TNFeInfNFeDetProdCombCIDE)
                Me._CIDE = value
            End Set
        End Property

        ''' <summary>
        ''' When True, the serializer writes the whole CIDE child. Each of that child's members then
        ''' applies its own Specified flag, so a child with all inner flags False produces an empty
        ''' CIDE element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CIDESpecified() As Boolean
            Get
                Return Me._CIDESpecified
            End Get
            Set(ByVal value As Boolean)
                Me._CIDESpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Explicit element name, so renaming the property does not change the XML; the child
        ''' itself is created in the constructor.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("encerrante")>
        Public Property encerrante() As TNFeInfNFeDetProdCombEncerrante
            Get
                Return Me._encerrante
            End Get
            Set(ByVal value As TNFeInfNFeDetProdCombEncerrante)
                Me._encerrante = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property encerranteSpecified() As Boolean
            Get
                Return Me._encerranteSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._encerranteSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' pBio is a plain string value with its own flag, independent of the nested children.
        ''' </summary>
        Public Property pBio() As String
            Get
                Return Me._pBio
            End Get
            Set(ByVal value As String)
                Me._pBio = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pBioSpecified() As Boolean
            Get
                Return Me._pBioSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pBioSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' origComb keeps the element name "origComb" fixed; reading XML that contains it sets
        ''' origCombSpecified to True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("origComb")>
        Public Property origComb() As TNFeInfNFeDetProdCombOrig
            Get
                Return Me._origComb
            End Get
            Set(ByVal value As TNFeInfNFeDetProdCombOrig)
                Me._origComb = value
            End Set
        End Property

        ''' <summary>
        ''' Leaving this False omits origComb even though the constructor always provides an
        ''' instance for it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property origCombSpecified() As Boolean
            Get
                Return Me._origCombSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._origCombSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Child of the Comb group, created by TNFeInfNFeDetProdComb's constructor. It is emitted only
    ''' when the parent's CIDESpecified is True, and then each of its three values still needs its
    ''' own flag.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetProdCombCIDE

        ''' <summary>
        ''' qBCProd is held as text, so its number formatting must already match what the schema
        ''' expects before assignment.
        ''' </summary>
        Private _qBCProd As String
        Private _qBCProdSpecified As Boolean

        Private _vAliqProd As String
        Private _vAliqProdSpecified As Boolean

        Private _vCIDE As String
        Private _vCIDESpecified As Boolean
        ''' <summary>
        ''' All three flags start False, so a CIDE element written by the parent is empty until
        ''' these are set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.qBCProdSpecified = False
            Me.vAliqProdSpecified = False
            Me.vCIDESpecified = False
        End Sub

        ''' <summary>
        ''' Written only when qBCProdSpecified is True; assignment alone does nothing to the output.
        ''' </summary>
        Public Property qBCProd() As String
            Get
                Return Me._qBCProd
            End Get
            Set(ByVal value As String)
                Me._qBCProd = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qBCProdSpecified() As Boolean
            Get
                Return Me._qBCProdSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._qBCProdSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vAliqProd follows the same value-plus-flag rule and is not computed from qBCProd here;
        ''' any arithmetic between them happens before assignment.
        ''' </summary>
        Public Property vAliqProd() As String
            Get
                Return Me._vAliqProd
            End Get
            Set(ByVal value As String)
                Me._vAliqProd = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vAliqProdSpecified() As Boolean
            Get
                Return Me._vAliqProdSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vAliqProdSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vCIDE is stored as given; nothing in this class derives it from qBCProd and vAliqProd.
        ''' </summary>
        Public Property vCIDE() As String
            Get
                Return Me._vCIDE
            End Get
            Set(ByVal value As String)
                Me._vCIDE = value
            End Set
        End Property
        ''' <summary>
        ''' After reading XML, this flag tells whether vCIDE was present in the source element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vCIDESpecified() As Boolean
            Get
                Return Me._vCIDESpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vCIDESpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the DI group and its repeated adi entries. Its simple values are emitted only when
    ''' their Specified flags are True, and the adi list is emitted only when adiSpecified is True,
    ''' whatever its count.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetProdDI

        ''' <summary>
        ''' nDI and the other text members below carry the caller's formatted text unchanged.
        ''' </summary>
        Private _nDI As String
        Private _nDISpecified As Boolean

        ''' <summary>
        ''' dDI is a String rather than a Date, so the date text format is fixed by the caller and
        ''' never converted by the serializer.
        ''' </summary>
        Private _dDI As String
        Private _dDISpecified As Boolean

        Private _xLocDesemb As String
        Private _xLocDesembSpecified As Boolean

        ''' <summary>
        ''' UFDesemb is controlled solely by UFDesembSpecified, like every other member here.
        ''' </summary>
        Private _UFDesemb As TUf
        Private _UFDesembSpecified As Boolean

        Private _dDesemb As String
        Private _dDesembSpecified As Boolean

        ''' <summary>
        ''' tpViaTransp and tpIntermedio each have their own flag; setting one does not affect the
        ''' other.
        ''' </summary>
        Private _tpViaTransp As TNFeInfNFeDetProdDITpViaTransp
        Private _tpViaTranspSpecified As Boolean

        Private _vAFRMM As String
        Private _vAFRMMSpecified As Boolean

        Private _tpIntermedio As TNFeInfNFeDetProdDITpIntermedio
        Private _tpIntermedioSpecified As Boolean

        Private _CNPJ As String
        Private _CNPJSpecified As Boolean

        Private _UFTerceiro As TUf
        Private _UFTerceiroSpecified As Boolean

        Private _cExportador As String
        Private _cExportadorSpecified As Boolean

        ''' <summary>
        ''' The list is created in the constructor, so adding entries needs no prior allocation.
        ''' </summary>
        Private _adi As List(Of TNFeInfNFeDetProdDIAdi)
        Private _adiSpecified As Boolean

        ''' <summary>
        ''' Clears every flag and creates an empty adi list, so a new instance produces an empty DI
        ''' element until fields are filled and flagged.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.nDISpecified = False
            Me.dDISpecified = False
            Me.xLocDesembSpecified = False
            Me.UFDesembSpecified = False
            Me.dDesembSpecified = False
            Me.tpViaTranspSpecified = False
            Me.vAFRMMSpecified = False
            Me.tpIntermedioSpecified = False
            Me.CNPJSpecified = False
            Me.UFTerceiroSpecified = False
            Me.cExportadorSpecified = False
            ' Starting with an empty list rather than Nothing lets callers call adi.Add at once;
            ' the list is still omitted until adiSpecified is True.
            Me.adi = New List(Of TNFeInfNFeDetProdDIAdi)
            Me.adiSpecified = False
        End Sub

        ''' <summary>
        ''' nDI is written only while nDISpecified is True.
        ''' </summary>
        Public Property nDI() As String
            Get
                Return Me._nDI
            End Get
            Set(ByVal value As String)
                Me._nDI = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nDISpecified() As Boolean
            Get
                Return Me._nDISpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nDISpecified = value
            End Set
        End Property

        ''' <summary>
        ''' As with dDI, any date here must already be in its final text form.
        ''' </summary>
        Public Property dDI() As String
            Get
                Return Me._dDI
            End Get
            Set(ByVal value As String)
                Me._dDI = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dDISpecified() As Boolean
            Get
                Return Me._dDISpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dDISpecified = value
            End Set
        End Property

        Public Property xLocDesemb() As String
            Get
                Return Me._xLocDesemb
            End Get
            Set(ByVal value As String)
                Me._xLocDesemb = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xLocDesembSpecified() As Boolean
            Get
                Return Me._xLocDesembSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xLocDesembSpecified = value
            End Set
        End Property

        Public Property UFDesemb() As TUf
            Get
                Return Me._UFDesemb
            End Get
            Set(ByVal value As TUf)
                Me._UFDesemb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property UFDesembSpecified() As Boolean
            Get
                Return Me._UFDesembSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._UFDesembSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' dDesemb is a second date held as text, with the same formatting rule as dDI.
        ''' </summary>
        Public Property dDesemb() As String
            Get
                Return Me._dDesemb
            End Get
            Set(ByVal value As String)
                Me._dDesemb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dDesembSpecified() As Boolean
            Get
                Return Me._dDesembSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dDesembSpecified = value
            End Set
        End Property
        Public Property tpViaTransp() As TNFeInfNFeDetProdDITpViaTransp
            Get
                Return Me._tpViaTransp
            End Get
            Set(ByVal value As TNFeInfNFeDetProdDITpViaTransp)
                Me._tpViaTransp = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpViaTranspSpecified() As Boolean
            Get
                Return Me._tpViaTranspSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpViaTranspSpecified = value
            End Set
        End Property
        Public Property vAFRMM() As String
            Get
                Return Me._vAFRMM
            End Get
            Set(ByVal value As String)
                Me._vAFRMM = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vAFRMMSpecified() As Boolean
            Get
                Return Me._vAFRMMSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vAFRMMSpecified = value
            End Set
        End Property
        Public Property tpIntermedio() As TNFeInfNFeDetProdDITpIntermedio
            Get
                Return Me._tpIntermedio
            End Get
            Set(ByVal value As TNFeInfNFeDetProdDITpIntermedio)
                Me._tpIntermedio = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpIntermedioSpecified() As Boolean
            Get
                Return Me._tpIntermedioSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpIntermedioSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' CNPJ is stored as assigned; any digit-only or padded form must be produced before
        ''' assignment.
        ''' </summary>
        Public Property CNPJ() As String
            Get
                Return Me._CNPJ
            End Get
            Set(ByVal value As String)
                Me._CNPJ = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CNPJSpecified() As Boolean
            Get
                Return Me._CNPJSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._CNPJSpecified = value
            End Set
        End Property

        Public Property UFTerceiro() As TUf
            Get
                Return Me._UFTerceiro
            End Get
            Set(ByVal value As TUf)
                Me._UFTerceiro = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property UFTerceiroSpecified() As Boolean
            Get
                Return Me._UFTerceiroSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._UFTerceiroSpecified = value
            End Set
        End Property

        Public Property cExportador() As String
            Get
                Return Me._cExportador
            End Get
            Set(ByVal value As String)
                Me._cExportador = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cExportadorSpecified() As Boolean
            Get
                Return Me._cExportadorSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cExportadorSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a List makes each item a separate adi element directly inside the parent,
        ''' with no wrapping list element; for example, two entries yield two consecutive adi
        ''' elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("adi")>
        Public Property adi() As List(Of TNFeInfNFeDetProdDIAdi)
            Get
                Return Me._adi
            End Get
            Set(ByVal value As List(Of TNFeInfNFeDetProdDIAdi))
                Me._adi = value
            End Set
        End Property
        ''' <summary>
        ''' Gates the whole adi list: with this False, no adi element is written even if the list
        ''' holds entries.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property adiSpecified() As Boolean
            Get
                Return Me._adiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._adiSpecified = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' One adi entry of the DI group. Instances are only reachable through the parent's adi list,
    ''' and every value needs its own flag set to appear.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetProdDIAdi
        ''' <summary>
        ''' nAdicao and nSeqAdic are kept as text; any numbering between entries is the caller's
        ''' job, since this class holds no sequence logic.
        ''' </summary>
        Private _nAdicao As String
        Private _nAdicaoSpecified As Boolean

        Private _nSeqAdic As String
        Private _nSeqAdicSpecified As Boolean

        Private _cFabricante As String
        Private _cFabricanteSpecified As Boolean

        Private _vDescDI As String
        Private _vDescDISpecified As Boolean

        Private _nDraw As String
        Private _nDrawSpecified As Boolean

        ''' <summary>
        ''' Every flag starts False, so an entry added to the list without setting flags serializes
        ''' as an empty adi element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.nAdicaoSpecified = False
            Me.nSeqAdicSpecified = False
            Me.cFabricanteSpecified = False
            Me.vDescDISpecified = False
            Me.nDrawSpecified = False
        End Sub
        ''' <summary>
        ''' nAdicao is emitted only while nAdicaoSpecified is True.
        ''' </summary>
        Public Property nAdicao() As String
            Get
                Return Me._nAdicao
            End Get
            Set(ByVal value As String)
                Me._nAdicao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nAdicaoSpecified() As Boolean
            Get
                Return Me._nAdicaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nAdicaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' nSeqAdic is stored and emitted independently of nAdicao; nothing here checks that the
        ''' two are consistent.
        ''' </summary>
        Public Property nSeqAdic() As String
            Get
                Return Me._nSeqAdic
            End Get
            Set(ByVal value As String)
                Me._nSeqAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nSeqAdicSpecified() As Boolean
            Get
                Return Me._nSeqAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nSeqAdicSpecified = value
            End Set
        End Property


        Public Property cFabricante() As String
            Get
                Return Me._cFabricante
            End Get
            Set(ByVal value As String)
                Me._cFabricante = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cFabricanteSpecified() As Boolean
            Get
                Return Me._cFabricanteSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cFabricanteSpecified = value
            End Set
        End Property

        Public Property vDescDI() As String
            Get
                Return Me._vDescDI
            End Get
            Set(ByVal value As String)
                Me._vDescDI = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vDescDISpecified() As Boolean
            Get
                Return Me._vDescDISpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vDescDISpecified = value
            End Set
        End Property

        ''' <summary>
        ''' nDraw follows the same rule as the other values: text is written only while
        ''' nDrawSpecified is True.
        ''' </summary>
        Public Property nDraw() As String
            Get
                Return Me._nDraw
            End Get
            Set(ByVal value As String)
                Me._nDraw = value
            End Set
        End Property

        ''' <summary>
        ''' Last flag of the entry; after deserialization it shows whether the input carried an
        ''' nDraw element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nDrawSpecified() As Boolean
            Get
                Return Me._nDrawSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nDrawSpecified = value
            End Set
        End Property
    End Class
End Namespace
