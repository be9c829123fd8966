Option Strict On
Option Explicit On

''' <summary>
''' Data object class that maps the 'ManifestoEletronicoMunicipDescarregamento' table.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ManifestoEletronicoMunicipDescarregamentoInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Fields are Private, so derived classes must go through the Overridable properties to
	''' change them.
	''' </summary>
	Private _Num_memd As Integer
	''' <summary>
	''' EmpresaMe_memd and NumMe_memd have the same types as Empresa_me (Int16) and Num_me
	''' (Integer) on ManifestoEletronicoInfo. An Integer variable needs CShort under Option
	''' Strict On, and values past 32767 throw OverflowException there.
	''' </summary>
	Private _EmpresaMe_memd As Int16
	Private _NumMe_memd As Integer
	Private _NumCid_memd As Integer

#Region " Constructors "

	''' <summary>
	''' Creates a new <see cref="ManifestoEletronicoMunicipDescarregamentoInfo"/> instance.
	''' </summary>
	Public Sub New()
	End Sub 'New

	''' <summary>
	''' Creates a new <see cref="ManifestoEletronicoMunicipDescarregamentoInfo"/> instance.
	''' </summary>
	Public Sub New( _
			ByVal Num_memd As Integer, _
			ByVal EmpresaMe_memd As Int16, _
			ByVal NumMe_memd As Integer, _
			ByVal NumCid_memd As Integer)

		' These assignments run through the Overridable properties, so a derived override
		' executes during construction.
		Me.Num_memd = Num_memd
		Me.EmpresaMe_memd = EmpresaMe_memd
		Me.NumMe_memd = NumMe_memd
		Me.NumCid_memd = NumCid_memd
	End Sub 'New

#End Region

#Region " Public Properties "

	Public Overridable Property Num_memd() As Integer
		Get
			Return Me._Num_memd
		End Get
		Set(ByVal Value As Integer)
			Me._Num_memd = Value
		End Set
	End Property

	Public Overridable Property EmpresaMe_memd() As Int16
		Get
			Return Me._EmpresaMe_memd
		End Get
		Set(ByVal Value As Int16)
			Me._EmpresaMe_memd = Value
		End Set
	End Property

	Public Overridable Property NumMe_memd() As Integer
		Get
			Return Me._NumMe_memd
		End Get
		Set(ByVal Value As Integer)
			Me._NumMe_memd = Value
		End Set
	End Property

	Public Overridable Property NumCid_memd() As Integer
		Get
			Return Me._NumCid_memd
		End Get
		Set(ByVal Value As Integer)
			Me._NumCid_memd = Value
		End Set
	End Property

#End Region 'Public Properties

	Private _ColumnNames As _ManifestoEletronicoMunicipDescarregamento.ManifestoEletronicoMunicipDescarregamentoColumnNames

	''' <summary>
	''' Gets an object containing the names of the table columns.
	''' </summary>
	''' <remarks>
	''' You can use this object to get a column name.
	''' </remarks>
	Public Function ColumnNames() As _ManifestoEletronicoMunicipDescarregamento.ManifestoEletronicoMunicipDescarregamentoColumnNames

		' The first call creates the object and later calls return the same instance.
		If Me._ColumnNames Is Nothing Then
			Me._ColumnNames = New _ManifestoEletronicoMunicipDescarregamento.ManifestoEletronicoMunicipDescarregamentoColumnNames()
		End If
		Return Me._ColumnNames
	End Function 'ColumnNames

End Class 'ManifestoEletronicoMunicipDescarregamentoInfo
