' Carries one row of six values on top of Talledex.UAU.DAL.Info: an Integer NumAudc_acc, the Short
' NumMsc_acc and Ano_acc, Conta_acc, UsrCad_acc and the Date DataCad_acc. Values go in through the
' full constructor or the properties, and ColumnNames supplies a cached names object from
' _AuditoriaContabilContaContabil.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes this class to COM through an interface generated from its public members.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AuditoriaContabilContaContabilInfo

	Inherits Talledex.UAU.DAL.Info

	Protected _NumAudc_acc As Integer
	Protected _NumMsc_acc As Short
	Protected _Ano_acc As Short
	Protected _Conta_acc As String
	Protected _UsrCad_acc As String
	Protected _DataCad_acc As Date

	Public Sub New()
	End Sub
	''' <summary>
	''' Assigns through the Overridable properties, so subclass setter overrides run during
	''' construction. The parameterless constructor leaves DataCad_acc at Date.MinValue.
	''' </summary>
	Public Sub New(ByVal NumAudc_acc As Integer, ByVal NumMsc_acc As Short, ByVal Ano_acc As Short, ByVal Conta_acc As String, ByVal UsrCad_acc As String, ByVal DataCad_acc As Date)
		Me.NumAudc_acc = NumAudc_acc
		Me.NumMsc_acc = NumMsc_acc
		Me.Ano_acc = Ano_acc
		Me.Conta_acc = Conta_acc
		Me.UsrCad_acc = UsrCad_acc
		Me.DataCad_acc = DataCad_acc
	End Sub
	Public Overridable Property NumAudc_acc() As Integer
		Get
			Return _NumAudc_acc
		End Get
		Set(ByVal value As Integer)
			Me._NumAudc_acc = value
		End Set
	End Property
	Public Overridable Property NumMsc_acc() As Short
		Get
			Return _NumMsc_acc
		End Get
		Set(ByVal value As Short)
			Me._NumMsc_acc = value
		End Set
	End Property
	Public Overridable Property Ano_acc() As Short
		Get
			Return _Ano_acc
		End Get
		Set(ByVal value As Short)
			Me._Ano_acc = value
		End Set
	End Property
	Public Overridable Property Conta_acc() As String
		Get
			Return _Conta_acc
		End Get
		Set(ByVal value As String)
			Me._Conta_acc = value
		End Set
	End Property
	Public Overridable Property UsrCad_acc() As String
		Get
			Return _UsrCad_acc
		End Get
		Set(ByVal value As String)
			Me._UsrCad_acc = value
		End Set
	End Property
	Public Overridable Property DataCad_acc() As Date
		Get
			Return _DataCad_acc
		End Get
		Set(ByVal value As Date)
			Me._DataCad_acc = value
		End Set
	End Property

	Dim _ColumnNames As _AuditoriaContabilContaContabil.AuditoriaContabilContaContabilColumnNames
	''' <summary>
	''' Built on the first call and kept in _ColumnNames, so every later call on this instance
	''' returns the same object.
	''' </summary>
	Public Function ColumnNames() As _AuditoriaContabilContaContabil.AuditoriaContabilContaContabilColumnNames
		If _ColumnNames Is Nothing Then _ColumnNames = New _AuditoriaContabilContaContabil.AuditoriaContabilContaContabilColumnNames
		Return _ColumnNames
	End Function

End Class
