' Holds two tax groups of an invoice item, ISSQN and PIS as the types are named, as plain objects
' that XmlSerializer turns into XML and reads back. A caller creates the objects, assigns values,
' and switches on the matching Specified flag for each element it wants written. The serializer
' then walks the properties in declaration order and emits a member only when its flag is True.
' The PIS object owns four sub-blocks with their own outer flags, and each sub-block has flags for
' its fields, so an amount reaches the XML only when both levels are switched on. Nothing here
' validates or calculates; the classes only store what callers hand them.
Namespace NFe.Classes.Serializar
''NOVAS TABELAS 30-08-16
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TNFeInfNFeDetImpostoISSQN
    ''' <summary>
    ''' Each value below is paired with a Boolean property of the same name plus the Specified
    ''' suffix. XmlSerializer writes the value's element only while that flag is True. Values and
    ''' flags are set separately, so assigning a value alone never puts it into the XML. Amounts and
    ''' rates are kept as String, so the serializer writes exactly the text assigned, and any
    ''' decimal formatting must be done before assignment.
    ''' </summary>
    Private _vBC As String
    ''' <summary>
    ''' Boolean fields already start False in .NET, so the constructor's assignments restate the
    ''' default. The serializer reads each flag through its public property, not through this
    ''' backing field.
    ''' </summary>
    Private _vBCSpecified As Boolean
    Private _vAliq As String
    Private _vAliqSpecified As Boolean
    Private _vISSQN As String
    Private _vISSQNSpecified As Boolean
    ''' <summary>
    ''' Codes are held as String, so leading zeros that the caller supplies reach the XML unchanged
    ''' instead of being dropped as a number would drop them.
    ''' </summary>
    Private _cMunFG As String
    Private _cMunFGSpecified As Boolean
    Private _cListServ As String
    Private _cListServSpecified As Boolean
    Private _cSitTrib As TNFeInfNFeDetImpostoISSQNCSitTrib
    Private cSitTribSpecifiedValue As Boolean
    Private _vDeducao As String
    Private _vDeducaoSpecified As Boolean
    Private _vOutro As String
    Private _vOutroSpecified As Boolean
    Private _vDescIncond As String
    Private _vDescIncondSpecified As Boolean
    Private _vDescCond As String
    Private _vDescCondSpecified As Boolean
    Private _vISSRet As String
    Private _vISSRetSpecified As Boolean
    Private _indISS As TNFeInfNFeDetImpostoISSQNIndISS
    Private _indISSSpecified As Boolean
    Private _cServico As String
    Private _cServicoSpecified As Boolean
    Private _cMun As String
    Private _cMunSpecified As Boolean
    ''' <summary>
    ''' This code is typed as Tpais rather than String. Its XML text therefore comes from how that
    ''' type serializes, not from text the caller formats.
    ''' </summary>
    Private _cPais As Tpais
    Private _cPaisSpecified As Boolean
    Private _nProcesso As String
    Private _nProcessoSpecified As Boolean
    Private _indIncentivo As TNFeInfNFeDetImpostoISSQNIndIncentivo
    Private _indIncentivoSpecified As Boolean

    ''' <summary>
    ''' Every optional element starts out omitted, and the caller turns on only the ones that apply
    ''' to the item. A pair added to this class should start False here too, so existing callers
    ''' keep producing the same XML.
    ''' </summary>
    Sub New()
        ' The flags are set through the public properties rather than the fields. A property that
        ' later gains logic in its setter would therefore also run here.
        Me.vBCSpecified = False
        Me.vAliqSpecified = False
        Me.vISSQNSpecified = False
        Me.cMunFGSpecified = False
        Me.cListServSpecified = False
        Me.cSitTribSpecified = False
        Me.vDeducaoSpecified = False
        Me.vOutroSpecified = False
        Me.vDescIncondSpecified = False
        Me.vDescCondSpecified = False
        Me.vISSRetSpecified = False
        Me.indISSSpecified = False
        Me.cServicoSpecified = False
        Me.cMunSpecified = False
        Me.cPaisSpecified = False
        Me.nProcessoSpecified = False
        Me.indIncentivoSpecified = False
    End Sub
    ''' <summary>
    ''' No Order is given on any property, so XmlSerializer writes elements in the order the
    ''' properties are declared. Moving or inserting a property changes the element sequence in the
    ''' output.
    ''' </summary>
    Public Property vBC() As String
        Get
            Return Me._vBC
        End Get
        Set(value As String)
            ' No trimming or format check is done. An empty string with vBCSpecified True still
            ' produces an empty vBC element, because only Nothing is skipped.
            Me._vBC = value
        End Set
    End Property
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. Without it the serializer would also emit a
    ''' vBCSpecified element next to vBC.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore>
    Public Property vBCSpecified() As Boolean
        Get
            Return Me._vBCSpecified
        End Get
        Set(value As Boolean)
            ' Setting this to True while vBC is still Nothing writes nothing, because
            ' XmlSerializer omits a null string member. A non-null value and a True flag are both
            ' needed.
            Me._vBCSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' Because the text is written verbatim, a rate assigned as 5.00 appears as 5.00 and one
    ''' assigned as 5 appears as 5. If the caller builds the string with a comma as the decimal
    ''' separator, the comma goes into the XML as is.
    ''' </summary>
    Public Property vAliq() As String
        Get
            Return Me._vAliq
        End Get
        Set(value As String)
            Me._vAliq = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vAliqSpecified() As Boolean
        Get
            ' When XmlSerializer reads a document back into this class, it sets a Specified flag
            ' True for each element it finds. After a round trip, the flags report which elements
            ' were present.
            Return Me._vAliqSpecified
        End Get
        Set(value As Boolean)
            Me._vAliqSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing here ties vISSQN to vBC and vAliq. With vBC 100.00 and vAliq 5.00, the caller must
    ''' assign 5.00 here itself, since no property computes it.
    ''' </summary>
    Public Property vISSQN() As String
        Get
            Return Me._vISSQN
        End Get
        Set(value As String)
            Me._vISSQN = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vISSQNSpecified() As Boolean
        Get
            Return Me._vISSQNSpecified
        End Get
        Set(value As Boolean)
            Me._vISSQNSpecified = value
        End Set
    End Property
    Public Property cMunFG() As String
        Get
            Return Me._cMunFG
        End Get
        Set(value As String)
            Me._cMunFG = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property cMunFGSpecified() As Boolean
        Get
            Return Me._cMunFGSpecified
        End Get
        Set(value As Boolean)
            Me._cMunFGSpecified = value
        End Set
    End Property
    Public Property cListServ() As String
        Get
            Return Me._cListServ
        End Get
        Set(value As String)
            Me._cListServ = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property cListServSpecified() As Boolean
        Get
            Return Me._cListServSpecified
        End Get
        Set(value As Boolean)
            Me._cListServSpecified = value
        End Set
    End Property
    Public Property cSitTrib() As TNFeInfNFeDetImpostoISSQNCSitTrib
        Get
            Return Me._cSitTrib
        End Get
        Set(value As TNFeInfNFeDetImpostoISSQNCSitTrib)
            Me._cSitTrib = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property cSitTribSpecified() As Boolean
        Get
            Return Nothing
        End Get
        Set(value As Boolean)
            cSitTribSpecifiedValue = value
        End Set
    End Property
    ''' <summary>
    ''' vDeducao, vOutro, vDescIncond, vDescCond and vISSRet are independent strings with
    ''' independent flags. Setting one does not switch on or check any other.
    ''' </summary>
    Public Property vDeducao() As String
        Get
            Return Me._vDeducao
        End Get
        Set(value As String)
            Me._vDeducao = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vDeducaoSpecified() As Boolean
        Get
            Return Me._vDeducaoSpecified
        End Get
        Set(value As Boolean)
            Me._vDeducaoSpecified = value
        End Set
    End Property
    Public Property vOutro() As String
        Get
            Return Me._vOutro
        End Get
        Set(value As String)
            Me._vOutro = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vOutroSpecified() As Boolean
        Get
            Return Me._vOutroSpecified
        End Get
        Set(value As Boolean)
            Me._vOutroSpecified = value
        End Set
    End Property
    Public Property vDescIncond() As String
        Get
            Return Me._vDescIncond
        End Get
        Set(value As String)
            Me._vDescIncond = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vDescIncondSpecified() As Boolean
        Get
            Return Me._vDescIncondSpecified
        End Get
        Set(value As Boolean)
            Me._vDescIncondSpecified = value
        End Set
    End Property
    Public Property vDescCond() As String
        Get
            Return Me._vDescCond
        End Get
        Set(value As String)
            Me._vDescCond = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vDescCondSpecified() As Boolean
        Get
            Return Me._vDescCondSpecified
        End Get
        Set(value As Boolean)
            Me._vDescCondSpecified = value
        End Set
    End Property
    Public Property vISSRet() As String
        Get
            Return Me._vISSRet
        End Get
        Set(value As String)
            Me._vISSRet = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vISSRetSpecified() As Boolean
        Get
            Return Me._vISSRetSpecified
        End Get
        Set(value As Boolean)
            Me._vISSRetSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' An enum field that is never assigned holds the type's zero value, and that value is what
    ''' gets written if indISSSpecified is set to True.
    ''' </summary>
    Public Property indISS() As TNFeInfNFeDetImpostoISSQNIndISS
        Get
            Return Me._indISS
        End Get
        Set(value As TNFeInfNFeDetImpostoISSQNIndISS)
            Me._indISS = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property indISSSpecified() As Boolean
        Get
            Return Me._indISSSpecified
        End Get
        Set(value As Boolean)
            Me._indISSSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' cServico, cMun and nProcesso follow the same String-plus-flag rule as the amounts, so their
    ''' text is written exactly as assigned.
    ''' </summary>
    Public Property cServico() As String
        Get
            Return Me._cServico
        End Get
        Set(value As String)
            Me._cServico = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property cServicoSpecified() As Boolean
        Get
            Return Me._cServicoSpecified
        End Get
        Set(value As Boolean)
            Me._cServicoSpecified = value
        End Set
    End Property
    Public Property cMun() As String
        Get
            Return Me._cMun
        End Get
        Set(value As String)
            Me._cMun = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property cMunSpecified() As Boolean
        Get
            Return Me._cMunSpecified
        End Get
        Set(value As Boolean)
            Me._cMunSpecified = value
        End Set
    End Property
    Public Property cPais() As Tpais
        Get
            Return Me._cPais
        End Get
        Set(value As Tpais)
            Me._cPais = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property cPaisSpecified() As Boolean
        Get
            Return Me._cPaisSpecified
        End Get
        Set(value As Boolean)
            Me._cPaisSpecified = value
        End Set
    End Property
    Public Property nProcesso() As String
        Get
            Return Me._nProcesso
        End Get
        Set(value As String)
            Me._nProcesso = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property nProcessoSpecified() As Boolean
        Get
            Return Me._nProcessoSpecified
        End Get
        Set(value As Boolean)
            Me._nProcessoSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' Like indISS, an unassigned indIncentivo holds its enum's zero value. That value is written
    ''' as soon as indIncentivoSpecified is True.
    ''' </summary>
    Public Property indIncentivo() As TNFeInfNFeDetImpostoISSQNIndIncentivo
        Get
            Return Me._indIncentivo
        End Get
        Set(value As TNFeInfNFeDetImpostoISSQNIndIncentivo)
            Me._indIncentivo = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property indIncentivoSpecified() As Boolean
        Get
            Return Me._indIncentivoSpecified
        End Get
        Set(value As Boolean)
            Me._indIncentivoSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Which of the four sub-blocks appear in the XML is decided only by their Specified flags. Nothing
''' in this class stops more than one flag from being True, and in that case every flagged block is
''' written.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TNFeInfNFeDetImpostoPIS
    ''' <summary>
    ''' Each field holds the sub-block object the caller fills. Replacing it through the property
    ''' swaps the whole block, and setting it to Nothing leaves that element out even while its flag
    ''' is True.
    ''' </summary>
    Private _PISAliq As TNFeInfNFeDetImpostoPISPISAliq
    Private _PISAliqSpecified As Boolean
    Private _PISNT As TNFeInfNFeDetImpostoPISPISNT
    Private _PISNTSpecified As Boolean
    Private _PISOutr As TNFeInfNFeDetImpostoPISPISOutr
    Private _PISOutrSpecified As Boolean
    Private _PISQtde As TNFeInfNFeDetImpostoPISPISQtde
    Private _PISQtdeSpecified As Boolean

    ''' <summary>
    ''' All four sub-blocks are created up front so callers can fill their fields without null
    ''' checks. An instance whose flag stays False is left out of the XML whatever it contains.
    ''' </summary>
    Sub New()
        Me.PISAliq = New TNFeInfNFeDetImpostoPISPISAliq()
        Me.PISNT = New TNFeInfNFeDetImpostoPISPISNT()
        Me.PISOutr = New TNFeInfNFeDetImpostoPISPISOutr()
        Me.PISQtde = New TNFeInfNFeDetImpostoPISPISQtde()
        ' The flags are cleared after the objects exist. A fresh instance therefore serializes to
        ' a PIS element with no children until a caller switches on a block.
        Me.PISAliqSpecified = False
        Me.PISNTSpecified = False
        Me.PISOutrSpecified = False
        Me.PISQtdeSpecified = False
    End Sub

    Public Property PISAliq() As TNFeInfNFeDetImpostoPISPISAliq
        Get
            Return Me._PISAliq
        End Get
        Set(value As TNFeInfNFeDetImpostoPISPISAliq)
            ' The setter stores the reference as given. The caller and this object then share one
            ' sub-block instance, and later edits through either are seen by both.
            Me._PISAliq = value
        End Set
    End Property
    ''' <summary>
    ''' Setting this to True writes the PISAliq element, but inside it only the fields whose own
    ''' flags are also True. The outer flag and the inner flags are both needed for a value to
    ''' appear.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore>
    Public Property PISAliqSpecified() As Boolean
        Get
            Return Me._PISAliqSpecified
        End Get
        Set(value As Boolean)
            Me._PISAliqSpecified = value
        End Set
    End Property
    Public Property PISNT() As TNFeInfNFeDetImpostoPISPISNT
        Get
            Return Me._PISNT
        End Get
        Set(value As TNFeInfNFeDetImpostoPISPISNT)
            Me._PISNT = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property PISNTSpecified() As Boolean
        Get
            Return Me._PISNTSpecified
        End Get
        Set(value As Boolean)
            ' As with PISAliq, switching this on emits the PISNT element, but its CST appears only
            ' if the inner CSTSpecified is also True.
            Me._PISNTSpecified = value
        End Set
    End Property
    Public Property PISOutr() As TNFeInfNFeDetImpostoPISPISOutr
        Get
            Return Me._PISOutr
        End Get
        Set(value As TNFeInfNFeDetImpostoPISPISOutr)
            Me._PISOutr = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property PISOutrSpecified() As Boolean
        Get
            Return Me._PISOutrSpecified
        End Get
        Set(value As Boolean)
            ' Switching this on emits PISOutr with whichever of its six fields are flagged. A
            ' block with a True outer flag and no flagged fields serializes as an empty element.
            Me._PISOutrSpecified = value
        End Set
    End Property
    Public Property PISQtde() As TNFeInfNFeDetImpostoPISPISQtde
        Get
            Return Me._PISQtde
        End Get
        Set(value As TNFeInfNFeDetImpostoPISPISQtde)
            Me._PISQtde = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property PISQtdeSpecified() As Boolean
        Get
            Return Me._PISQtdeSpecified
        End Get
        Set(value As Boolean)
            ' The four outer flags are independent. Turning this one on does not turn off
            ' PISAliqSpecified or the others, so the caller must clear any it no longer wants.
            Me._PISQtdeSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Each field here is written only when its own flag is True, even if the block itself is flagged.
''' A flagged block with no flagged fields is serialized as an empty element.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TNFeInfNFeDetImpostoPISPISAliq
    ''' <summary>
    ''' CST is an enum, so unless it is assigned it holds the enum's zero value. That value is
    ''' written whenever CSTSpecified is True.
    ''' </summary>
    Private _CST As TNFeInfNFeDetImpostoPISPISAliqCST
    Private _CSTSpecified As Boolean
    Private _vBC As String
    Private _vBCSpecified As Boolean
    Private _pPIS As String
    Private _pPISSpecified As Boolean
    Private _vPIS As String
    Private _vPISSpecified As Boolean

    ''' <summary>
    ''' The constructor only clears flags and leaves the values at their defaults: Nothing for the
    ''' strings and zero for CST.
    ''' </summary>
    Sub New()
        Me.CSTSpecified = False
        Me.vBCSpecified = False
        Me.pPISSpecified = False
        Me.vPISSpecified = False
    End Sub

    Public Property CST() As TNFeInfNFeDetImpostoPISPISAliqCST
        Get
            Return Me._CST
        End Get
        Set(value As TNFeInfNFeDetImpostoPISPISAliqCST)
            Me._CST = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property CSTSpecified() As Boolean
        Get
            Return Me._CSTSpecified
        End Get
        Set(value As Boolean)
            Me._CSTSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' vBC, pPIS and vPIS are independent strings. With vBC 200.00 and pPIS 1.65, the caller must
    ''' assign 3.30 to vPIS, since nothing here multiplies the base by the percentage.
    ''' </summary>
    Public Property vBC() As String
        Get
            Return Me._vBC
        End Get
        Set(value As String)
            Me._vBC = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vBCSpecified() As Boolean
        Get
            Return Me._vBCSpecified
        End Get
        Set(value As Boolean)
            Me._vBCSpecified = value
        End Set
    End Property
    Public Property pPIS() As String
        Get
            Return Me._pPIS
        End Get
        Set(value As String)
            Me._pPIS = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property pPISSpecified() As Boolean
        Get
            Return Me._pPISSpecified
        End Get
        Set(value As Boolean)
            Me._pPISSpecified = value
        End Set
    End Property
    Public Property vPIS() As String
        Get
            Return Me._vPIS
        End Get
        Set(value As String)
            Me._vPIS = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vPISSpecified() As Boolean
        Get
            Return Me._vPISSpecified
        End Get
        Set(value As Boolean)
            Me._vPISSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' This block carries only the CST code. If it is flagged but CSTSpecified stays False, it is
''' written with no content.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TNFeInfNFeDetImpostoPISPISNT
    ''' <summary>
    ''' This is the only field the block carries besides its flag, so the element holds either one
    ''' CST child or nothing.
    ''' </summary>
    Private _CST As TNFeInfNFeDetImpostoPISPISNTCST
    Private _CSTSpecified As Boolean

    Sub New()
        Me.CSTSpecified = False
    End Sub

    Public Property CST() As TNFeInfNFeDetImpostoPISPISNTCST
        Get
            Return Me._CST
        End Get
        Set(value As TNFeInfNFeDetImpostoPISPISNTCST)
            Me._CST = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore>
    Public Property CSTSpecified() As Boolean
        Get
            Return Me._CSTSpecified
        End Get
        Set(value As Boolean)
            Me._CSTSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' This block holds both the base-and-rate fields (vBC, pPIS) and the quantity fields (qBCProd,
''' vAliqProd). Each one is written whenever its flag is True, and nothing here checks that the two
''' sets are not mixed.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TNFeInfNFeDetImpostoPISPISOutr
    ''' <summary>
    ''' Field order here matches the property order, and the property order, not this list, is what
    ''' fixes the element sequence in the XML.
    ''' </summary>
    Private _CST As TNFeInfNFeDetImpostoPISPISOutrCST
    Private _CSTSpecified As Boolean
    Private _vBC As String
    Private _vBCSpecified As Boolean
    Private _pPIS As String
    Private _pPISSpecified As Boolean
    Private _qBCProd As String
    Private _qBCProdSpecified As Boolean
    Private _vAliqProd As String
    Private _vAliqProdSpecified As Boolean
    Private _vPIS As String
    Private _vPISSpecified As Boolean

    ''' <summary>
    ''' The flags are cleared in a different order from the declarations. That does not matter,
    ''' because the output order follows property declaration, not assignment order.
    ''' </summary>
    Sub New()
        Me.CSTSpecified = False
        Me.pPISSpecified = False
        Me.qBCProdSpecified = False
        Me.vAliqProdSpecified = False
        Me.vBCSpecified = False
        Me.vPISSpecified = False
    End Sub

    Public Property CST() As TNFeInfNFeDetImpostoPISPISOutrCST
        Get
            Return Me._CST
        End Get
        Set(value As TNFeInfNFeDetImpostoPISPISOutrCST)
            Me._CST = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property CSTSpecified() As Boolean
        Get
            Return Me._CSTSpecified
        End Get
        Set(value As Boolean)
            Me._CSTSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' vBC and pPIS serve the percentage form of this block. With both flagged alongside qBCProd
    ''' and vAliqProd, all four are written.
    ''' </summary>
    Public Property vBC() As String
        Get
            Return Me._vBC
        End Get
        Set(value As String)
            Me._vBC = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vBCSpecified() As Boolean
        Get
            Return Me._vBCSpecified
        End Get
        Set(value As Boolean)
            Me._vBCSpecified = value
        End Set
    End Property
    Public Property pPIS() As String
        Get
            Return Me._pPIS
        End Get
        Set(value As String)
            Me._pPIS = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property pPISSpecified() As Boolean
        Get
            Return Me._pPISSpecified
        End Get
        Set(value As Boolean)
            Me._pPISSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' For the quantity form, a qBCProd of 10.0000 and a vAliqProd of 0.50 give a vPIS of 5.00. The
    ''' caller computes and assigns that value, since the block only stores it.
    ''' </summary>
    Public Property qBCProd() As String
        Get
            Return Me._qBCProd
        End Get
        Set(value As String)
            Me._qBCProd = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property qBCProdSpecified() As Boolean
        Get
            Return Me._qBCProdSpecified
        End Get
        Set(value As Boolean)
            Me._qBCProdSpecified = value
        End Set
    End Property
    Public Property vAliqProd() As String
        Get
            Return Me._vAliqProd
        End Get
        Set(value As String)
            Me._vAliqProd = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vAliqProdSpecified() As Boolean
        Get
            Return Me._vAliqProdSpecified
        End Get
        Set(value As Boolean)
            Me._vAliqProdSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' vPIS is declared last, so it is written after whichever base fields are flagged, whichever
    ''' form the caller uses.
    ''' </summary>
    Public Property vPIS() As String
        Get
            Return Me._vPIS
        End Get
        Set(value As String)
            Me._vPIS = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vPISSpecified() As Boolean
        Get
            Return Me._vPISSpecified
        End Get
        Set(value As Boolean)
            Me._vPISSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' This block has the same quantity fields as PISOutr, without vBC and pPIS, and it follows the
''' same rule that a field appears only when its flag is True.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TNFeInfNFeDetImpostoPISPISQtde
    ''' <summary>
    ''' This block has no vBC or pPIS field, so a percentage-based amount cannot be expressed
    ''' through it. Only CST, quantity, per-unit value and total are available.
    ''' </summary>
    Private _CST As TNFeInfNFeDetImpostoPISPISQtdeCST
    Private _CSTSpecified As Boolean
    Private _qBCProd As String
    Private _qBCProdSpecified As Boolean
    Private _vAliqProd As String
    Private _vAliqProdSpecified As Boolean
    Private _vPIS As String
    Private _vPISSpecified As Boolean

    ''' <summary>
    ''' As in the other PIS blocks, every field starts omitted. Flagging this block alone produces
    ''' an empty element.
    ''' </summary>
    Sub New()
        Me.CSTSpecified = False
        Me.qBCProdSpecified = False
        Me.vAliqProdSpecified = False
        Me.vPISSpecified = False
    End Sub

    Public Property CST() As TNFeInfNFeDetImpostoPISPISQtdeCST
        Get
            Return Me._CST
        End Get
        Set(value As TNFeInfNFeDetImpostoPISPISQtdeCST)
            Me._CST = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property CSTSpecified() As Boolean
        Get
            Return Me._CSTSpecified
        End Get
        Set(value As Boolean)
            Me._CSTSpecified = value
        End Set
    End Property


    ''' <summary>
    ''' The quantity is kept as text, so the number of decimal places written is whatever the caller
    ''' put in the string.
    ''' </summary>
    Public Property qBCProd() As String
        Get
            Return Me._qBCProd
        End Get
        Set(value As String)
            Me._qBCProd = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property qBCProdSpecified() As Boolean
        Get
            Return Me._qBCProdSpecified
        End Get
        Set(value As Boolean)
            Me._qBCProdSpecified = value
        End Set
    End Property


    ''' <summary>
    ''' vAliqProd is a per-unit amount, not a percentage. Multiplying it by qBCProd is left to the
    ''' caller, who then assigns the product to vPIS.
    ''' </summary>
    Public Property vAliqProd() As String
        Get
            Return Me._vAliqProd
        End Get
        Set(value As String)
            Me._vAliqProd = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vAliqProdSpecified() As Boolean
        Get
            Return Me._vAliqProdSpecified
        End Get
        Set(value As Boolean)
            Me._vAliqProdSpecified = value
        End Set
    End Property


    ''' <summary>
    ''' vPIS is written only when vPISSpecified is True and the string is not Nothing. It follows
    ''' the other fields because it is declared after them.
    ''' </summary>
    Public Property vPIS() As String
        Get
            Return Me._vPIS
        End Get
        Set(value As String)
            Me._vPIS = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property vPISSpecified() As Boolean
        Get
            Return Me._vPISSpecified
        End Get
        Set(value As Boolean)
            Me._vPISSpecified = value
        End Set
    End Property
End Class

End Namespace
