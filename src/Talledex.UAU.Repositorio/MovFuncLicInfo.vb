''' <summary>
''' Holds four numeric values, NumCapRH_Mfl, NumMovF_Mfl, NumLF_Mfl and NumMot_Mfl, as one record
''' for the Talledex.UAU.DAL.Info layer. A caller either passes all four to the second constructor
''' or starts from the empty one and sets properties one by one; unset values read as 0. The
''' AutoDual attribute makes COM generate a dual interface from the public members, so their order
''' and signatures are part of that contract. ColumnNames builds one column-name object per instance
''' on first call and returns that same object afterwards.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class MovFuncLicInfo
	Inherits Talledex.UAU.DAL.Info

	Private _NumCapRH_Mfl As Integer
	Private _NumMovF_Mfl As Integer
	Private _NumLF_Mfl As Short
	Private _NumMot_Mfl As Integer
	Private _colunas As _MovFuncLic.MovFuncLicColumnNames

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(NumCapRH_Mfl As Integer, NumMovF_Mfl As Integer, NumLF_Mfl As Short, NumMot_Mfl As Integer)
		MyBase.New()
		Me.NumCapRH_Mfl = NumCapRH_Mfl
		Me.NumMovF_Mfl = NumMovF_Mfl
		Me.NumLF_Mfl = NumLF_Mfl
		Me.NumMot_Mfl = NumMot_Mfl
	End Sub

	Public Overridable Property NumCapRH_Mfl() As Integer
		Get
			Return _NumCapRH_Mfl
		End Get
		Set(value As Integer)
			_NumCapRH_Mfl = value
		End Set
	End Property

	Public Overridable Property NumMovF_Mfl() As Integer
		Get
			Return _NumMovF_Mfl
		End Get
		Set(value As Integer)
			_NumMovF_Mfl = value
		End Set
	End Property

	Public Overridable Property NumLF_Mfl() As Short
		Get
			Return _NumLF_Mfl
		End Get
		Set(value As Short)
			_NumLF_Mfl = value
		End Set
	End Property

	Public Overridable Property NumMot_Mfl() As Integer
		Get
			Return _NumMot_Mfl
		End Get
		Set(value As Integer)
			_NumMot_Mfl = value
		End Set
	End Property

	Public Function ColumnNames() As _MovFuncLic.MovFuncLicColumnNames
		If _colunas Is Nothing Then
			_colunas = New _MovFuncLic.MovFuncLicColumnNames
		End If
		Return _colunas
	End Function
 End Class
