''' <summary>
''' Holds eight values of one record in Private fields behind Overridable properties, adds AnoMes as
''' a month-and-year text view of Mes_vo, and hands out a column-names object that is created
''' lazily. Data_vo and Status_vo are stored as Nullable but exposed as a plain Date and Boolean
''' through .Value. After the parameterless constructor those two throw until they are assigned,
''' whereas the full constructor fills all eight.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VoltaInfo
	Inherits Talledex.UAU.DAL.Info
	
	
#Region "Definice de Variaveis"
	
	Private _Empresa_vo As Short
	Private _Obra_vo As String
	Private _Mes_vo As Date
	Private _Quem_vo As String
	Private _Data_vo As Nullable(Of Date)
	Private _Status_vo As Nullable(Of Boolean)
	Private _TransfQtde_vo As Boolean
	Private _TransfSolicPlanej_vo As Boolean
	
#End Region
	
	#region "Construtores"
	
	Public Sub New()
		MyBase.New()
	End Sub
	
	
	''' <summary>
	''' All parameters are non-nullable, so an object built here has Data_vo and Status_vo filled
	''' and both read without throwing.
	''' </summary>
	Public Sub New( _
				ByVal Empresa_vo As Short, _
				ByVal Obra_vo As String, _
				ByVal Mes_vo As Date, _
				ByVal Quem_vo As String, _
				ByVal Data_vo As Date, _
				ByVal Status_vo As Boolean, _
				ByVal TransfQtde_vo As Boolean, _
				ByVal TransfSolicPlanej_vo As Boolean)
		
		MyBase.New()
		
		' Assigning through the Overridable properties lets subclass setters run here; Me.
		' separates each property from its same-named parameter.
		Me.Empresa_vo = Empresa_vo
		Me.Obra_vo = Obra_vo
		Me.Mes_vo = Mes_vo
		Me.Quem_vo = Quem_vo
		Me.Data_vo = Data_vo
		Me.Status_vo = Status_vo
		Me.TransfQtde_vo = TransfQtde_vo
		Me.TransfSolicPlanej_vo = TransfSolicPlanej_vo
	End Sub
	
#End Region
	
#Region "Propriedades"
	
	Public Overridable Property Empresa_vo() As Short
		Get
			Return _Empresa_vo
		End Get
		Set
			_Empresa_vo = Value
		End Set
	End Property
	
	Public Overridable Property Obra_vo() As String
		Get
			Return _Obra_vo
		End Get
		Set
			_Obra_vo = Value
		End Set
	End Property
	
	Public Overridable Property Mes_vo() As Date
		Get
			Return _Mes_vo
		End Get
		Set
			_Mes_vo = Value
		End Set
	End Property
	
	''' <summary>
	''' Mes_vo as MM/yyyy text.
	''' </summary>
	Public ReadOnly Property AnoMes() As String
		Get
			' In a custom format the slash is the current culture's date separator, not a literal,
			' so the text can differ by culture. MM pads the month to two digits, so month 3 gives
			' 03. Mes_vo is read through the property, so an override of it changes this text too.
			Return Mes_vo.ToString("MM/yyyy")
		End Get
	End Property
	
	Public Overridable Property Quem_vo() As String
		Get
			Return _Quem_vo
		End Get
		Set
			_Quem_vo = Value
		End Set
	End Property
	
	Public Overridable Property Data_vo() As Date
		Get
			' Reading .Value on the empty field throws InvalidOperationException until Data_vo has
			' been set once.
			Return _Data_vo.Value
		End Get
		Set
			_Data_vo = Value
		End Set
	End Property
	
	Public Overridable Property Status_vo() As Boolean
		Get
			' Throws until set; assigning False still counts as a present value.
			Return _Status_vo.Value
		End Get
		Set
			_Status_vo = Value
		End Set
	End Property
	
	Public Overridable Property TransfQtde_vo() As Boolean
		Get
			Return _TransfQtde_vo
		End Get
		Set
			_TransfQtde_vo = Value
		End Set
	End Property
	
	Public Overridable Property TransfSolicPlanej_vo() As Boolean
		Get
			Return _TransfSolicPlanej_vo
		End Get
		Set
			_TransfSolicPlanej_vo = Value
		End Set
	End Property
	
#End Region
	
#Region "Definicoes do Objeto"
	
	''' <summary>
	''' Built on the first call and cached in _columnNames; later calls return the same object.
	''' </summary>
	Public Function ColumnNames() As _Volta.VoltaColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _Volta.VoltaColumnNames()
		End If
		
		Return _columnNames
	End Function
	
	Private _columnNames As _Volta.VoltaColumnNames
	
#End Region
	
End Class
