' Holds six values (indRetif, nrRecibo, perApur, tpAmb, procEmi and verProc), each as a property
' over a private field; the last four match TIdeEventoPeriodico. Every value has an XmlIgnore
' XSpecified flag that XmlSerializer reads to decide whether to write the element and sets to True
' when it reads one. The constructor clears all six flags, so a caller filling this object for
' output must set each value and its flag together. After deserialization, only the flags show
' which elements were present, because indRetif, tpAmb and procEmi read as 0 when absent.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.Tipos

	<System.Serializable(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class TIdeEventoRecibo

		''' <summary>
		''' indRetif is unsigned, so it cannot store negative values. As with the other UInteger
		''' members, 0 is both the default and a value the serializer will write once the flag is
		''' True.
		''' </summary>
		Private indRetifField As UInteger

		Private nrReciboField As String

		Private perApurField As String

		Private tpAmbField As UInteger

		Private procEmiField As UInteger

		Private verProcField As String

		''' <summary>
		''' Because the flags start cleared, an object that is built and serialized without further
		''' setup produces no child elements at all.
		''' </summary>
		Public Sub New()
			indRetifSpecified = False
			nrReciboSpecified = False
			perApurSpecified = False
			tpAmbSpecified = False
			procEmiSpecified = False
			verProcSpecified = False
		End Sub

		Public Property indRetif() As UInteger
			Get
				Return Me.indRetifField
			End Get
			Set(value As UInteger)
				Me.indRetifField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property indRetifSpecified() As Boolean
			Get
				Return Me.indRetifSpecifiedField
			End Get
			Set(value As Boolean)
				Me.indRetifSpecifiedField = value
			End Set
		End Property
		Private indRetifSpecifiedField As Boolean

		''' <summary>
		''' Nothing in this class ties nrRecibo to indRetif; each is written or omitted solely by
		''' its own flag.
		''' </summary>
		Public Property nrRecibo() As String
			Get
				Return Me.nrReciboField
			End Get
			Set(value As String)
				Me.nrReciboField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property nrReciboSpecified() As Boolean
			Get
				Return Me.nrReciboSpecifiedField
			End Get
			Set(value As Boolean)
				Me.nrReciboSpecifiedField = value
			End Set
		End Property
		Private nrReciboSpecifiedField As Boolean

		Public Property perApur() As String
			Get
				Return Me.perApurField
			End Get
			Set(value As String)
				Me.perApurField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property perApurSpecified() As Boolean
			Get
				Return Me.perApurSpecifiedField
			End Get
			Set(value As Boolean)
				Me.perApurSpecifiedField = value
			End Set
		End Property
		Private perApurSpecifiedField As Boolean

		Public Property tpAmb() As UInteger
			Get
				Return Me.tpAmbField
			End Get
			Set(value As UInteger)
				Me.tpAmbField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property tpAmbSpecified() As Boolean
			Get
				Return Me.tpAmbSpecifiedField
			End Get
			Set(value As Boolean)
				Me.tpAmbSpecifiedField = value
			End Set
		End Property
		Private tpAmbSpecifiedField As Boolean

		Public Property procEmi() As UInteger
			Get
				Return Me.procEmiField
			End Get
			Set(value As UInteger)
				Me.procEmiField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property procEmiSpecified() As Boolean
			Get
				Return Me.procEmiSpecifiedField
			End Get
			Set(value As Boolean)
				Me.procEmiSpecifiedField = value
			End Set
		End Property
		Private procEmiSpecifiedField As Boolean

		Public Property verProc() As String
			Get
				Return Me.verProcField
			End Get
			Set(value As String)
				Me.verProcField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property verProcSpecified() As Boolean
			Get
				Return Me.verProcSpecifiedField
			End Get
			Set(value As Boolean)
				Me.verProcSpecifiedField = value
			End Set
		End Property
		Private verProcSpecifiedField As Boolean

	End Class
End Namespace
