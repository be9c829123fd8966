' Holds one record of a service-provision event and its per-service breakdown as property bags
' that XmlSerializer turns into and out of XML elements. The outer class keeps the record's own
' values and a list of the inner class, and each list item becomes its own repeated element
' beneath the record. Every data property is paired with an XmlIgnore'd Boolean whose name ends in
' Specified. XmlSerializer writes the element only when that flag is True, and sets the flag to
' True when it reads the element back. Both constructors clear every flag, so a new instance
' serializes to an empty element until the caller sets each value and its flag.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.PrestadorServicos


   <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code")> _
   Partial Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs

      ''' <summary>
      ''' Each value field below has a Boolean partner that decides whether the value reaches the
      ''' XML at all. A value that is set while its partner stays False is dropped without error on
      ''' serialization.
      ''' </summary>
      Private _serie As String

      Private _serieSpecified As Boolean

      Private _numDocto As String

      Private _numDoctoSpecified As Boolean

      Private _dtEmissaoNF As Date

      Private _dtEmissaoNFSpecified As Boolean

      ''' <summary>
      ''' Amounts are kept as text, so whatever string is assigned is written verbatim. The decimal
      ''' separator, digit count and rounding are up to the caller: "1500,00" and "1500.00" both
      ''' pass through unchanged.
      ''' </summary>
      Private _vlrBruto As String

      Private _vlrBrutoSpecified As Boolean

      Private _obs As String

      Private _obsSpecified As Boolean

      ''' <summary>
      ''' The constructor does not create this list, so it is Nothing until a caller assigns one.
      ''' Calling Add on infoTpServ before that throws NullReferenceException.
      ''' </summary>
      Private _infoTpServ As System.Collections.Generic.List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ)

      Private _infoTpServSpecified As Boolean

      ''' <summary>
      ''' Clears all six Specified flags, so a fresh instance has no child elements to emit. Boolean
      ''' fields already default to False, so these assignments make that starting state explicit
      ''' rather than changing it.
      ''' </summary>
      Public Sub New()
         MyBase.New()
         Me.serieSpecified = false
         Me.numDoctoSpecified = false
         Me.dtEmissaoNFSpecified = false
         Me.vlrBrutoSpecified = false
         Me.obsSpecified = false
         Me.infoTpServSpecified = false
      End Sub

      ''' <summary>
      ''' No length or format check happens here. Setting serie does not set serieSpecified, so both
      ''' must be assigned for the value to appear.
      ''' </summary>
      Public Property serie() As String
         Get
            Return Me._serie
         End Get
         Set(value As String)
            Me._serie = value
         End Set
      End Property

      ''' <summary>
      ''' XmlIgnore keeps the flag itself out of the XML, while XmlSerializer still finds it by its
      ''' name pattern and checks it before writing serie. On reading, the serializer sets it to
      ''' True when a serie element is present and leaves it False otherwise.
      ''' </summary>
      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property serieSpecified() As Boolean
         Get
            Return Me._serieSpecified
         End Get
         Set(value As Boolean)
            Me._serieSpecified = value
         End Set
      End Property

      Public Property numDocto() As String
         Get
            Return Me._numDocto
         End Get
         Set(value As String)
            Me._numDocto = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property numDoctoSpecified() As Boolean
         Get
            Return Me._numDoctoSpecified
         End Get
         Set(value As Boolean)
            Me._numDoctoSpecified = value
         End Set
      End Property

      ''' <summary>
      ''' Declared as xs:date, so only the calendar day is written, in yyyy-MM-dd form. Any time
      ''' part of the Date is dropped: a value holding a day plus 14:30 is emitted with the day
      ''' alone.
      ''' </summary>
      <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
      Public Property dtEmissaoNF() As Date
         Get
            Return Me._dtEmissaoNF
         End Get
         Set(value As Date)
            Me._dtEmissaoNF = value
         End Set
      End Property

      ''' <summary>
      ''' dtEmissaoNF is a value type and can never be Nothing, so this flag is the only way to
      ''' leave the date element out.
      ''' </summary>
      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property dtEmissaoNFSpecified() As Boolean
         Get
            Return Me._dtEmissaoNFSpecified
         End Get
         Set(value As Boolean)
            Me._dtEmissaoNFSpecified = value
         End Set
      End Property

      ''' <summary>
      ''' The serializer does no numeric parsing here, so a non-numeric string is written exactly as
      ''' given.
      ''' </summary>
      Public Property vlrBruto() As String
         Get
            Return Me._vlrBruto
         End Get
         Set(value As String)
            Me._vlrBruto = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property vlrBrutoSpecified() As Boolean
         Get
            Return Me._vlrBrutoSpecified
         End Get
         Set(value As Boolean)
            Me._vlrBrutoSpecified = value
         End Set
      End Property

      Public Property obs() As String
         Get
            Return Me._obs
         End Get
         Set(value As String)
            Me._obs = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property obsSpecified() As Boolean
         Get
            Return Me._obsSpecified
         End Get
         Set(value As Boolean)
            Me._obsSpecified = value
         End Set
      End Property

      ''' <summary>
      ''' Naming the element on a List makes each item a separate infoTpServ element directly under
      ''' this one, with no wrapping collection element. An empty list produces no infoTpServ
      ''' elements.
      ''' </summary>
      <System.Xml.Serialization.XmlElementAttribute("infoTpServ")> _
      Public Property infoTpServ() As System.Collections.Generic.List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ)
         Get
            Return Me._infoTpServ
         End Get
         Set(value As System.Collections.Generic.List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ))
            Me._infoTpServ = value
         End Set
      End Property

      ''' <summary>
      ''' Governs the whole list. With it False, no item is written even when the list holds
      ''' entries.
      ''' </summary>
      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property infoTpServSpecified() As Boolean
         Get
            Return Me._infoTpServSpecified
         End Get
         Set(value As Boolean)
            Me._infoTpServSpecified = value
         End Set
      End Property
   End Class


   <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code")> _
   Partial Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ

      ''' <summary>
      ''' Every field of this class is either text or a flag. The amounts below follow the same
      ''' verbatim-string rule as vlrBruto in the outer class.
      ''' </summary>
      Private _tpServico As String

      Private _tpServicoSpecified As Boolean

      Private _vlrBaseRet As String

      Private _vlrBaseRetSpecified As Boolean

      Private _vlrRetencao As String

      Private _vlrRetencaoSpecified As Boolean

      Private _vlrRetSub As String

      Private _vlrRetSubSpecified As Boolean

      Private _vlrNRetPrinc As String

      Private _vlrNRetPrincSpecified As Boolean

      Private _vlrServicos15 As String

      Private _vlrServicos15Specified As Boolean

      Private _vlrServicos20 As String

      Private _vlrServicos20Specified As Boolean

      Private _vlrServicos25 As String

      Private _vlrServicos25Specified As Boolean

      Private _vlrAdicional As String

      Private _vlrAdicionalSpecified As Boolean

      Private _vlrNRetAdic As String

      Private _vlrNRetAdicSpecified As Boolean

      ''' <summary>
      ''' Clears all ten Specified flags. An item added to the outer list therefore contributes an
      ''' empty infoTpServ element until its own flags are raised.
      ''' </summary>
      Public Sub New()
         MyBase.New()
         Me.tpServicoSpecified = false
         Me.vlrBaseRetSpecified = false
         Me.vlrRetencaoSpecified = false
         Me.vlrRetSubSpecified = false
         Me.vlrNRetPrincSpecified = false
         Me.vlrServicos15Specified = false
         Me.vlrServicos20Specified = false
         Me.vlrServicos25Specified = false
         Me.vlrAdicionalSpecified = false
         Me.vlrNRetAdicSpecified = false
      End Sub

      ''' <summary>
      ''' Stored as text, so a code with leading zeros keeps them, which a numeric property would
      ''' not.
      ''' </summary>
      Public Property tpServico() As String
         Get
            Return Me._tpServico
         End Get
         Set(value As String)
            Me._tpServico = value
         End Set
      End Property

      ''' <summary>
      ''' For example, if tpServico is set but this flag stays False, the infoTpServ element has no
      ''' tpServico child. Setting the flag to True adds it.
      ''' </summary>
      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property tpServicoSpecified() As Boolean
         Get
            Return Me._tpServicoSpecified
         End Get
         Set(value As Boolean)
            Me._tpServicoSpecified = value
         End Set
      End Property

      Public Property vlrBaseRet() As String
         Get
            Return Me._vlrBaseRet
         End Get
         Set(value As String)
            Me._vlrBaseRet = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property vlrBaseRetSpecified() As Boolean
         Get
            Return Me._vlrBaseRetSpecified
         End Get
         Set(value As Boolean)
            Me._vlrBaseRetSpecified = value
         End Set
      End Property

      Public Property vlrRetencao() As String
         Get
            Return Me._vlrRetencao
         End Get
         Set(value As String)
            Me._vlrRetencao = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property vlrRetencaoSpecified() As Boolean
         Get
            Return Me._vlrRetencaoSpecified
         End Get
         Set(value As Boolean)
            Me._vlrRetencaoSpecified = value
         End Set
      End Property

      Public Property vlrRetSub() As String
         Get
            Return Me._vlrRetSub
         End Get
         Set(value As String)
            Me._vlrRetSub = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property vlrRetSubSpecified() As Boolean
         Get
            Return Me._vlrRetSubSpecified
         End Get
         Set(value As Boolean)
            Me._vlrRetSubSpecified = value
         End Set
      End Property

      Public Property vlrNRetPrinc() As String
         Get
            Return Me._vlrNRetPrinc
         End Get
         Set(value As String)
            Me._vlrNRetPrinc = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property vlrNRetPrincSpecified() As Boolean
         Get
            Return Me._vlrNRetPrincSpecified
         End Get
         Set(value As Boolean)
            Me._vlrNRetPrincSpecified = value
         End Set
      End Property

      ''' <summary>
      ''' vlrServicos15, vlrServicos20 and vlrServicos25 are independent elements with separate
      ''' flags. Setting one does not raise the others.
      ''' </summary>
      Public Property vlrServicos15() As String
         Get
            Return Me._vlrServicos15
         End Get
         Set(value As String)
            Me._vlrServicos15 = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property vlrServicos15Specified() As Boolean
         Get
            Return Me._vlrServicos15Specified
         End Get
         Set(value As Boolean)
            Me._vlrServicos15Specified = value
         End Set
      End Property

      Public Property vlrServicos20() As String
         Get
            Return Me._vlrServicos20
         End Get
         Set(value As String)
            Me._vlrServicos20 = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property vlrServicos20Specified() As Boolean
         Get
            Return Me._vlrServicos20Specified
         End Get
         Set(value As Boolean)
            Me._vlrServicos20Specified = value
         End Set
      End Property

      Public Property vlrServicos25() As String
         Get
            Return Me._vlrServicos25
         End Get
         Set(value As String)
            Me._vlrServicos25 = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property vlrServicos25Specified() As Boolean
         Get
            Return Me._vlrServicos25Specified
         End Get
         Set(value As Boolean)
            Me._vlrServicos25Specified = value
         End Set
      End Property

      Public Property vlrAdicional() As String
         Get
            Return Me._vlrAdicional
         End Get
         Set(value As String)
            Me._vlrAdicional = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property vlrAdicionalSpecified() As Boolean
         Get
            Return Me._vlrAdicionalSpecified
         End Get
         Set(value As Boolean)
            Me._vlrAdicionalSpecified = value
         End Set
      End Property

      ''' <summary>
      ''' None of these attributes sets an Order, so XmlSerializer emits elements in property
      ''' declaration order. Moving properties around in this class changes the element sequence in
      ''' the output.
      ''' </summary>
      Public Property vlrNRetAdic() As String
         Get
            Return Me._vlrNRetAdic
         End Get
         Set(value As String)
            Me._vlrNRetAdic = value
         End Set
      End Property

      <System.Xml.Serialization.XmlIgnoreAttribute()> _
      Public Property vlrNRetAdicSpecified() As Boolean
         Get
            Return Me._vlrNRetAdicSpecified
         End Get
         Set(value As Boolean)
            Me._vlrNRetAdicSpecified = value
         End Set
      End Property
   End Class


End Namespace
