''' <summary>
''' Holds seven values behind Overridable properties; NumAic_aiceo and Empresa_aiceo are backed by
''' Nullable fields but exposed as plain Integer and Int16, so both are converted on each get and
''' set. An object is built empty or by the full constructor, ColumnNames lazily caches one
''' column-names object per instance, and AutoDual exposes the public members to COM.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoIRPJCSLLEmpObraInfo
	Inherits Talledex.UAU.DAL.Info

	Private _Num_aiceo As Integer
	''' <summary>
	''' Both Nullable fields start empty, so their getters throw InvalidOperationException until a
	''' value is assigned.
	''' </summary>
	Private _NumAic_aiceo As Nullable(OF Integer)
	Private _Empresa_aiceo As Nullable(Of Int16)
	Private _Obra_aiceo As String
	Private _PorcReceita_aiceo As Double
	Private _ValIRPJpagar_aiceo As Double
	Private _ValCSLLpagar_aiceo As Double

	Public Sub New()
	End Sub

	''' <summary>
	''' Plain Integer and Int16 parameters mean this constructor always fills both Nullable fields;
	''' an NumAic_aiceo of 0 is stored as 0, not as empty.
	''' </summary>
	Public Sub New(ByVal Num_aiceo As Integer, ByVal NumAic_aiceo As Integer, ByVal Empresa_aiceo As Int16, ByVal Obra_aiceo As String, ByVal PorcReceita_aiceo As Double, ByVal ValIRPJpagar_aiceo As Double, ByVal ValCSLLpagar_aiceo As Double)
		' Routes through the Overridable properties, so derived setter overrides run here.
		Me.Num_aiceo = Num_aiceo
		Me.NumAic_aiceo = NumAic_aiceo
		Me.Empresa_aiceo = Empresa_aiceo
		Me.Obra_aiceo = Obra_aiceo
		Me.PorcReceita_aiceo = PorcReceita_aiceo
		Me.ValIRPJpagar_aiceo = ValIRPJpagar_aiceo
		Me.ValCSLLpagar_aiceo = ValCSLLpagar_aiceo
	End Sub

	Public Overridable Property Num_aiceo() As Integer
		Get
			Return _Num_aiceo
		End Get
		Set(ByVal value As Integer)
			_Num_aiceo = value
		End Set
	End Property

	''' <summary>
	''' Setting always stores a value, so once assigned, this property can't return the field to
	''' empty.
	''' </summary>
	Public Overridable Property NumAic_aiceo() As Integer
           		Get
			 Return _NumAic_aiceo
		End Get
		Set(ByVal value As Integer)
			_NumAic_aiceo = value
		End Set
       End Property

	Public Overridable Property Empresa_aiceo() As Int16
           		Get
			 Return _Empresa_aiceo
		End Get
		Set(ByVal value As Int16)
			_Empresa_aiceo = value
		End Set
       End Property

	Public Overridable Property Obra_aiceo() As String
		Get
			Return _Obra_aiceo
		End Get
		Set(ByVal value As String)
			_Obra_aiceo = value
		End Set
	End Property

	Public Overridable Property PorcReceita_aiceo() As Double
		Get
			Return _PorcReceita_aiceo
		End Get
		Set(ByVal value As Double)
			_PorcReceita_aiceo = value
		End Set
	End Property

	Public Overridable Property ValIRPJpagar_aiceo() As Double
		Get
			Return _ValIRPJpagar_aiceo
		End Get
		Set(ByVal value As Double)
			_ValIRPJpagar_aiceo = value
		End Set
	End Property

	Public Overridable Property ValCSLLpagar_aiceo() As Double
		Get
			Return _ValCSLLpagar_aiceo
		End Get
		Set(ByVal value As Double)
			_ValCSLLpagar_aiceo = value
		End Set
	End Property

       	Private _ColumnNames As _ApuracaoIRPJCSLLEmpObra.ApuracaoIRPJCSLLEmpObraColumnNames
       	Public Function ColumnNames() As _ApuracaoIRPJCSLLEmpObra.ApuracaoIRPJCSLLEmpObraColumnNames
		' Only the first call creates the object; later calls reuse it.
		If _ColumnNames Is Nothing Then _ColumnNames = New _ApuracaoIRPJCSLLEmpObra.ApuracaoIRPJCSLLEmpObraColumnNames()
		Return _ColumnNames
	End Function

End Class
