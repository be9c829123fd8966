Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FinalidadeInfo
	Inherits DAL.Info
	
#Region " Propriedades "
	
	Private _Num_fin As Short
	Overridable Public Property Num_fin() As Short
		Get
			Num_fin = _Num_fin
		End Get
		
		Set(ByVal value As Short)
			_Num_fin = value
		End Set
		
	End Property
	
	Private _Descr_fin As String
	Overridable Public Property Descr_fin() As String
		Get
			Descr_fin = _Descr_fin
		End Get
		
		Set(ByVal value As String)
			_Descr_fin = value
		End Set
		
	End Property
	
	Private _UsrCad_fin As String
	Overridable Public Property UsrCad_fin() As String
		Get
			UsrCad_fin = _UsrCad_fin
		End Get
		
		Set(ByVal value As String)
			_UsrCad_fin = value
		End Set
		
	End Property
	
	Private _DataCad_fin As Date
	Overridable Public Property DataCad_fin() As Date
		Get
			DataCad_fin = _DataCad_fin
		End Get
		
		Set(ByVal value As Date)
			_DataCad_fin = value
		End Set
		
	End Property
	
	''' <summary>
	''' This is a Byte, so it accepts 0 to 255; with Option Strict off, a larger assignment throws
	''' OverflowException at run time.
	''' </summary>
	Private _AtInat_fin As Byte
	Overridable Public Property AtInat_fin() As Byte
		Get
			AtInat_fin = _AtInat_fin
		End Get
		
		Set(ByVal value As Byte)
			_AtInat_fin = value
		End Set
		
	End Property
	
#End Region
	
	''' <summary>
	''' Lazily creates the column-name object and then returns the same instance on every call.
	''' </summary>
	Public Function ColumnNames() As _Finalidade.FinalidadeColumnNames
		If m_ColumnNames Is Nothing Then
			m_ColumnNames = New _Finalidade.FinalidadeColumnNames()
		End If
		Return m_ColumnNames
	End Function
	
	Private m_ColumnNames As _Finalidade.FinalidadeColumnNames
	
	Public Sub New()
		
	End Sub
	
	''' <summary>
	''' Assigns through the properties so overrides in subclasses apply; Me. distinguishes each
	''' property from the parameter that shadows it.
	''' </summary>
	Public Sub New(ByVal Num_fin As Short, ByVal Descr_fin As String, ByVal UsrCad_fin As String, ByVal DataCad_fin As Date, ByVal AtInat_fin As Byte)
		MyBase.New()
		Me.Num_fin = Num_fin
		Me.Descr_fin = Descr_fin
		Me.UsrCad_fin = UsrCad_fin
		Me.DataCad_fin = DataCad_fin
		Me.AtInat_fin = AtInat_fin
	End Sub

End Class
