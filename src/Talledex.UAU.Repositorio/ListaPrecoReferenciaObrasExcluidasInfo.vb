' Carries five values in memory, each in a protected field behind an overridable property with no
' checks. None are nullable, so reading a property on an empty instance gives the type default
' instead of an exception. The five-argument constructor fills everything through the setters, and
' ColumnNames creates its column-names object once per instance and then reuses it.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM interop generate a dual interface from these public members in declaration
''' order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ListaPrecoReferenciaObrasExcluidasInfo
	Inherits Info    

	Protected _NumLista_lproe As Integer
	''' <summary>
	''' Int16, so values outside -32768 through 32767 cannot be stored here.
	''' </summary>
	Protected _Empresa_lproe As Int16
	Protected _Obra_lproe As String
	Protected _UsrCad_lproe As String
	Protected _DataCad_lproe As DateTime

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the overridable properties after the parameterless constructor, so derived
    ''' overrides run during construction.
    ''' </summary>
    Public Sub New(NumLista_lproe As Integer, Empresa_lproe As Int16, Obra_lproe As String, _
                UsrCad_lproe As String, DataCad_lproe As Date)
        Me.New()
        Me.NumLista_lproe = NumLista_lproe
        Me.Empresa_lproe = Empresa_lproe
        Me.Obra_lproe = Obra_lproe
        Me.UsrCad_lproe = UsrCad_lproe
        Me.DataCad_lproe = DataCad_lproe
    End Sub

	 
	Public Overridable Property NumLista_lproe As Integer
		Get
			Return Me._NumLista_lproe
		End Get
		Set(value As Integer)
			Me._NumLista_lproe = value
		End Set
	End Property
	 
	Public Overridable Property Empresa_lproe As Int16
		Get
			Return Me._Empresa_lproe
		End Get
		Set(value As Int16)
			Me._Empresa_lproe = value
		End Set
	End Property
	 
	Public Overridable Property Obra_lproe As String
		Get
			Return Me._Obra_lproe
		End Get
		Set(value As String)
			Me._Obra_lproe = value
		End Set
	End Property
	 
	Public Overridable Property UsrCad_lproe As String
		Get
			Return Me._UsrCad_lproe
		End Get
		Set(value As String)
			Me._UsrCad_lproe = value
		End Set
	End Property
	 
	Public Overridable Property DataCad_lproe As DateTime
		Get
			Return Me._DataCad_lproe
		End Get
		Set(value As DateTime)
			Me._DataCad_lproe = value
		End Set
	End Property

    Private _ColumnNames As _ListaPrecoReferenciaObrasExcluidas.ListaPrecoReferenciaObrasExcluidasColumnNames
    Public Function ColumnNames() As _ListaPrecoReferenciaObrasExcluidas.ListaPrecoReferenciaObrasExcluidasColumnNames
        ' Creates the column-names object only on the first call; every later call returns that
        ' same cached object.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ListaPrecoReferenciaObrasExcluidas.ListaPrecoReferenciaObrasExcluidasColumnNames
        End If
            Return _ColumnNames
    End Function

End Class
