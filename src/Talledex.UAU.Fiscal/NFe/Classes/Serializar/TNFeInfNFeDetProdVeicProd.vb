' Carries the vehicle values of one product entry for XmlSerializer: twenty of the values are
' strings and four are typed as other declared types. Each of the 24 values has a companion
' Boolean flag named after it with the suffix Specified, and the serializer writes the value's
' element only while that flag is True. When reading XML, the serializer sets a flag to True for
' each element it finds, so after reading, a False flag means the element was absent and its value
' kept its default. The constructor clears all 24 flags, so a caller must assign each value and
' then raise its flag.
Namespace NFe.Classes.Serializar
''' <summary>
''' ComVisible(False) hides this class from COM clients, in the same way as the other serialization
''' classes.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(False)>  _
Public Class TNFeInfNFeDetProdVeicProd
    
    ''' <summary>
    ''' Unlike most members, this value has its own declared type, so the type defines how the value
    ''' is written, and tpOpSpecified decides whether it is written.
    ''' </summary>
    Private _tpOp As TNFeInfNFeDetProdVeicProdTpOp
    
    Private _tpOpSpecified As Boolean
    
    ''' <summary>
    ''' String values are written exactly as stored, so the caller must supply the final text;
    ''' nothing in the class trims, pads or validates it.
    ''' </summary>
    Private _chassi As String
    
    Private _chassiSpecified As Boolean
    
    Private _cCor As String
    
    Private _cCorSpecified As Boolean
    
    Private _xCor As String
    
    Private _xCorSpecified As Boolean
    
    Private _pot As String
    
    Private _potSpecified As Boolean
    
    Private _cilin As String
    
    Private _cilinSpecified As Boolean
    
    Private _pesoL As String
    
    Private _pesoLSpecified As Boolean
    
    Private _pesoB As String
    
    Private _pesoBSpecified As Boolean
    
    Private _nSerie As String
    
    Private _nSerieSpecified As Boolean
    
    Private _tpComb As String
    
    Private _tpCombSpecified As Boolean
    
    Private _nMotor As String
    
    Private _nMotorSpecified As Boolean
    
    Private _CMT As String
    
    Private _CMTSpecified As Boolean
    
    Private _dist As String
    
    Private _distSpecified As Boolean
    
    Private _anoMod As String
    
    Private _anoModSpecified As Boolean
    
    Private _anoFab As String
    
    Private _anoFabSpecified As Boolean
    
    Private _tpPint As String
    
    Private _tpPintSpecified As Boolean
    
    Private _tpVeic As String
    
    Private _tpVeicSpecified As Boolean
    
    Private _espVeic As String
    
    Private _espVeicSpecified As Boolean
    
    ''' <summary>
    ''' VIN and condVeic hold instances of other declared types, but their flags still govern
    ''' output, so an assigned object is dropped from the XML while its flag is False.
    ''' </summary>
    Private _VIN As TNFeInfNFeDetProdVeicProdVIN
    
    Private _VINSpecified As Boolean
    
    Private _condVeic As TNFeInfNFeDetProdVeicProdCondVeic
    
    Private _condVeicSpecified As Boolean
    
    Private _cMod As String
    
    Private _cModSpecified As Boolean
    
    Private _cCorDENATRAN As String
    
    Private _cCorDENATRANSpecified As Boolean
    
    Private _lota As String
    
    Private _lotaSpecified As Boolean
    
    Private _tpRest As TNFeInfNFeDetProdVeicProdTpRest
    
    Private _tpRestSpecified As Boolean
    
    ''' <summary>
    ''' All 24 flags are set to False one by one, and none of the values is given a starting value.
    ''' A newly built instance therefore serializes to an element with no vehicle children until
    ''' flags are raised.
    ''' </summary>
    Public Sub New()
        Me.tpOpSpecified = False
        Me.chassiSpecified = False
        Me.cCorSpecified = False
        Me.xCorSpecified = False
        Me.potSpecified = False
        Me.cilinSpecified = False
        Me.pesoLSpecified = False
        Me.pesoBSpecified = False
        Me.nSerieSpecified = False
        Me.tpCombSpecified = False
        Me.nMotorSpecified = False
        Me.CMTSpecified = False
        Me.distSpecified = False
        Me.anoModSpecified = False
        Me.anoFabSpecified = False
        Me.tpPintSpecified = False
        Me.tpVeicSpecified = False
        Me.espVeicSpecified = False
        Me.VINSpecified = False
        Me.condVeicSpecified = False
        Me.cModSpecified = False
        Me.cCorDENATRANSpecified = False
        Me.lotaSpecified = False
        Me.tpRestSpecified = False
    End Sub
    
    ''' <summary>
    ''' The getter and setter only store and return the field, so assigning tpOp never changes
    ''' tpOpSpecified, and the caller has to set both.
    ''' </summary>
    Public Property tpOp() As TNFeInfNFeDetProdVeicProdTpOp
        Get
            Return Me._tpOp
        End Get
        Set
            Me._tpOp = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML, while the serializer still looks it up by the tpOp
    ''' name pattern. Renaming tpOp or this property alone breaks that pairing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpOpSpecified() As Boolean
        Get
            Return Me._tpOpSpecified
        End Get
        Set
            Me._tpOpSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Setting chassi to a text value without raising chassiSpecified leaves the output unchanged,
    ''' because the serializer checks the flag before the value.
    ''' </summary>
    Public Property chassi() As String
        Get
            Return Me._chassi
        End Get
        Set
            Me._chassi = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property chassiSpecified() As Boolean
        Get
            Return Me._chassiSpecified
        End Get
        Set
            Me._chassiSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' cCor, xCor and cCorDENATRAN are independent members with separate flags, so each of them is
    ''' written or omitted on its own.
    ''' </summary>
    Public Property cCor() As String
        Get
            Return Me._cCor
        End Get
        Set
            Me._cCor = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cCorSpecified() As Boolean
        Get
            Return Me._cCorSpecified
        End Get
        Set
            Me._cCorSpecified = value
        End Set
    End Property
    
    Public Property xCor() As String
        Get
            Return Me._xCor
        End Get
        Set
            Me._xCor = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property xCorSpecified() As Boolean
        Get
            Return Me._xCorSpecified
        End Get
        Set
            Me._xCorSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' pot and cilin hold numeric-looking data as text, so the decimal separator and digit count
    ''' are whatever the caller put in the string.
    ''' </summary>
    Public Property pot() As String
        Get
            Return Me._pot
        End Get
        Set
            Me._pot = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property potSpecified() As Boolean
        Get
            Return Me._potSpecified
        End Get
        Set
            Me._potSpecified = value
        End Set
    End Property
    
    Public Property cilin() As String
        Get
            Return Me._cilin
        End Get
        Set
            Me._cilin = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cilinSpecified() As Boolean
        Get
            Return Me._cilinSpecified
        End Get
        Set
            Me._cilinSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' pesoL and pesoB are separate strings with no check between them, so nothing here ensures any
    ''' relation between the two values.
    ''' </summary>
    Public Property pesoL() As String
        Get
            Return Me._pesoL
        End Get
        Set
            Me._pesoL = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property pesoLSpecified() As Boolean
        Get
            Return Me._pesoLSpecified
        End Get
        Set
            Me._pesoLSpecified = value
        End Set
    End Property
    
    Public Property pesoB() As String
        Get
            Return Me._pesoB
        End Get
        Set
            Me._pesoB = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property pesoBSpecified() As Boolean
        Get
            Return Me._pesoBSpecified
        End Get
        Set
            Me._pesoBSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each value is optional only through its flag; with nSerieSpecified True and an assigned
    ''' value, the element is written with the text unchanged.
    ''' </summary>
    Public Property nSerie() As String
        Get
            Return Me._nSerie
        End Get
        Set
            Me._nSerie = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nSerieSpecified() As Boolean
        Get
            Return Me._nSerieSpecified
        End Get
        Set
            Me._nSerieSpecified = value
        End Set
    End Property
    
    Public Property tpComb() As String
        Get
            Return Me._tpComb
        End Get
        Set
            Me._tpComb = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpCombSpecified() As Boolean
        Get
            Return Me._tpCombSpecified
        End Get
        Set
            Me._tpCombSpecified = value
        End Set
    End Property
    
    Public Property nMotor() As String
        Get
            Return Me._nMotor
        End Get
        Set
            Me._nMotor = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nMotorSpecified() As Boolean
        Get
            Return Me._nMotorSpecified
        End Get
        Set
            Me._nMotorSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' CMT is used exactly as named; its element name follows the property name because no element
    ''' attribute overrides it.
    ''' </summary>
    Public Property CMT() As String
        Get
            Return Me._CMT
        End Get
        Set
            Me._CMT = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CMTSpecified() As Boolean
        Get
            Return Me._CMTSpecified
        End Get
        Set
            Me._CMTSpecified = value
        End Set
    End Property
    
    Public Property dist() As String
        Get
            Return Me._dist
        End Get
        Set
            Me._dist = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property distSpecified() As Boolean
        Get
            Return Me._distSpecified
        End Get
        Set
            Me._distSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' anoMod and anoFab are stored as text, so any year format or comparison between them is the
    ''' caller's responsibility.
    ''' </summary>
    Public Property anoMod() As String
        Get
            Return Me._anoMod
        End Get
        Set
            Me._anoMod = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property anoModSpecified() As Boolean
        Get
            Return Me._anoModSpecified
        End Get
        Set
            Me._anoModSpecified = value
        End Set
    End Property
    
    Public Property anoFab() As String
        Get
            Return Me._anoFab
        End Get
        Set
            Me._anoFab = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property anoFabSpecified() As Boolean
        Get
            Return Me._anoFabSpecified
        End Get
        Set
            Me._anoFabSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' tpPint, tpVeic and espVeic each follow the same pattern: a free string value and a flag that
    ''' must be raised before the element appears.
    ''' </summary>
    Public Property tpPint() As String
        Get
            Return Me._tpPint
        End Get
        Set
            Me._tpPint = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpPintSpecified() As Boolean
        Get
            Return Me._tpPintSpecified
        End Get
        Set
            Me._tpPintSpecified = value
        End Set
    End Property
    
    Public Property tpVeic() As String
        Get
            Return Me._tpVeic
        End Get
        Set
            Me._tpVeic = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpVeicSpecified() As Boolean
        Get
            Return Me._tpVeicSpecified
        End Get
        Set
            Me._tpVeicSpecified = value
        End Set
    End Property
    
    Public Property espVeic() As String
        Get
            Return Me._espVeic
        End Get
        Set
            Me._espVeic = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property espVeicSpecified() As Boolean
        Get
            Return Me._espVeicSpecified
        End Get
        Set
            Me._espVeicSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The getter returns the stored reference, and the setter stores the assigned one, with no
    ''' copy made.
    ''' </summary>
    Public Property VIN() As TNFeInfNFeDetProdVeicProdVIN
        Get
            Return Me._VIN
        End Get
        Set
            Me._VIN = value
        End Set
    End Property
    
    ''' <summary>
    ''' If this flag is True while VIN still holds its default, the serializer is asked to write
    ''' whatever that default produces, so callers should raise it only after assigning VIN.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property VINSpecified() As Boolean
        Get
            Return Me._VINSpecified
        End Get
        Set
            Me._VINSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Like VIN, condVeic is typed by another declared type, and the serializer uses that type's
    ''' own rules when condVeicSpecified is True.
    ''' </summary>
    Public Property condVeic() As TNFeInfNFeDetProdVeicProdCondVeic
        Get
            Return Me._condVeic
        End Get
        Set
            Me._condVeic = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property condVeicSpecified() As Boolean
        Get
            Return Me._condVeicSpecified
        End Get
        Set
            Me._condVeicSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' When this class is deserialized, cMod keeps its default and cModSpecified stays False if the
    ''' element is missing, so reading code can tell "absent" apart from "present but empty".
    ''' </summary>
    Public Property cMod() As String
        Get
            Return Me._cMod
        End Get
        Set
            Me._cMod = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cModSpecified() As Boolean
        Get
            Return Me._cModSpecified
        End Get
        Set
            Me._cModSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Its flag is cCorDENATRANSpecified; the suffix is attached to the full property name, so the
    ''' serializer pairs them by that exact name.
    ''' </summary>
    Public Property cCorDENATRAN() As String
        Get
            Return Me._cCorDENATRAN
        End Get
        Set
            Me._cCorDENATRAN = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cCorDENATRANSpecified() As Boolean
        Get
            Return Me._cCorDENATRANSpecified
        End Get
        Set
            Me._cCorDENATRANSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' lota is plain text with no range or format check, so any value assigned here reaches the XML
    ''' unchanged once lotaSpecified is True.
    ''' </summary>
    Public Property lota() As String
        Get
            Return Me._lota
        End Get
        Set
            Me._lota = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property lotaSpecified() As Boolean
        Get
            Return Me._lotaSpecified
        End Get
        Set
            Me._lotaSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The last value has its own declared type, like tpOp, and it is emitted only while
    ''' tpRestSpecified is True.
    ''' </summary>
    Public Property tpRest() As TNFeInfNFeDetProdVeicProdTpRest
        Get
            Return Me._tpRest
        End Get
        Set
            Me._tpRest = value
        End Set
    End Property
    
    ''' <summary>
    ''' This is the last of the 24 flags the constructor clears. A value added to the class would
    ''' need a matching Specified property, marked XmlIgnore, to become optional in the same way.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpRestSpecified() As Boolean
        Get
            Return Me._tpRestSpecified
        End Get
        Set
            Me._tpRestSpecified = value
        End Set
    End Property
End Class
End Namespace
