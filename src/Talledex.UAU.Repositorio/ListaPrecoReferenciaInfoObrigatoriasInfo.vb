' Carries six values in memory, each in a protected field behind an overridable property that
' simply stores and returns it, and none of them nullable, so every property can be read on an
' empty instance and yields its type's default (0, Nothing, or DateTime.MinValue). The
' six-argument constructor fills all of them through the setters, and ColumnNames lazily supplies
' one cached _ListaPrecoReferenciaInfoObrigatorias.ListaPrecoReferenciaInfoObrigatoriasColumnNames
' object per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual generates a dual COM interface from the public members in order; reordering them
''' changes what COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ListaPrecoReferenciaInfoObrigatoriasInfo
	Inherits Info    

	Protected _NumLista_lprio As Integer
	Protected _Campo_lprio As String
	Protected _Tabela_lprio As String
	Protected _UsrCad_lprio As String
	Protected _DataCad_lprio As DateTime
	Protected _Descricao_lprio As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Calls the parameterless constructor first, then assigns through the overridable properties,
    ''' so derived overrides already take effect during construction.
    ''' </summary>
    Public Sub New(NumLista_lprio As Integer, Campo_lprio As String, Tabela_lprio As String, UsrCad_lprio As String, _
                DataCad_lprio As Date, Descricao_lprio As String)
        Me.New()
        Me.NumLista_lprio = NumLista_lprio
        Me.Campo_lprio = Campo_lprio
        Me.Tabela_lprio = Tabela_lprio
        Me.UsrCad_lprio = UsrCad_lprio
        Me.DataCad_lprio = DataCad_lprio
        Me.Descricao_lprio = Descricao_lprio
    End Sub

	 
	Public Overridable Property NumLista_lprio As Integer
		Get
			Return Me._NumLista_lprio
		End Get
		Set(value As Integer)
			Me._NumLista_lprio = value
		End Set
	End Property
	 
	Public Overridable Property Campo_lprio As String
		Get
			Return Me._Campo_lprio
		End Get
		Set(value As String)
			Me._Campo_lprio = value
		End Set
	End Property
	 
	Public Overridable Property Tabela_lprio As String
		Get
			Return Me._Tabela_lprio
		End Get
		Set(value As String)
			Me._Tabela_lprio = value
		End Set
	End Property
	 
	Public Overridable Property UsrCad_lprio As String
		Get
			Return Me._UsrCad_lprio
		End Get
		Set(value As String)
			Me._UsrCad_lprio = value
		End Set
	End Property
	 
	Public Overridable Property DataCad_lprio As DateTime
		Get
			Return Me._DataCad_lprio
		End Get
		Set(value As DateTime)
			Me._DataCad_lprio = value
		End Set
	End Property
	 
	Public Overridable Property Descricao_lprio As String
		Get
			Return Me._Descricao_lprio
		End Get
		Set(value As String)
			Me._Descricao_lprio = value
		End Set
	End Property
    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called, then holds the shared object for this
    ''' instance.
    ''' </summary>
    Private _ColumnNames As _ListaPrecoReferenciaInfoObrigatorias.ListaPrecoReferenciaInfoObrigatoriasColumnNames
	Public Function ColumnNames() As _ListaPrecoReferenciaInfoObrigatorias.ListaPrecoReferenciaInfoObrigatoriasColumnNames
        ' Only the first call creates the object; later calls return the cached one.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ListaPrecoReferenciaInfoObrigatorias.ListaPrecoReferenciaInfoObrigatoriasColumnNames
        End If
        Return _ColumnNames
    End Function

End Class
