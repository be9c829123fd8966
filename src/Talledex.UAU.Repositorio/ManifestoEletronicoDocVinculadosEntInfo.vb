Option Strict On
Option Explicit On

''' <summary>
''' Data object class that maps the 'ManifestoEletronicoDocVinculados' table.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ManifestoEletronicoDocVinculadosEntInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Fields are Private, so a derived class can reach these values only through the
	''' Overridable properties below.
	''' </summary>
	Private _Num_medve As Integer
	Private _NumMemd_medve As Integer
	''' <summary>
	''' Int16 holds -32768 to 32767. Under Option Strict On, an Integer variable must go through
	''' CShort before it is assigned here, and CShort(40000) throws OverflowException.
	''' </summary>
	Private _EmpresaNfe_medve As Int16
	Private _NumNfe_medve As Integer

#Region " Constructors "

	''' <summary>
	''' Creates a new <see cref="ManifestoEletronicoDocVinculadosEntInfo"/> instance.
	''' </summary>
	Public Sub New()
	End Sub 'New

	''' <summary>
	''' Creates a new <see cref="ManifestoEletronicoDocVinculadosEntInfo"/> instance.
	''' </summary>
	Public Sub New( _
			ByVal Num_medve As Integer, _
			ByVal NumMemd_medve As Integer, _
			ByVal EmpresaNfe_medve As Int16, _
			ByVal NumNfe_medve As Integer)

		' These assignments go through the Overridable properties, so an override in a derived
		' class runs here, before that class's own field initializers.
		Me.Num_medve = Num_medve
		Me.NumMemd_medve = NumMemd_medve
		Me.EmpresaNfe_medve = EmpresaNfe_medve
		Me.NumNfe_medve = NumNfe_medve
	End Sub 'New

#End Region

#Region " Public Properties "

	Public Overridable Property Num_medve() As Integer
		Get
			Return Me._Num_medve
		End Get
		Set(ByVal Value As Integer)
			Me._Num_medve = Value
		End Set
	End Property

	Public Overridable Property NumMemd_medve() As Integer
		Get
			Return Me._NumMemd_medve
		End Get
		Set(ByVal Value As Integer)
			Me._NumMemd_medve = Value
		End Set
	End Property

	Public Overridable Property EmpresaNfe_medve() As Int16
		Get
			Return Me._EmpresaNfe_medve
		End Get
		Set(ByVal Value As Int16)
			Me._EmpresaNfe_medve = Value
		End Set
	End Property

	Public Overridable Property NumNfe_medve() As Integer
		Get
			Return Me._NumNfe_medve
		End Get
		Set(ByVal Value As Integer)
			Me._NumNfe_medve = Value
		End Set
	End Property

#End Region 'Public Properties

	''' <summary>
	''' ColumnNames uses the _ManifestoEletronicoDocVinculadosEnt type, not the
	''' _ManifestoEletronicoDocVinculados type used by ManifestoEletronicoDocVinculadosInfo.
	''' </summary>
	Private _ColumnNames As _ManifestoEletronicoDocVinculadosEnt.ManifestoEletronicoDocVinculadosEntColumnNames

	''' <summary>
	''' Gets an object containing the names of the table columns.
	''' </summary>
	''' <remarks>
	''' You can use this object to get a column name.
	''' </remarks>
	Public Function ColumnNames() As _ManifestoEletronicoDocVinculadosEnt.ManifestoEletronicoDocVinculadosEntColumnNames

		' The first call creates the object and later calls return that same instance.
		If Me._ColumnNames Is Nothing Then
			Me._ColumnNames = New _ManifestoEletronicoDocVinculadosEnt.ManifestoEletronicoDocVinculadosEntColumnNames()
		End If
		Return Me._ColumnNames
	End Function 'ColumnNames

End Class 'ManifestoEletronicoDocVinculadosEntInfo
