' Maps three repeating entry types of the consolidated return (namespace evtRetCons v2_01_02) for
' XmlSerializer, one per suffix: Men, Qui and Sem. Each class holds a code and two DCTF amount
' texts; the Qui and Sem entries put a Byte period number first at Order 0. There are no
' constructors or child objects, so each member stays Nothing or zero until its element appears in
' the XML.
Imports System.Xml.Serialization
Namespace EFDREINF.Comunicacao.v2_1_2.RetornoEventoCons
	''' <summary>
	''' Men entry with no period element, so CRMen takes Order 0. Its amounts stay as text and are
	''' not parsed.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
	Public Class ReinfEvtRetConsInfoTotalCRTotApurMen
		
		Private cRMenField As String
		
		Private vlrCRMenDCTFField As String
		
		Private vlrCRMenSuspDCTFField As String
		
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
		Public Property vlrCRMenDCTF() As String
			Get
				Return Me.vlrCRMenDCTFField
			End Get
			Set
				Me.vlrCRMenDCTFField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrCRMenSuspDCTF() As String
			Get
				Return Me.vlrCRMenSuspDCTFField
			End Get
			Set
				Me.vlrCRMenSuspDCTFField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Qui entry. perApurQui is a Byte, so period text outside 0 to 255, or text that is not
	''' numeric, makes deserialization fail.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
	Public Class ReinfEvtRetConsInfoTotalCRTotApurQui
		
		Private perApurQuiField As Byte
		
		Private cRQuiField As String
		
		Private vlrCRQuiDCTFField As String
		
		Private vlrCRQuiSuspDCTFField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property perApurQui() As Byte
			Get
				Return Me.perApurQuiField
			End Get
			Set
				Me.perApurQuiField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property CRQui() As String
			Get
				Return Me.cRQuiField
			End Get
			Set
				Me.cRQuiField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrCRQuiDCTF() As String
			Get
				Return Me.vlrCRQuiDCTFField
			End Get
			Set
				Me.vlrCRQuiDCTFField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
		Public Property vlrCRQuiSuspDCTF() As String
			Get
				Return Me.vlrCRQuiSuspDCTFField
			End Get
			Set
				Me.vlrCRQuiSuspDCTFField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Sem entry, laid out like the Qui entry. Its namespace is evtRetCons, so it does not bind
	''' elements from the evtRet namespace even where the element names match.
	''' </summary>
	<System.SerializableAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02")>  _
	Public Class ReinfEvtRetConsInfoTotalCRTotApurSem
		
		Private perApurSemField As Byte
		
		Private cRSemField As String
		
		Private vlrCRSemDCTFField As String
		
		Private vlrCRSemSuspDCTFField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property perApurSem() As Byte
			Get
				Return Me.perApurSemField
			End Get
			Set
				Me.perApurSemField = value
			End Set
		End Property
		
		''' <summary>
		''' The element name follows the property name CRSem, not the field spelling cRSem, so
		''' renaming this property changes which element is matched.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property CRSem() As String
			Get
				Return Me.cRSemField
			End Get
			Set
				Me.cRSemField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrCRSemDCTF() As String
			Get
				Return Me.vlrCRSemDCTFField
			End Get
			Set
				Me.vlrCRSemDCTFField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
		Public Property vlrCRSemSuspDCTF() As String
			Get
				Return Me.vlrCRSemSuspDCTFField
			End Get
			Set
				Me.vlrCRSemSuspDCTFField = value
			End Set
		End Property
	End Class
	
End Namespace
