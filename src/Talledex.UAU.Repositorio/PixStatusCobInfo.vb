' Stores an Int16 and two Strings for one record as Overridable properties over protected fields,
' built empty or from all three values. ColumnNames builds a column-names object on first call and
' keeps it for the instance.
#Region "Imports"
Imports System

Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

#End Region

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PixStatusCobInfo
	Inherits Info

#Region "Variables"
	' Properties
	Protected _Id_Pixsc As System.Int16
	Protected _Descricao_Pixsc As System.String
	Protected _StatusBacen_Pixsc As System.String
#End Region

	Public Sub New()
	End Sub

	Public Sub New(
	  ByVal Id_Pixsc As System.Int16,
	  ByVal Descricao_Pixsc As System.String,
	  ByVal StatusBacen_Pixsc As System.String
	) 
		' Me. is needed because the parameters shadow the properties; assignment goes through any
		' derived setter overrides.
		Me.Id_Pixsc = Id_Pixsc
		Me.Descricao_Pixsc = Descricao_Pixsc
		Me.StatusBacen_Pixsc = StatusBacen_Pixsc
	End Sub

#Region "Public Properties"
	Public Overridable Property Id_Pixsc() As System.Int16
		Get
			Return _Id_Pixsc
		End Get
		Set
			_Id_Pixsc = value
		End Set
	End Property

	Public Overridable Property Descricao_Pixsc() As System.String
		Get
			Return _Descricao_Pixsc
		End Get
		Set
			_Descricao_Pixsc = value
		End Set
	End Property

	Public Overridable Property StatusBacen_Pixsc() As System.String
		Get
			Return _StatusBacen_Pixsc
		End Get
		Set
			_StatusBacen_Pixsc = value
		End Set
	End Property

#End Region

#Region "Parsing Methods"
#End Region

#Region "Column Names Class"

	Public Function ColumnNames() As _PixStatusCob.PixStatusCobColumnNames
		Static columnNamesCache As _PixStatusCob.PixStatusCobColumnNames
		' Lazily created on the first call and cached per instance by the Static local.
		If columnNamesCache Is Nothing Then		columnNamesCache = New _PixStatusCob.PixStatusCobColumnNames()
		Return columnNamesCache
	End Function
#End Region

End Class
