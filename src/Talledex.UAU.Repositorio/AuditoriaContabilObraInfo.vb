' Holds NumAudc_aco, Empresa_aco, Obra_aco, UsrCad_aco and DataCad_aco as one row on top of
' Talledex.UAU.DAL.Info, exposed to COM. Values are assigned through the full constructor or the
' properties without checks, and ColumnNames supplies a cached names object from
' _AuditoriaContabilObra.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AuditoriaContabilObraInfo

	Inherits Talledex.UAU.DAL.Info

	Protected _NumAudc_aco As Integer
	Protected _Empresa_aco As Short
	Protected _Obra_aco As String
	Protected _UsrCad_aco As String
	Protected _DataCad_aco As Date

	Public Sub New()
	End Sub
	''' <summary>
	''' Goes through the Overridable properties, so a subclass setter override runs during
	''' construction. The parameterless constructor leaves the strings at Nothing and DataCad_aco at
	''' Date.MinValue.
	''' </summary>
	Public Sub New(ByVal NumAudc_aco As Integer, ByVal Empresa_aco As Short, ByVal Obra_aco As String, ByVal UsrCad_aco As String, ByVal DataCad_aco As Date)
		Me.NumAudc_aco = NumAudc_aco
		Me.Empresa_aco = Empresa_aco
		Me.Obra_aco = Obra_aco
		Me.UsrCad_aco = UsrCad_aco
		Me.DataCad_aco = DataCad_aco
	End Sub
	Public Overridable Property NumAudc_aco() As Integer
		Get
			Return _NumAudc_aco
		End Get
		Set(ByVal value As Integer)
			Me._NumAudc_aco = value
		End Set
	End Property
	Public Overridable Property Empresa_aco() As Short
		Get
			Return _Empresa_aco
		End Get
		Set(ByVal value As Short)
			Me._Empresa_aco = value
		End Set
	End Property
	Public Overridable Property Obra_aco() As String
		Get
			Return _Obra_aco
		End Get
		Set(ByVal value As String)
			Me._Obra_aco = value
		End Set
	End Property
	Public Overridable Property UsrCad_aco() As String
		Get
			Return _UsrCad_aco
		End Get
		Set(ByVal value As String)
			Me._UsrCad_aco = value
		End Set
	End Property
	Public Overridable Property DataCad_aco() As Date
		Get
			Return _DataCad_aco
		End Get
		Set(ByVal value As Date)
			Me._DataCad_aco = value
		End Set
	End Property

	Dim _ColumnNames As _AuditoriaContabilObra.AuditoriaContabilObraColumnNames
	''' <summary>
	''' Creates the names object lazily and keeps it in _ColumnNames for all later calls on this
	''' instance.
	''' </summary>
	Public Function ColumnNames() As _AuditoriaContabilObra.AuditoriaContabilObraColumnNames
		If _ColumnNames Is Nothing Then _ColumnNames = New _AuditoriaContabilObra.AuditoriaContabilObraColumnNames
		Return _ColumnNames
	End Function

End Class
