' Carries one row on top of Talledex.UAU.DAL.Info, exposed to COM: an Integer NumAudc_ace, the
' Short Empresa_ace, Ano_ace and NumMsc_ace, plus UsrCad_ace and the Date DataCad_ace. Values are
' set through the full constructor or the properties without checks, and ColumnNames supplies a
' cached names object from _AuditoriaContabilEmpresa.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AuditoriaContabilEmpresaInfo

	Inherits Talledex.UAU.DAL.Info

	Protected _NumAudc_ace As Integer
	Protected _Empresa_ace As Short
	Protected _Ano_ace As Short
	Protected _NumMsc_ace As Short
	Protected _UsrCad_ace As String
	Protected _DataCad_ace As Date

	Public Sub New()
	End Sub
	''' <summary>
	''' The parameter order differs from AuditoriaContabilContaContabilInfo: here Empresa_ace and
	''' Ano_ace come before NumMsc_ace, so positional calls must follow this signature. Each value
	''' goes through its Overridable property.
	''' </summary>
	Public Sub New(ByVal NumAudc_ace As Integer, ByVal Empresa_ace As Short, ByVal Ano_ace As Short, ByVal NumMsc_ace As Short, ByVal UsrCad_ace As String, ByVal DataCad_ace As Date)
		Me.NumAudc_ace = NumAudc_ace
		Me.Empresa_ace = Empresa_ace
		Me.Ano_ace = Ano_ace
		Me.NumMsc_ace = NumMsc_ace
		Me.UsrCad_ace = UsrCad_ace
		Me.DataCad_ace = DataCad_ace
	End Sub
	Public Overridable Property NumAudc_ace() As Integer
		Get
			Return _NumAudc_ace
		End Get
		Set(ByVal value As Integer)
			Me._NumAudc_ace = value
		End Set
	End Property
	Public Overridable Property Empresa_ace() As Short
		Get
			Return _Empresa_ace
		End Get
		Set(ByVal value As Short)
			Me._Empresa_ace = value
		End Set
	End Property
	Public Overridable Property Ano_ace() As Short
		Get
			Return _Ano_ace
		End Get
		Set(ByVal value As Short)
			Me._Ano_ace = value
		End Set
	End Property
	Public Overridable Property NumMsc_ace() As Short
		Get
			Return _NumMsc_ace
		End Get
		Set(ByVal value As Short)
			Me._NumMsc_ace = value
		End Set
	End Property
	Public Overridable Property UsrCad_ace() As String
		Get
			Return _UsrCad_ace
		End Get
		Set(ByVal value As String)
			Me._UsrCad_ace = value
		End Set
	End Property
	Public Overridable Property DataCad_ace() As Date
		Get
			Return _DataCad_ace
		End Get
		Set(ByVal value As Date)
			Me._DataCad_ace = value
		End Set
	End Property

	Dim _ColumnNames As _AuditoriaContabilEmpresa.AuditoriaContabilEmpresaColumnNames
	''' <summary>
	''' Built once on the first call and reused for this instance afterwards.
	''' </summary>
	Public Function ColumnNames() As _AuditoriaContabilEmpresa.AuditoriaContabilEmpresaColumnNames
		If _ColumnNames Is Nothing Then _ColumnNames = New _AuditoriaContabilEmpresa.AuditoriaContabilEmpresaColumnNames
		Return _ColumnNames
	End Function

End Class
