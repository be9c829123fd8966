' Carries one DescAcrManutencao record as typed fields behind Overridable properties, on top of
' Info. Six fields are Nullable, yet their properties expose the plain type: setters wrap the
' value and getters unwrap it with .Value. The full constructor therefore leaves every field set,
' while the empty one leaves those six with no value. ColumnNames supplies a per-instance
' column-name object that is built on first use.
#Region "Imports"
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio._DescAcrManutencao
#End Region

''' <summary>
''' AutoDual has COM derive a dual interface from the public members, so adding or reordering
''' members changes that interface for COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class DescAcrManutencaoInfo
	Inherits Info
	
	Private _NumSeq_DescAcrMnt As Integer
	Private _NumMnt_DescAcrMnt As Integer
	Private _NumPatMnt_DescAcrMnt As Integer
	Private _Valor_DescAcrMnt As Double
	''' <summary>
	''' This field has no value after the parameterless constructor, and neither do the next four
	''' Nullable fields or TipoDescCot; reading their properties then throws
	''' InvalidOperationException.
	''' </summary>
	Private _EmpDescCot_DescAcrMnt As Nullable(Of Int16)
	Private _CodFornDescCot_DescAcrMnt As Nullable(Of Integer)
	Private _NumCotDescCot_DescAcrMnt As Nullable(Of Integer)
	Private _NumSimDescCot_DescAcrMnt As Nullable(Of Integer)
	Private _CondicaoDescCot_DescAcrMnt As Nullable(Of Byte)
	Private _Tipo_DescAcrMnt As Boolean
	Private _TipoDescCot_DescAcrMnt As Nullable(Of Byte)
	
	Public Sub New()
		MyBase.New()
	End Sub
	
	''' <summary>
	''' Assigns through the Overridable properties rather than the fields, so subclass setter
	''' overrides run here; because no argument is nullable, every field holds a value afterwards.
	''' </summary>
	Public Sub New(ByVal NumSeq_DescAcrMnt As Integer, ByVal NumMnt_DescAcrMnt As Integer, ByVal NumPatMnt_DescAcrMnt As Integer, ByVal Valor_DescAcrMnt As Double, ByVal EmpDescCot_DescAcrMnt As Int16, ByVal CodFornDescCot_DescAcrMnt As Integer, ByVal NumCotDescCot_DescAcrMnt As Integer, ByVal NumSimDescCot_DescAcrMnt As Integer, ByVal CondicaoDescCot_DescAcrMnt As Byte, ByVal Tipo_DescAcrMnt As Boolean, ByVal TipoDescCot_DescAcrMnt As Byte)
		Me.NumSeq_DescAcrMnt = NumSeq_DescAcrMnt
		Me.NumMnt_DescAcrMnt = NumMnt_DescAcrMnt
		Me.NumPatMnt_DescAcrMnt = NumPatMnt_DescAcrMnt
		Me.Valor_DescAcrMnt = Valor_DescAcrMnt
		Me.EmpDescCot_DescAcrMnt = EmpDescCot_DescAcrMnt
		Me.CodFornDescCot_DescAcrMnt = CodFornDescCot_DescAcrMnt
		Me.NumCotDescCot_DescAcrMnt = NumCotDescCot_DescAcrMnt
		Me.NumSimDescCot_DescAcrMnt = NumSimDescCot_DescAcrMnt
		Me.CondicaoDescCot_DescAcrMnt = CondicaoDescCot_DescAcrMnt
		Me.Tipo_DescAcrMnt = Tipo_DescAcrMnt
		Me.TipoDescCot_DescAcrMnt = TipoDescCot_DescAcrMnt
	End Sub

	Public Overridable Property NumSeq_DescAcrMnt As Integer
		Get
			Return Me._NumSeq_DescAcrMnt
		End Get
		Set(value As Integer)
			Me._NumSeq_DescAcrMnt = value
		End Set
	End Property
	
	Public Overridable Property NumMnt_DescAcrMnt As Integer
		Get
			Return Me._NumMnt_DescAcrMnt
		End Get
		Set(value As Integer)
			Me._NumMnt_DescAcrMnt = value
		End Set
	End Property
	
	Public Overridable Property NumPatMnt_DescAcrMnt As Integer
		Get
			Return Me._NumPatMnt_DescAcrMnt
		End Get
		Set(value As Integer)
			Me._NumPatMnt_DescAcrMnt = value
		End Set
	End Property
	
	Public Overridable Property Valor_DescAcrMnt As Double
		Get
			Return Me._Valor_DescAcrMnt
		End Get
		Set(value As Double)
			Me._Valor_DescAcrMnt = value
		End Set
	End Property
	
	''' <summary>
	''' Example: New DescAcrManutencaoInfo() followed by a read of this property throws rather than
	''' returning 0, since .Value is taken from an empty Nullable.
	''' </summary>
	Public Overridable Property EmpDescCot_DescAcrMnt As Int16
		Get
			Return Me._EmpDescCot_DescAcrMnt.Value
		End Get
		Set(value As Int16)
			Me._EmpDescCot_DescAcrMnt = value
		End Set
	End Property
	
	Public Overridable Property CodFornDescCot_DescAcrMnt As Integer
		Get
			Return Me._CodFornDescCot_DescAcrMnt.Value
		End Get
		Set(value As Integer)
			Me._CodFornDescCot_DescAcrMnt = value
		End Set
	End Property
	
	Public Overridable Property NumCotDescCot_DescAcrMnt As Integer
		Get
			Return Me._NumCotDescCot_DescAcrMnt.Value
		End Get
		Set(value As Integer)
			Me._NumCotDescCot_DescAcrMnt = value
		End Set
	End Property
	
	Public Overridable Property NumSimDescCot_DescAcrMnt As Integer
		Get
			Return Me._NumSimDescCot_DescAcrMnt.Value
		End Get
		Set(value As Integer)
			Me._NumSimDescCot_DescAcrMnt = value
		End Set
	End Property
	
	Public Overridable Property CondicaoDescCot_DescAcrMnt As Byte
		Get
			Return Me._CondicaoDescCot_DescAcrMnt.Value
		End Get
		Set(value As Byte)
			Me._CondicaoDescCot_DescAcrMnt = value
		End Set
	End Property
	
	Public Overridable Property Tipo_DescAcrMnt As Boolean
		Get
			Return Me._Tipo_DescAcrMnt
		End Get
		Set(value As Boolean)
			Me._Tipo_DescAcrMnt = value
		End Set
	End Property
	
	Public Overridable Property TipoDescCot_DescAcrMnt As Byte
		Get
			Return Me._TipoDescCot_DescAcrMnt.Value
		End Get
		Set(value As Byte)
			Me._TipoDescCot_DescAcrMnt = value
		End Set
	End Property

	Private _columnNames As DescAcrManutencaoColumnNames

	''' <summary>
	''' Creates the column-name object on the first call and returns that same instance on every
	''' later call.
	''' </summary>
	Public Function ColumnNames() As DescAcrManutencaoColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New DescAcrManutencaoColumnNames
		End If
		Return _columnNames
	End Function

End Class
