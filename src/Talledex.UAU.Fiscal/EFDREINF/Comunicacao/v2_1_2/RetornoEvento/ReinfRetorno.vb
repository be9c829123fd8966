' Maps the XML return for a single EFD-REINF event (namespace evtRet v2_01_02) onto classes that
' XmlSerializer reads and writes. ReinfEvtRet is the top of the tree. The constructors in this
' file create each object-typed child and list up front, so a new or deserialized tree can be
' walked without Nothing checks unless a caller assigns Nothing. The classes only store values.
' Order attributes fix the element sequence, and amounts and codes are kept as unparsed text.
' Small period and inscription numbers are Byte or SByte, whose ranges limit what can be read.
Imports System.Xml.Serialization
Namespace EFDREINF.Comunicacao.v2_1_2.RetornoEvento
	''' <summary>
	''' Top of the return tree. Its five child elements are written in Order 0 to 4, and id is the
	''' only member mapped to an XML attribute rather than an element.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")>  _
	Public Class ReinfEvtRet
		
		Private ideEventoField As ReinfEvtRetIdeEvento
		
		Private ideContriField As ReinfEvtRetIdeContri
		
		Private ideRecRetornoField As ReinfEvtRetIdeRecRetorno
		
		Private infoRecEvField As ReinfEvtRetInfoRecEv
		
		Private infoTotalField As ReinfEvtRetInfoTotal
		
		Private idField As String
		
		''' <summary>
		''' XmlSerializer builds the instance through this constructor and replaces only the members
		''' it finds in the XML. Because all five children are created here, a child whose element
		''' was absent stays an empty object instead of Nothing. A new instance also serializes with
		''' every child element present, even when the child is empty.
		''' </summary>
		Public Sub New
			MyBase.New
			Me.infoTotalField = New ReinfEvtRetInfoTotal
			Me.infoRecEvField = New ReinfEvtRetInfoRecEv
			Me.ideRecRetornoField = New ReinfEvtRetIdeRecRetorno
			Me.ideContriField = New ReinfEvtRetIdeContri
			Me.ideEventoField = New ReinfEvtRetIdeEvento
		End Sub
		
		''' <summary>
		''' Once Order is set on one element member, XmlSerializer requires it on all of them, so
		''' any new element property needs its own Order value. The numbers also fix the order in
		''' which children are written.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property ideEvento() As ReinfEvtRetIdeEvento
			Get
				Return Me.ideEventoField
			End Get
			Set
				Me.ideEventoField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property ideContri() As ReinfEvtRetIdeContri
			Get
				Return Me.ideContriField
			End Get
			Set
				Me.ideContriField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property ideRecRetorno() As ReinfEvtRetIdeRecRetorno
			Get
				Return Me.ideRecRetornoField
			End Get
			Set
				Me.ideRecRetornoField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
		Public Property infoRecEv() As ReinfEvtRetInfoRecEv
			Get
				Return Me.infoRecEvField
			End Get
			Set
				Me.infoRecEvField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
		Public Property infoTotal() As ReinfEvtRetInfoTotal
			Get
				Return Me.infoTotalField
			End Get
			Set
				Me.infoTotalField = value
			End Set
		End Property
		
		''' <summary>
		''' DataType ID maps the attribute to the XML Schema ID type, so the value has to be a valid
		''' NCName; for example, it may not begin with a digit.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
		Public Property id() As String
			Get
				Return Me.idField
			End Get
			Set
				Me.idField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Identification pair made of a Byte type code and a text number. It has no child objects, so
	''' it needs no constructor.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")>  _
	Public Class ReinfEvtRetIdeContri
		
		''' <summary>
		''' Byte limits tpInsc to 0 through 255. Element text outside that range, or text that is
		''' not numeric, makes deserialization fail with an exception rather than being clipped.
		''' </summary>
		Private tpInscField As Byte
		
		''' <summary>
		''' Kept as String so the number is stored exactly as received, including any leading zeros
		''' that a numeric type would drop.
		''' </summary>
		Private nrInscField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property tpInsc() As Byte
			Get
				Return Me.tpInscField
			End Get
			Set
				Me.tpInscField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property nrInsc() As String
			Get
				Return Me.nrInscField
			End Get
			Set
				Me.nrInscField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Wrapper whose single child is the status element. The constructor creates the status object
	''' so it is not Nothing on a new instance.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")>  _
	Public Class ReinfEvtRetIdeRecRetorno
		
		''' <summary>
		''' The status type comes from the event types namespace, so any change to TStatus also
		''' changes how this part of the return is read and written.
		''' </summary>
		Private ideStatusField As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus
		
		Public Sub New
			MyBase.New
			Me.ideStatusField = New Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus
		End Sub
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property ideStatus() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus
			Get
				Return Me.ideStatusField
			End Get
			Set
				Me.ideStatusField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Receipt details of the processed event: seven elements in Order 0 to 6, all text except the
	''' two Date stamps. There is no constructor because every member is a String or a Date.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")>  _
	Public Class ReinfEvtRetInfoRecEv
		
		Private nrRecArqBaseField As String
		
		Private nrProtLoteField As String
		
		''' <summary>
		''' Date is a value type, so when dhRecepcao or dhProcess is missing from the XML it keeps
		''' Date.MinValue. Callers cannot tell that apart from a received value without checking for
		''' it.
		''' </summary>
		Private dhRecepcaoField As Date
		
		Private dhProcessField As Date
		
		Private tpEvField As String
		
		Private idEvField As String
		
		''' <summary>
		''' The hash is stored as the text received; nothing in this class checks it against the
		''' event.
		''' </summary>
		Private hashField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property nrRecArqBase() As String
			Get
				Return Me.nrRecArqBaseField
			End Get
			Set
				Me.nrRecArqBaseField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property nrProtLote() As String
			Get
				Return Me.nrProtLoteField
			End Get
			Set
				Me.nrProtLoteField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property dhRecepcao() As Date
			Get
				Return Me.dhRecepcaoField
			End Get
			Set
				Me.dhRecepcaoField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
		Public Property dhProcess() As Date
			Get
				Return Me.dhProcessField
			End Get
			Set
				Me.dhProcessField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
		Public Property tpEv() As String
			Get
				Return Me.tpEvField
			End Get
			Set
				Me.tpEvField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
		Public Property idEv() As String
			Get
				Return Me.idEvField
			End Get
			Set
				Me.idEvField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
		Public Property hash() As String
			Get
				Return Me.hashField
			End Get
			Set
				Me.hashField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Per-establishment totals block. Five simple elements come first (Order 0 to 4), followed by
	''' five repeating groups in Order 5 to 9, one for each suffix: Men, Qui, Dec, Sem and Dia.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")>  _
	Public Class ReinfEvtRetInfoTotalIdeEstab
		
		Private tpInscField As Byte
		
		Private nrInscField As String
		
		Private nrInscBenefField As String
		
		Private nmBenefField As String
		
		Private ideEvtAdicField As String
		
		Private totApurMenField As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurMen)
		
		Private totApurQuiField As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurQui)
		
		Private totApurDecField As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDec)
		
		Private totApurSemField As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurSem)
		
		Private totApurDiaField As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDia)
		
		''' <summary>
		''' The lists are created here, so a group with no entries appears as an empty list rather
		''' than Nothing. This holds both on a new instance and after reading XML that lacks the
		''' group, so callers can use Count or loop over the list directly.
		''' </summary>
		Public Sub New
			MyBase.New
			Me.totApurMenField = New List(Of ReinfEvtRetInfoTotalIdeEstabTotApurMen)
			Me.totApurQuiField = New List(Of ReinfEvtRetInfoTotalIdeEstabTotApurQui)
			Me.totApurDecField = New List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDec)
			Me.totApurSemField = New List(Of ReinfEvtRetInfoTotalIdeEstabTotApurSem)
			Me.totApurDiaField = New List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDia)
		End Sub
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property tpInsc() As Byte
			Get
				Return Me.tpInscField
			End Get
			Set
				Me.tpInscField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property nrInsc() As String
			Get
				Return Me.nrInscField
			End Get
			Set
				Me.nrInscField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property nrInscBenef() As String
			Get
				Return Me.nrInscBenefField
			End Get
			Set
				Me.nrInscBenefField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
		Public Property nmBenef() As String
			Get
				Return Me.nmBenefField
			End Get
			Set
				Me.nmBenefField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
		Public Property ideEvtAdic() As String
			Get
				Return Me.ideEvtAdicField
			End Get
			Set
				Me.ideEvtAdicField = value
			End Set
		End Property
		
		''' <summary>
		''' XmlElementAttribute on a list writes each item as a repeated totApurMen element placed
		''' directly inside the establishment element, with no wrapping element; an empty list
		''' writes nothing. The four lists that follow work the same way. Because Order 5 to 9
		''' applies per list, every totApurMen is written before any totApurQui, and so on down the
		''' groups.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("totApurMen", Order:=5)>  _
		Public Property totApurMen() As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurMen)
			Get
				Return Me.totApurMenField
			End Get
			Set
				Me.totApurMenField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute("totApurQui", Order:=6)>  _
		Public Property totApurQui() As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurQui)
			Get
				Return Me.totApurQuiField
			End Get
			Set
				Me.totApurQuiField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute("totApurDec", Order:=7)>  _
		Public Property totApurDec() As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDec)
			Get
				Return Me.totApurDecField
			End Get
			Set
				Me.totApurDecField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute("totApurSem", Order:=8)>  _
		Public Property totApurSem() As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurSem)
			Get
				Return Me.totApurSemField
			End Get
			Set
				Me.totApurSemField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute("totApurDia", Order:=9)>  _
		Public Property totApurDia() As List(Of ReinfEvtRetInfoTotalIdeEstabTotApurDia)
			Get
				Return Me.totApurDiaField
			End Get
			Set
				Me.totApurDiaField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' One entry of the Dec group: a Byte period number, a code, two base amounts, natRend and a
	''' nested totals object.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")>  _
	Public Class ReinfEvtRetInfoTotalIdeEstabTotApurDec
		
		''' <summary>
		''' Byte, so only period numbers 0 to 255 can be read. The Dia group below uses SByte
		''' instead.
		''' </summary>
		Private perApurDecField As Byte
		
		Private cRDecField As String
		
		''' <summary>
		''' Amounts are kept as String, so the decimal text from the XML passes through without
		''' culture-dependent parsing, and any arithmetic needs the caller to convert it. A missing
		''' element leaves Nothing, while an empty one leaves an empty string.
		''' </summary>
		Private vlrBaseCRDecField As String
		
		Private vlrBaseCRDecSuspField As String
		
		Private natRendField As String
		
		Private totApurTribDecField As ReinfEvtRetInfoTotalIdeEstabTotApurDecTotApurTribDec
		
		''' <summary>
		''' Created up front so totApurTribDec can be read without a Nothing check, and so a new
		''' entry writes an empty totApurTribDec element.
		''' </summary>
		Public Sub New
			MyBase.New
			Me.totApurTribDecField = New ReinfEvtRetInfoTotalIdeEstabTotApurDecTotApurTribDec
		End Sub
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property perApurDec() As Byte
			Get
				Return Me.perApurDecField
			End Get
			Set
				Me.perApurDecField = value
			End Set
		End Property
		
		''' <summary>
		''' The XML element name comes from the property name CRDec, not from the field cRDecField,
		''' so renaming this property changes which element the serializer writes and looks for.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property CRDec() As String
			Get
				Return Me.cRDecField
			End Get
			Set
				Me.cRDecField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrBaseCRDec() As String
			Get
				Return Me.vlrBaseCRDecField
			End Get
			Set
				Me.vlrBaseCRDecField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
		Public Property vlrBaseCRDecSusp() As String
			Get
				Return Me.vlrBaseCRDecSuspField
			End Get
			Set
				Me.vlrBaseCRDecSuspField = value
			End Set
		End Property
		
		''' <summary>
		''' DataType integer maps the text to the XML Schema integer type while keeping it a String,
		''' so digit strings of any length fit without overflowing a .NET numeric type. The Dia and
		''' Men entries use the same mapping for natRend.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=4)>  _
		Public Property natRend() As String
			Get
				Return Me.natRendField
			End Get
			Set
				Me.natRendField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
		Public Property totApurTribDec() As ReinfEvtRetInfoTotalIdeEstabTotApurDecTotApurTribDec
			Get
				Return Me.totApurTribDecField
			End Get
			Set
				Me.totApurTribDecField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Four amount texts for a Dec entry, written in this order: vlrCRDecInf, vlrCRDecCalc,
	''' vlrCRDecSuspInf, vlrCRDecSuspCalc. They are not parsed, so comparing an Inf value with its
	''' Calc value means converting both first.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")>  _
	Public Class ReinfEvtRetInfoTotalIdeEstabTotApurDecTotApurTribDec
		
		Private vlrCRDecInfField As String
		
		Private vlrCRDecCalcField As String
		
		Private vlrCRDecSuspInfField As String
		
		Private vlrCRDecSuspCalcField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property vlrCRDecInf() As String
			Get
				Return Me.vlrCRDecInfField
			End Get
			Set
				Me.vlrCRDecInfField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property vlrCRDecCalc() As String
			Get
				Return Me.vlrCRDecCalcField
			End Get
			Set
				Me.vlrCRDecCalcField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrCRDecSuspInf() As String
			Get
				Return Me.vlrCRDecSuspInfField
			End Get
			Set
				Me.vlrCRDecSuspInfField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
		Public Property vlrCRDecSuspCalc() As String
			Get
				Return Me.vlrCRDecSuspCalcField
			End Get
			Set
				Me.vlrCRDecSuspCalcField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' One entry of the Dia group, with the same layout as a Dec entry except for the type of the
	''' period element.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")>  _
	Public Class ReinfEvtRetInfoTotalIdeEstabTotApurDia
		
		''' <summary>
		''' SByte, so perApurDia accepts only -128 to 127. For example, a value of 200 in the XML
		''' makes deserialization fail, although the Byte period of a Dec entry would accept it.
		''' </summary>
		Private perApurDiaField As SByte
		
		Private cRDiaField As String
		
		Private vlrBaseCRDiaField As String
		
		Private vlrBaseCRDiaSuspField As String
		
		Private natRendField As String
		
		Private totApurTribDiaField As ReinfEvtRetInfoTotalIdeEstabTotApurDiaTotApurTribDia
		
		Public Sub New
			MyBase.New
			Me.totApurTribDiaField = New ReinfEvtRetInfoTotalIdeEstabTotApurDiaTotApurTribDia
		End Sub
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property perApurDia() As SByte
			Get
				Return Me.perApurDiaField
			End Get
			Set
				Me.perApurDiaField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property CRDia() As String
			Get
				Return Me.cRDiaField
			End Get
			Set
				Me.cRDiaField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrBaseCRDia() As String
			Get
				Return Me.vlrBaseCRDiaField
			End Get
			Set
				Me.vlrBaseCRDiaField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
		Public Property vlrBaseCRDiaSusp() As String
			Get
				Return Me.vlrBaseCRDiaSuspField
			End Get
			Set
				Me.vlrBaseCRDiaSuspField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=4)>  _
		Public Property natRend() As String
			Get
				Return Me.natRendField
			End Get
			Set
				Me.natRendField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
		Public Property totApurTribDia() As ReinfEvtRetInfoTotalIdeEstabTotApurDiaTotApurTribDia
			Get
				Return Me.totApurTribDiaField
			End Get
			Set
				Me.totApurTribDiaField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Amount texts for a Dia entry, with the same shape and order as the Dec amounts.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")>  _
	Public Class ReinfEvtRetInfoTotalIdeEstabTotApurDiaTotApurTribDia
		
		Private vlrCRDiaInfField As String
		
		Private vlrCRDiaCalcField As String
		
		Private vlrCRDiaSuspInfField As String
		
		Private vlrCRDiaSuspCalcField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property vlrCRDiaInf() As String
			Get
				Return Me.vlrCRDiaInfField
			End Get
			Set
				Me.vlrCRDiaInfField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property vlrCRDiaCalc() As String
			Get
				Return Me.vlrCRDiaCalcField
			End Get
			Set
				Me.vlrCRDiaCalcField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrCRDiaSuspInf() As String
			Get
				Return Me.vlrCRDiaSuspInfField
			End Get
			Set
				Me.vlrCRDiaSuspInfField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
		Public Property vlrCRDiaSuspCalc() As String
			Get
				Return Me.vlrCRDiaSuspCalcField
			End Get
			Set
				Me.vlrCRDiaSuspCalcField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' One entry of the Men group. Unlike the Dec and Dia entries it has no period element, so
	''' CRMen sits at Order 0 and natRend at Order 3. Inserting an element in front would mean
	''' renumbering every Order after it.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")>  _
	Public Class ReinfEvtRetInfoTotalIdeEstabTotApurMen
		
		Private cRMenField As String
		
		Private vlrBaseCRMenField As String
		
		Private vlrBaseCRMenSuspField As String
		
		Private natRendField As String
		
		Private totApurTribMenField As ReinfEvtRetInfoTotalIdeEstabTotApurMenTotApurTribMen
		
		''' <summary>
		''' Fills in the nested totals so a new entry serializes with a totApurTribMen element even
		''' before any amount is set.
		''' </summary>
		Public Sub New
			MyBase.New
			Me.totApurTribMenField = New ReinfEvtRetInfoTotalIdeEstabTotApurMenTotApurTribMen
		End Sub
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property CRMen() As String
			Get
				Return Me.cRMenField
			End Get
			Set
				Me.cRMenField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property vlrBaseCRMen() As String
			Get
				Return Me.vlrBaseCRMenField
			End Get
			Set
				Me.vlrBaseCRMenField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrBaseCRMenSusp() As String
			Get
				Return Me.vlrBaseCRMenSuspField
			End Get
			Set
				Me.vlrBaseCRMenSuspField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=3)>  _
		Public Property natRend() As String
			Get
				Return Me.natRendField
			End Get
			Set
				Me.natRendField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
		Public Property totApurTribMen() As ReinfEvtRetInfoTotalIdeEstabTotApurMenTotApurTribMen
			Get
				Return Me.totApurTribMenField
			End Get
			Set
				Me.totApurTribMenField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Amount texts for a Men entry, with the same layout as the Dec and Dia totals. It is a
	''' separate class because its element names carry the Men suffix.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")>  _
	Public Class ReinfEvtRetInfoTotalIdeEstabTotApurMenTotApurTribMen
		
		Private vlrCRMenInfField As String
		
		Private vlrCRMenCalcField As String
		
		Private vlrCRMenSuspInfField As String
		
		Private vlrCRMenSuspCalcField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property vlrCRMenInf() As String
			Get
				Return Me.vlrCRMenInfField
			End Get
			Set
				Me.vlrCRMenInfField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property vlrCRMenCalc() As String
			Get
				Return Me.vlrCRMenCalcField
			End Get
			Set
				Me.vlrCRMenCalcField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrCRMenSuspInf() As String
			Get
				Return Me.vlrCRMenSuspInfField
			End Get
			Set
				Me.vlrCRMenSuspInfField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
		Public Property vlrCRMenSuspCalc() As String
			Get
				Return Me.vlrCRMenSuspCalcField
			End Get
			Set
				Me.vlrCRMenSuspCalcField = value
			End Set
		End Property
	End Class
	
End Namespace
