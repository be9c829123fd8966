' Holds six values for one record as Overridable properties over protected fields, and builds
' either an empty instance or a filled one from a full argument list. Two fields are nullable
' while their properties are plain Byte, so those two stay empty until first assigned. ColumnNames
' lazily builds a column-names object and keeps it for the instance. The AutoDual attribute
' exposes the class to COM clients through a generated dual interface, usable by early or late
' binding.
#Region "Imports"
Imports System

Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

#End Region

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PesTelInfo
	Inherits Info

#Region "Variables"
	' Properties
	Protected _Pes_tel As System.Int32
	Protected _Fone_tel As System.String
	Protected _Ddd_tel As System.String
	Protected _Ram_tel As System.String
	''' <summary>
	''' These two are nullable but their properties are Byte, so the getter narrows on read. On an
	''' instance from the parameterless constructor, reading either before assigning it raises
	''' InvalidOperationException. Any assignment through the setter stores a value.
	''' </summary>
	Protected _Tipo_tel As Nullable(Of System.Byte)
	Protected _Principal_tel As Nullable(Of System.Byte)
#End Region

	Public Sub New()
	End Sub

	Public Sub New(
	  ByVal Pes_tel As System.Int32,
	  ByVal Fone_tel As System.String,
	  ByVal Ddd_tel As System.String,
	  ByVal Ram_tel As System.String,
	  ByVal Tipo_tel As System.Byte,
	  ByVal Principal_tel As System.Byte
	) 
		' Me. is required because each parameter shadows the property of the same name. Assigning
		' through the Overridable properties means a derived class's setter overrides already run
		' during construction.
		Me.Pes_tel = Pes_tel
		Me.Fone_tel = Fone_tel
		Me.Ddd_tel = Ddd_tel
		Me.Ram_tel = Ram_tel
		Me.Tipo_tel = Tipo_tel
		Me.Principal_tel = Principal_tel
	End Sub

#Region "Public Properties"
	Public Overridable Property Pes_tel() As System.Int32
		Get
			Return _Pes_tel
		End Get
		Set
			_Pes_tel = value
		End Set
	End Property

	Public Overridable Property Fone_tel() As System.String
		Get
			Return _Fone_tel
		End Get
		Set
			_Fone_tel = value
		End Set
	End Property

	Public Overridable Property Ddd_tel() As System.String
		Get
			Return _Ddd_tel
		End Get
		Set
			_Ddd_tel = value
		End Set
	End Property

	Public Overridable Property Ram_tel() As System.String
		Get
			Return _Ram_tel
		End Get
		Set
			_Ram_tel = value
		End Set
	End Property

	Public Overridable Property Tipo_tel() As System.Byte
		Get
			Return _Tipo_tel
		End Get
		Set
			_Tipo_tel = value
		End Set
	End Property

	Public Overridable Property Principal_tel() As System.Byte
		Get
			Return _Principal_tel
		End Get
		Set
			_Principal_tel = value
		End Set
	End Property

#End Region

#Region "Parsing Methods"
#End Region

#Region "Column Names Class"

	Public Function ColumnNames() As _PesTel.PesTelColumnNames
		Static columnNamesCache As _PesTel.PesTelColumnNames
		' A Static local in an instance method is kept per instance, so the first call on an
		' object creates the names object. Later calls on the same object return that same
		' reference.
		If columnNamesCache Is Nothing Then		columnNamesCache = New _PesTel.PesTelColumnNames()
		Return columnNamesCache
	End Function
#End Region

End Class
