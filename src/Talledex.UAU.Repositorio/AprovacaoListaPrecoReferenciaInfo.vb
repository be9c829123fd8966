' Holds three values (an Int32, a String and a DateTime) in a COM-visible data object. They are
' set either through the setters or through the constructor, and ColumnNames returns a companion
' object cached per instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AprovacaoListaPrecoReferenciaInfo
Inherits Info

	Private _NumLista_alpr As Int32
	Private _Usr_alpr As System.String
	Private _Data_alpr As System.DateTime

	Public Sub New()
	End Sub

	''' <summary>
	''' Assigns through the Overridable properties, so derived overrides run during construction.
	''' </summary>
	Public Sub New(
		ByVal NumLista_alpr As Int32,
		ByVal Usr_alpr As System.String,
		ByVal Data_alpr As System.DateTime)

		Me.NumLista_alpr = NumLista_alpr
		Me.Usr_alpr = Usr_alpr
		Me.Data_alpr = Data_alpr
	End Sub

	Public Overridable Property NumLista_alpr() As Int32
		Get
			Return _NumLista_alpr
		End Get
		Set(value As Int32)
			_NumLista_alpr = value
		End Set
	End Property

	Public Overridable Property Usr_alpr() As System.String
		Get
			Return _Usr_alpr
		End Get
		Set(value As System.String)
			_Usr_alpr = value
		End Set
	End Property

	Public Overridable Property Data_alpr() As System.DateTime
		Get
			Return _Data_alpr
		End Get
		Set(value As System.DateTime)
			_Data_alpr = value
		End Set
	End Property

	Private mColumnNames As _AprovacaoListaPrecoReferencia.AprovacaoListaPrecoReferenciaColumnNames
	Public Function ColumnNames() As _AprovacaoListaPrecoReferencia.AprovacaoListaPrecoReferenciaColumnNames
		' The object is built on the first call only and reused afterwards.
		If mColumnNames Is Nothing Then mColumnNames = New _AprovacaoListaPrecoReferencia.AprovacaoListaPrecoReferenciaColumnNames()

		Return mColumnNames
	End Function
End Class
