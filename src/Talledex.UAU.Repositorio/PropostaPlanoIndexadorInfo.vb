' Holds one PropostaPlanoIndexador record as four plain fields behind overridable properties. They
' are filled through the setters or the four-argument constructor, and ColumnNames supplies a
' column-names object that is created on first use and cached per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaPlanoIndexadorInfo
	Inherits Info

	' VARIÁVEIS MEMBRO PRIVADAS
	Private _NumProp_ppi As Integer
	''' <summary>
	''' None of these fields is Nullable, so unset values read as 0, Date.MinValue or Nothing rather
	''' than throwing.
	''' </summary>
	Private _Data_ppi As DateTime
	Private _GrupoIdx_ppi As Int16
	Private _CodIdx_ppi As String

	Public Sub New()

	End Sub

	Public Sub New( _
			NumProp_ppi As Integer, _
			Data_ppi As Date, _
			GrupoIdx_ppi As Int16, _
			CodIdx_ppi As String)
		Me.NumProp_ppi = NumProp_ppi
		Me.Data_ppi = Data_ppi
		Me.GrupoIdx_ppi = GrupoIdx_ppi
		Me.CodIdx_ppi = CodIdx_ppi
	End Sub

Public Overridable Property NumProp_ppi() As Integer
	Get
		Return _NumProp_ppi
	End Get
	Set(ByVal value As Integer)
		_NumProp_ppi = value
	End Set
End Property

Public Overridable Property Data_ppi() As DateTime
	Get
		Return _Data_ppi
	End Get
	Set(ByVal value As DateTime)
		_Data_ppi = value
	End Set
End Property

''' <summary>
''' Short is the VB name for Int16, matching the field type, so values stay within -32768 to 32767.
''' </summary>
Public Overridable Property GrupoIdx_ppi() As Short
	Get
		Return _GrupoIdx_ppi
	End Get
	Set(ByVal value As Short)
		_GrupoIdx_ppi = value
	End Set
End Property

Public Overridable Property CodIdx_ppi() As String
	Get
		Return _CodIdx_ppi
	End Get
	Set(ByVal value As String)
		_CodIdx_ppi = value
	End Set
End Property

   Private _columnNames As _PropostaPlanoIndexador.PropostaPlanoIndexadorColumnNames
   Public Function ColumnNames() As _PropostaPlanoIndexador.PropostaPlanoIndexadorColumnNames
       If _columnNames Is Nothing Then _columnNames = New _PropostaPlanoIndexador.PropostaPlanoIndexadorColumnNames
       Return _columnNames
   End Function

End Class
