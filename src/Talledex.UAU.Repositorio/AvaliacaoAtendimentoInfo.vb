' Holds Num_aa, the Byte Avaliacao_aa, Descr_aa and DataCad_aa on top of Talledex.UAU.DAL.Info,
' exposed to COM. Its Private fields are reachable by subclasses only through the Overridable
' properties. Values pass unchanged through the full constructor or the properties, and
' ColumnNames supplies a cached names object from _AvaliacaoAtendimento.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AvaliacaoAtendimentoInfo

	Inherits Talledex.UAU.DAL.Info

	Private _Num_aa As Integer
	''' <summary>
	''' This field is a Byte, so any value stored here lies in 0 to 255.
	''' </summary>
	Private _Avaliacao_aa As Byte
	Private _Descr_aa As String
	Private _DataCad_aa As Date

	Public Sub New()
	End Sub
	Public Sub New(ByVal Num_aa As Integer, ByVal Avaliacao_aa As Byte, ByVal Descr_aa As String, ByVal DataCad_aa As Date)
		Me.Num_aa = Num_aa
		Me.Avaliacao_aa = Avaliacao_aa
		Me.Descr_aa = Descr_aa
		Me.DataCad_aa = DataCad_aa
	End Sub
	Public Overridable Property Num_aa() As Integer
		Get
			Return _Num_aa
		End Get
		Set(ByVal value As Integer)
			Me._Num_aa = value
		End Set
	End Property
	Public Overridable Property Avaliacao_aa() As Byte
		Get
			Return _Avaliacao_aa
		End Get
		Set(ByVal value As Byte)
			Me._Avaliacao_aa = value
		End Set
	End Property
	Public Overridable Property Descr_aa() As String
		Get
			Return _Descr_aa
		End Get
		Set(ByVal value As String)
			Me._Descr_aa = value
		End Set
	End Property
	Public Overridable Property DataCad_aa() As Date
		Get
			Return _DataCad_aa
		End Get
		Set(ByVal value As Date)
			Me._DataCad_aa = value
		End Set
	End Property

	Dim _ColumnNames As _AvaliacaoAtendimento.AvaliacaoAtendimentoColumnNames
	''' <summary>
	''' The first call builds the names object, and later calls on this instance return that same
	''' one.
	''' </summary>
	Public Function ColumnNames() As _AvaliacaoAtendimento.AvaliacaoAtendimentoColumnNames
		If _ColumnNames Is Nothing Then _ColumnNames = New _AvaliacaoAtendimento.AvaliacaoAtendimentoColumnNames
		Return _ColumnNames
	End Function

End Class
