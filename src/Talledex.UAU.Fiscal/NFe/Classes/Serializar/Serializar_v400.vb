' Maps one NF-e item and its COFINS tax groups onto classes that XmlSerializer reads and writes.
' Each value property has a Boolean partner named after it with the Specified suffix. By the
' XmlSerializer convention, that partner decides whether the value is written, and it is set when
' the value is read back. Constructors pre-create most child objects but leave every flag False,
' so a new instance emits no optional content until the caller fills a value and raises its flag.
' TNFeInfNFeDet holds the item, TNFeInfNFeDetImpostoCOFINS holds four alternative COFINS groups,
' and TNFeInfNFeDetImpostoCOFINSST stands apart.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

#Region "TNFeInfNFeDet"
    ''' <summary>
    ''' ComVisible False hides this type from COM clients of the assembly; the same attribute is
    ''' repeated on every class here, so each stays usable only from .NET code.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDet
        ''' <summary>
        ''' Every value field is paired with a Boolean flag, and the serializer reads that flag to
        ''' decide whether the value is written at all. A value that is set but whose flag stays
        ''' False is silently left out of the output.
        ''' </summary>
        Private _prod As TNFeInfNFeDetProd
        Private _prodSpecified As Boolean
        Private _imposto As TNFeInfNFeDetImposto
        Private _impostoSpecified As Boolean
        Private _impostoDevol As TNFeInfNFeDetImpostoDevol
        Private _impostoDevolSpecified As Boolean
        Private _infAdProd As String
        Private _infAdProdSpecified As Boolean
        ''' <summary>
        ''' Held as a String, so the serializer writes whatever text is stored without numeric
        ''' checks or formatting.
        ''' </summary>
        Private _nItem As String
        Private _nItemSpecified As Boolean
        Private _obsItem As TNFeInfNFeDetObsItem
        Private _obsItemSpecified As Boolean
        Private _vItem As String
        Private _vItemSpecified As Boolean
        ''' <summary>
        ''' Unlike the other object fields, this one is not created by the constructor, so it starts
        ''' as Nothing.
        ''' </summary>
        Private _DFeReferenciado As tDFeReferenciado
        Private _DFeReferenciadoSpecified As Boolean

        ''' <summary>
        ''' Creates prod, imposto, impostoDevol and obsItem up front so callers can assign nested
        ''' members without a null check, yet clears every flag so none of them is emitted by
        ''' default. The order of the assignments has no effect because every member is independent.
        ''' </summary>
        Public Sub New()
            ' The prod instance exists right away, but it is written only after prodSpecified is
            ' set to True.
            Me.prod = New TNFeInfNFeDetProd()
            Me.prodSpecified = False
            Me.imposto = New TNFeInfNFeDetImposto()
            Me.impostoSpecified = False
            Me.infAdProdSpecified = False
            Me.impostoDevol = New TNFeInfNFeDetImpostoDevol()
            Me.impostoDevolSpecified = False
            Me.nItemSpecified = False
            Me.obsItemSpecified = False
            ' Allocated after its flag is cleared; the order does not matter because the flag and
            ' the object are separate fields.
            Me.obsItem = New TNFeInfNFeDetObsItem()
            Me.vItemSpecified = False
            ' Only the flag is cleared here; DFeReferenciado itself stays Nothing, so a caller
            ' must assign an instance before filling its fields.
            Me.DFeReferenciadoSpecified = False
        End Sub

        ''' <summary>
        ''' Plain get and set with no validation; replacing the object does not change
        ''' prodSpecified.
        ''' </summary>
        Public Property prod() As TNFeInfNFeDetProd
            Get
                Return Me._prod
            End Get
            Set(value As TNFeInfNFeDetProd)
                Me._prod = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML while the serializer still uses it to
        ''' gate prod. For example, with the flag False the det output has no prod element, and with
        ''' it True the prod element is written.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property prodSpecified() As Boolean
            Get
                Return Me._prodSpecified
            End Get
            Set(value As Boolean)
                Me._prodSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the instance created in the constructor unless a caller replaced it; assigning
        ''' Nothing here is not prevented.
        ''' </summary>
        Public Property imposto() As TNFeInfNFeDetImposto
            Get
                Return Me._imposto
            End Get
            Set(value As TNFeInfNFeDetImposto)
                Me._imposto = value
            End Set
        End Property

        ''' <summary>
        ''' Gates imposto in the same way that prodSpecified gates prod; deserialization sets it to
        ''' True when an imposto element is present.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property impostoSpecified() As Boolean
            Get
                Return Me._impostoSpecified
            End Get
            Set(value As Boolean)
                Me._impostoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Pre-created by the constructor like imposto, and emitted only when impostoDevolSpecified
        ''' is True.
        ''' </summary>
        Public Property impostoDevol() As TNFeInfNFeDetImpostoDevol
            Get
                Return Me._impostoDevol
            End Get
            Set(value As TNFeInfNFeDetImpostoDevol)
                Me._impostoDevol = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of impostoSpecified, so both groups can be emitted, or neither, depending on
        ''' the two flags.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property impostoDevolSpecified() As Boolean
            Get
                Return Me._impostoDevolSpecified
            End Get
            Set(value As Boolean)
                Me._impostoDevolSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Text is stored and written unchanged; the constructor leaves it as Nothing.
        ''' </summary>
        Public Property infAdProd() As String
            Get
                Return Me._infAdProd
            End Get
            Set(value As String)
                Me._infAdProd = value
            End Set
        End Property

        ''' <summary>
        ''' Must be raised together with a value for infAdProd to reach the output.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property infAdProdSpecified() As Boolean
            Get
                Return Me._infAdProdSpecified
            End Get
            Set(value As Boolean)
                Me._infAdProdSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlAttribute writes this value as an attribute of the item element rather than as a
        ''' child element. For example, nItem "1" with nItemSpecified True gives det nItem="1".
        ''' </summary>
        <XmlAttributeAttribute()>
        Public Property nItem() As String
            Get
                Return Me._nItem
            End Get
            Set(value As String)
                Me._nItem = value
            End Set
        End Property

        ''' <summary>
        ''' The Specified convention also applies to attributes: with this flag False the nItem
        ''' attribute is omitted even when the value is set.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property nItemSpecified() As Boolean
            Get
                Return Me._nItemSpecified
            End Get
            Set(value As Boolean)
                Me._nItemSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The instance exists from construction, but no obsItem element is produced until
        ''' obsItemSpecified is True.
        ''' </summary>
        Public Property obsItem() As TNFeInfNFeDetObsItem
            Get
                Return Me._obsItem
            End Get
            Set(value As TNFeInfNFeDetObsItem)
                Me._obsItem = value
            End Set
        End Property

        ''' <summary>
        ''' Set to True by the serializer when an obsItem element is read, which lets callers tell a
        ''' missing group from an empty one.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property obsItemSpecified() As Boolean
            Get
                Return Me._obsItemSpecified
            End Get
            Set(value As Boolean)
                Me._obsItemSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A String, so any decimal format the caller chooses is written as is.
        ''' </summary>
        Public Property vItem() As String
            Get
                Return Me._vItem
            End Get
            Set(value As String)
                Me._vItem = value
            End Set
        End Property

        ''' <summary>
        ''' Controls whether vItem is written; False after construction.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property vItemSpecified() As Boolean
            Get
                Return Me._vItemSpecified
            End Get
            Set(value As Boolean)
                Me._vItemSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Accesses the field without the Me prefix, which behaves the same as the other
        ''' properties.
        ''' </summary>
        Public Property DFeReferenciado() As tDFeReferenciado
            Get
                Return _DFeReferenciado
            End Get
            Set(value As tDFeReferenciado)
                _DFeReferenciado = value
            End Set
        End Property

        ''' <summary>
        ''' Becomes True on deserialization only when the matching element appears in the input.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property DFeReferenciadoSpecified() As Boolean
            Get
                Return _DFeReferenciadoSpecified
            End Get
            Set(value As Boolean)
                _DFeReferenciadoSpecified = value
            End Set
        End Property
    End Class

#End Region

#Region "TNFeInfNFeDetImpostoCOFINS"
    ''' <summary>
    ''' Holds the four COFINS groups side by side, each created by the constructor with its own
    ''' flag. The flags are independent and the class does not limit how many are True, so the
    ''' caller chooses which group is emitted by raising its flag.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetImpostoCOFINS
        ''' <summary>
        ''' Each group type has a flag of its own, and every one of them is cleared in the
        ''' constructor.
        ''' </summary>
        Private _COFINSAliq As TNFeInfNFeDetImpostoCOFINSCOFINSAliq
        Private _COFINSAliqSpecified As Boolean
        Private _COFINSNT As TNFeInfNFeDetImpostoCOFINSCOFINSNT
        Private _COFINSNTSpecified As Boolean
        Private _COFINSOutr As TNFeInfNFeDetImpostoCOFINSCOFINSOutr
        Private _COFINSOutrSpecified As Boolean
        Private _COFINSQtde As TNFeInfNFeDetImpostoCOFINSCOFINSQtde
        Private _COFINSQtdeSpecified As Boolean

        ''' <summary>
        ''' Creates all four groups first and then clears all four flags, so any group can be filled
        ''' right away while nothing is emitted yet.
        ''' </summary>
        Public Sub New()
            Me.COFINSAliq = New TNFeInfNFeDetImpostoCOFINSCOFINSAliq()
            Me.COFINSNT = New TNFeInfNFeDetImpostoCOFINSCOFINSNT()
            Me.COFINSOutr = New TNFeInfNFeDetImpostoCOFINSCOFINSOutr()
            Me.COFINSQtde = New TNFeInfNFeDetImpostoCOFINSCOFINSQtde()
            ' Clearing the flags after the objects are created keeps the new instance free of
            ' output even though every child exists.
            Me.COFINSAliqSpecified = False
            Me.COFINSNTSpecified = False
            Me.COFINSOutrSpecified = False
            Me.COFINSQtdeSpecified = False
        End Sub

        ''' <summary>
        ''' Replacing this object leaves COFINSAliqSpecified as it was.
        ''' </summary>
        Public Property COFINSAliq() As TNFeInfNFeDetImpostoCOFINSCOFINSAliq
            Get
                Return Me._COFINSAliq
            End Get
            Set(value As TNFeInfNFeDetImpostoCOFINSCOFINSAliq)
                Me._COFINSAliq = value
            End Set
        End Property

        ''' <summary>
        ''' For example, with only this flag True, only the COFINSAliq element is written inside
        ''' COFINS.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property COFINSAliqSpecified() As Boolean
            Get
                Return Me._COFINSAliqSpecified
            End Get
            Set(value As Boolean)
                Me._COFINSAliqSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The group carries only its CST member, as the TNFeInfNFeDetImpostoCOFINSCOFINSNT class
        ''' below shows.
        ''' </summary>
        Public Property COFINSNT() As TNFeInfNFeDetImpostoCOFINSCOFINSNT
            Get
                Return Me._COFINSNT
            End Get
            Set(value As TNFeInfNFeDetImpostoCOFINSCOFINSNT)
                Me._COFINSNT = value
            End Set
        End Property

        ''' <summary>
        ''' Gates COFINSNT; deserialization raises it only if that element is present.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property COFINSNTSpecified() As Boolean
            Get
                Return Me._COFINSNTSpecified
            End Get
            Set(value As Boolean)
                Me._COFINSNTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The broadest group, with both the value-and-rate and the quantity-and-unit-value fields
        ''' available.
        ''' </summary>
        Public Property COFINSOutr() As TNFeInfNFeDetImpostoCOFINSCOFINSOutr
            Get
                Return Me._COFINSOutr
            End Get
            Set(value As TNFeInfNFeDetImpostoCOFINSCOFINSOutr)
                Me._COFINSOutr = value
            End Set
        End Property

        ''' <summary>
        ''' Controls whether COFINSOutr is written; it starts False.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property COFINSOutrSpecified() As Boolean
            Get
                Return Me._COFINSOutrSpecified
            End Get
            Set(value As Boolean)
                Me._COFINSOutrSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The quantity-based group, without vBC or pCOFINS.
        ''' </summary>
        Public Property COFINSQtde() As TNFeInfNFeDetImpostoCOFINSCOFINSQtde
            Get
                Return Me._COFINSQtde
            End Get
            Set(value As TNFeInfNFeDetImpostoCOFINSCOFINSQtde)
                Me._COFINSQtde = value
            End Set
        End Property

        ''' <summary>
        ''' Gates COFINSQtde in the same way as the other group flags.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property COFINSQtdeSpecified() As Boolean
            Get
                Return Me._COFINSQtdeSpecified
            End Get
            Set(value As Boolean)
                Me._COFINSQtdeSpecified = value
            End Set
        End Property
    End Class
#End Region

#Region "TNFeInfNFeDetImpostoCOFINSCOFINSAliq"
    ''' <summary>
    ''' A base-and-rate group: vBC, pCOFINS and vCOFINS are strings, and each is emitted only when
    ''' its own flag is True.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetImpostoCOFINSCOFINSAliq
        Private _CST As TNFeInfNFeDetImpostoCOFINSCOFINSAliqCST
        Private _CSTSpecified As Boolean
        ''' <summary>
        ''' The monetary and rate fields are Strings, so the serializer writes the stored text
        ''' unchanged. For example, "100.00" and "100,00" both appear exactly as given.
        ''' </summary>
        Private _vBC As String
        Private _vBCSpecified As Boolean
        Private _pCOFINS As String
        Private _pCOFINSSpecified As Boolean
        Private _vCOFINS As String
        Private _vCOFINSSpecified As Boolean

        ''' <summary>
        ''' Clears the four flags and does not assign CST, so CST keeps the default value of its
        ''' type until it is set.
        ''' </summary>
        Public Sub New()
            Me.CSTSpecified = False
            Me.vBCSpecified = False
            Me.pCOFINSSpecified = False
            Me.vCOFINSSpecified = False
        End Sub

        ''' <summary>
        ''' Writing CST also requires CSTSpecified to be True.
        ''' </summary>
        Public Property CST() As TNFeInfNFeDetImpostoCOFINSCOFINSAliqCST
            Get
                Return Me._CST
            End Get
            Set(value As TNFeInfNFeDetImpostoCOFINSCOFINSAliqCST)
                Me._CST = value
            End Set
        End Property

        ''' <summary>
        ''' Without this flag the CST element is omitted even after a CST value has been assigned.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored without parsing or rounding; the caller is responsible for the text format.
        ''' </summary>
        Public Property vBC() As String
            Get
                Return Me._vBC
            End Get
            Set(value As String)
                Me._vBC = value
            End Set
        End Property

        ''' <summary>
        ''' Set by the serializer when a vBC element is read.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property vBCSpecified() As Boolean
            Get
                Return Me._vBCSpecified
            End Get
            Set(value As Boolean)
                Me._vBCSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The rate is held as text, in the same way as vBC.
        ''' </summary>
        Public Property pCOFINS() As String
            Get
                Return Me._pCOFINS
            End Get
            Set(value As String)
                Me._pCOFINS = value
            End Set
        End Property

        ''' <summary>
        ''' Gates pCOFINS and is independent of the other flags.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property pCOFINSSpecified() As Boolean
            Get
                Return Me._pCOFINSSpecified
            End Get
            Set(value As Boolean)
                Me._pCOFINSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as given; nothing checks it against vBC multiplied by pCOFINS.
        ''' </summary>
        Public Property vCOFINS() As String
            Get
                Return Me._vCOFINS
            End Get
            Set(value As String)
                Me._vCOFINS = value
            End Set
        End Property

        ''' <summary>
        ''' When False, vCOFINS is omitted even if a value is stored.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property vCOFINSSpecified() As Boolean
            Get
                Return Me._vCOFINSSpecified
            End Get
            Set(value As Boolean)
                Me._vCOFINSSpecified = value
            End Set
        End Property
    End Class
#End Region

#Region "TNFeInfNFeDetImpostoCOFINSCOFINSNT"
    ''' <summary>
    ''' The smallest group, with a single CST member and its flag.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetImpostoCOFINSCOFINSNT
        Private _CST As TNFeInfNFeDetImpostoCOFINSCOFINSNTCST
        Private _CSTSpecified As Boolean

        ''' <summary>
        ''' Only the flag is cleared; CST keeps the default value of its type.
        ''' </summary>
        Public Sub New()
            Me.CSTSpecified = False
        End Sub

        ''' <summary>
        ''' Emitted only when CSTSpecified is True.
        ''' </summary>
        Public Property CST() As TNFeInfNFeDetImpostoCOFINSCOFINSNTCST
            Get
                Return Me._CST
            End Get
            Set(value As TNFeInfNFeDetImpostoCOFINSCOFINSNTCST)
                Me._CST = value
            End Set
        End Property

        ''' <summary>
        ''' Deserialization raises this flag when CST is present in the input.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property
    End Class
#End Region

#Region "TNFeInfNFeDetImpostoCOFINSCOFINSOutr"
    ''' <summary>
    ''' Combines the base-and-rate fields of COFINSAliq with the quantity fields of COFINSQtde;
    ''' every one has its own flag, and nothing here requires either set to be filled.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetImpostoCOFINSCOFINSOutr
        Private _CST As TNFeInfNFeDetImpostoCOFINSCOFINSOutrCST
        Private _CSTSpecified As Boolean
        Private _vBC As String
        Private _vBCSpecified As Boolean
        Private _pCOFINS As String
        Private _pCOFINSSpecified As Boolean
        Private _qBCProd As String
        Private _qBCProdSpecified As Boolean
        Private _vAliqProd As String
        Private _vAliqProdSpecified As Boolean
        Private _vCOFINS As String
        Private _vCOFINSSpecified As Boolean

        ''' <summary>
        ''' Clears all six flags, in an order different from the field declarations, which has no
        ''' effect since each flag is independent.
        ''' </summary>
        Public Sub New()
            Me.CSTSpecified = False
            Me.pCOFINSSpecified = False
            Me.qBCProdSpecified = False
            Me.vAliqProdSpecified = False
            Me.vBCSpecified = False
            Me.vCOFINSSpecified = False
        End Sub

        ''' <summary>
        ''' The type is specific to this group and differs from the CST types of the other groups.
        ''' </summary>
        Public Property CST() As TNFeInfNFeDetImpostoCOFINSCOFINSOutrCST
            Get
                Return Me._CST
            End Get
            Set(value As TNFeInfNFeDetImpostoCOFINSCOFINSOutrCST)
                Me._CST = value
            End Set
        End Property

        ''' <summary>
        ''' Gates CST in this group.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Base value as text; it is written only with vBCSpecified True.
        ''' </summary>
        Public Property vBC() As String
            Get
                Return Me._vBC
            End Get
            Set(value As String)
                Me._vBC = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of qBCProdSpecified, so both calculation styles can be emitted together.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property vBCSpecified() As Boolean
            Get
                Return Me._vBCSpecified
            End Get
            Set(value As Boolean)
                Me._vBCSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored and written as text.
        ''' </summary>
        Public Property pCOFINS() As String
            Get
                Return Me._pCOFINS
            End Get
            Set(value As String)
                Me._pCOFINS = value
            End Set
        End Property

        ''' <summary>
        ''' Controls whether pCOFINS is written.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property pCOFINSSpecified() As Boolean
            Get
                Return Me._pCOFINSSpecified
            End Get
            Set(value As Boolean)
                Me._pCOFINSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The quantity basis as text; it is used together with vAliqProd.
        ''' </summary>
        Public Property qBCProd() As String
            Get
                Return Me._qBCProd
            End Get
            Set(value As String)
                Me._qBCProd = value
            End Set
        End Property

        ''' <summary>
        ''' Gates qBCProd; it is raised on deserialization when the element exists.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property qBCProdSpecified() As Boolean
            Get
                Return Me._qBCProdSpecified
            End Get
            Set(value As Boolean)
                Me._qBCProdSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The amount per unit, stored as text.
        ''' </summary>
        Public Property vAliqProd() As String
            Get
                Return Me._vAliqProd
            End Get
            Set(value As String)
                Me._vAliqProd = value
            End Set
        End Property

        ''' <summary>
        ''' Controls vAliqProd independently of qBCProdSpecified.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property vAliqProdSpecified() As Boolean
            Get
                Return Me._vAliqProdSpecified
            End Get
            Set(value As Boolean)
                Me._vAliqProdSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The resulting tax value, held as given without recalculation.
        ''' </summary>
        Public Property vCOFINS() As String
            Get
                Return Me._vCOFINS
            End Get
            Set(value As String)
                Me._vCOFINS = value
            End Set
        End Property

        ''' <summary>
        ''' When this flag is False, vCOFINS is not written.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property vCOFINSSpecified() As Boolean
            Get
                Return Me._vCOFINSSpecified
            End Get
            Set(value As Boolean)
                Me._vCOFINSSpecified = value
            End Set
        End Property
    End Class
#End Region

#Region "TNFeInfNFeDetImpostoCOFINSCOFINSQtde"
    ''' <summary>
    ''' The quantity-based group: CST, qBCProd, vAliqProd and vCOFINS, each with its own flag.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetImpostoCOFINSCOFINSQtde
        Private _CST As TNFeInfNFeDetImpostoCOFINSCOFINSQtdeCST
        Private _CSTSpecified As Boolean
        Private _qBCProd As String
        Private _qBCProdSpecified As Boolean
        Private _vAliqProd As String
        Private _vAliqProdSpecified As Boolean
        Private _vCOFINS As String
        Private _vCOFINSSpecified As Boolean

        ''' <summary>
        ''' Clears the four flags; CST keeps the default value of its type.
        ''' </summary>
        Public Sub New()
            Me.CSTSpecified = False
            Me.qBCProdSpecified = False
            Me.vAliqProdSpecified = False
            Me.vCOFINSSpecified = False
        End Sub

        ''' <summary>
        ''' This group has its own CST type.
        ''' </summary>
        Public Property CST() As TNFeInfNFeDetImpostoCOFINSCOFINSQtdeCST
            Get
                Return Me._CST
            End Get
            Set(value As TNFeInfNFeDetImpostoCOFINSCOFINSQtdeCST)
                Me._CST = value
            End Set
        End Property

        ''' <summary>
        ''' Gates CST for the quantity group.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Quantity as text; nothing checks it against vAliqProd or vCOFINS.
        ''' </summary>
        Public Property qBCProd() As String
            Get
                Return Me._qBCProd
            End Get
            Set(value As String)
                Me._qBCProd = value
            End Set
        End Property

        ''' <summary>
        ''' Controls whether qBCProd is written.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property qBCProdSpecified() As Boolean
            Get
                Return Me._qBCProdSpecified
            End Get
            Set(value As Boolean)
                Me._qBCProdSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored without conversion.
        ''' </summary>
        Public Property vAliqProd() As String
            Get
                Return Me._vAliqProd
            End Get
            Set(value As String)
                Me._vAliqProd = value
            End Set
        End Property

        ''' <summary>
        ''' Set by the serializer when vAliqProd is read.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property vAliqProdSpecified() As Boolean
            Get
                Return Me._vAliqProdSpecified
            End Get
            Set(value As Boolean)
                Me._vAliqProdSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as stored, only when vCOFINSSpecified is True.
        ''' </summary>
        Public Property vCOFINS() As String
            Get
                Return Me._vCOFINS
            End Get
            Set(value As String)
                Me._vCOFINS = value
            End Set
        End Property

        ''' <summary>
        ''' False after construction, so vCOFINS stays out until raised.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property vCOFINSSpecified() As Boolean
            Get
                Return Me._vCOFINSSpecified
            End Get
            Set(value As Boolean)
                Me._vCOFINSSpecified = value
            End Set
        End Property
    End Class
#End Region

#Region "TNFeInfNFeDetImpostoCOFINSST"
    ''' <summary>
    ''' Unlike the other COFINS groups it has no CST member but adds indSomaCOFINSST. It is not a
    ''' member of TNFeInfNFeDetImpostoCOFINS, so it is attached elsewhere.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetImpostoCOFINSST
        Private _vBC As String
        Private _vBCSpecified As Boolean
        Private _pCOFINS As String
        Private _pCOFINSSpecified As Boolean
        Private _qBCProd As String
        Private _qBCProdSpecified As Boolean
        Private _vAliqProd As String
        Private _vAliqProdSpecified As Boolean
        Private _vCOFINS As String
        Private _vCOFINSSpecified As Boolean
        ''' <summary>
        ''' Its type is TNFeInfNFeDetImpostoIndSomaCOFINSST, and it is written only when its flag is
        ''' True.
        ''' </summary>
        Private _indSomaCOFINSST As TNFeInfNFeDetImpostoIndSomaCOFINSST
        Private _indSomaCOFINSSTSpecified As Boolean

        ''' <summary>
        ''' Clears all six flags; indSomaCOFINSST is not assigned and keeps the default value of its
        ''' type.
        ''' </summary>
        Public Sub New()
            Me.pCOFINSSpecified = False
            Me.qBCProdSpecified = False
            Me.vAliqProdSpecified = False
            Me.vBCSpecified = False
            Me.vCOFINSSpecified = False
            Me.indSomaCOFINSSTSpecified = False
        End Sub

        ''' <summary>
        ''' Base value as text, gated by vBCSpecified.
        ''' </summary>
        Public Property vBC() As String
            Get
                Return Me._vBC
            End Get
            Set(value As String)
                Me._vBC = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of the quantity flags in this class.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property vBCSpecified() As Boolean
            Get
                Return Me._vBCSpecified
            End Get
            Set(value As Boolean)
                Me._vBCSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The rate as text, emitted only with pCOFINSSpecified True.
        ''' </summary>
        Public Property pCOFINS() As String
            Get
                Return Me._pCOFINS
            End Get
            Set(value As String)
                Me._pCOFINS = value
            End Set
        End Property

        ''' <summary>
        ''' Controls pCOFINS output.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property pCOFINSSpecified() As Boolean
            Get
                Return Me._pCOFINSSpecified
            End Get
            Set(value As Boolean)
                Me._pCOFINSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Quantity basis as text.
        ''' </summary>
        Public Property qBCProd() As String
            Get
                Return Me._qBCProd
            End Get
            Set(value As String)
                Me._qBCProd = value
            End Set
        End Property

        ''' <summary>
        ''' Gates qBCProd and is raised on deserialization when the element appears.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property qBCProdSpecified() As Boolean
            Get
                Return Me._qBCProdSpecified
            End Get
            Set(value As Boolean)
                Me._qBCProdSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The amount per unit as text.
        ''' </summary>
        Public Property vAliqProd() As String
            Get
                Return Me._vAliqProd
            End Get
            Set(value As String)
                Me._vAliqProd = value
            End Set
        End Property

        ''' <summary>
        ''' Controls vAliqProd output.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property vAliqProdSpecified() As Boolean
            Get
                Return Me._vAliqProdSpecified
            End Get
            Set(value As Boolean)
                Me._vAliqProdSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as given; nothing recalculates it from the other fields.
        ''' </summary>
        Public Property vCOFINS() As String
            Get
                Return Me._vCOFINS
            End Get
            Set(value As String)
                Me._vCOFINS = value
            End Set
        End Property

        ''' <summary>
        ''' When False, vCOFINS is omitted.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property vCOFINSSpecified() As Boolean
            Get
                Return Me._vCOFINSSpecified
            End Get
            Set(value As Boolean)
                Me._vCOFINSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Plain get and set; a value assigned here is ignored by the serializer until
        ''' indSomaCOFINSSTSpecified is True.
        ''' </summary>
        Public Property indSomaCOFINSST() As TNFeInfNFeDetImpostoIndSomaCOFINSST
            Get
                Return Me._indSomaCOFINSST
            End Get
            Set(value As TNFeInfNFeDetImpostoIndSomaCOFINSST)
                Me._indSomaCOFINSST = value
            End Set
        End Property

        ''' <summary>
        ''' The last flag in the class; for example, with it False the indSomaCOFINSST element is
        ''' absent from the output whatever value is stored.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property indSomaCOFINSSTSpecified() As Boolean
            Get
                Return Me._indSomaCOFINSSTSpecified
            End Get
            Set(value As Boolean)
                Me._indSomaCOFINSSTSpecified = value
            End Set
        End Property
    End Class
#End Region

End Namespace
