Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FiltroContaContabilInfo
	Inherits DAL.Info
	
#Region " Propriedades "
	
	''' <summary>
	''' Because this field is Protected, a subclass can write it directly and bypass any override of
	''' Mascara_fcc; code that must see every change has to go through the property.
	''' </summary>
	Protected _Mascara_fcc As Short
	Overridable Public Property Mascara_fcc() As Short
		Get
			Mascara_fcc = _Mascara_fcc
		End Get
		
		Set(ByVal value As Short)
			_Mascara_fcc = value
		End Set
		
	End Property
	
	Protected _Ano_fcc As Short
	Overridable Public Property Ano_fcc() As Short
		Get
			Ano_fcc = _Ano_fcc
		End Get
		
		Set(ByVal value As Short)
			_Ano_fcc = value
		End Set
		
	End Property
	
	Protected _ContaInicial_fcc As String
	Overridable Public Property ContaInicial_fcc() As String
		Get
			ContaInicial_fcc = _ContaInicial_fcc
		End Get
		
		Set(ByVal value As String)
			_ContaInicial_fcc = value
		End Set
		
	End Property
	
	Protected _UserFiltro_fcc As String
	Overridable Public Property UserFiltro_fcc() As String
		Get
			UserFiltro_fcc = _UserFiltro_fcc
		End Get
		
		Set(ByVal value As String)
			_UserFiltro_fcc = value
		End Set
		
	End Property
	
	''' <summary>
	''' Byte range 0 to 255 applies; with Option Strict off, an out-of-range assignment throws
	''' OverflowException only at run time.
	''' </summary>
	Protected _Relatorio_fcc As Byte
	Overridable Public Property Relatorio_fcc() As Byte
		Get
			Relatorio_fcc = _Relatorio_fcc
		End Get
		
		Set(ByVal value As Byte)
			_Relatorio_fcc = value
		End Set
		
	End Property
	
	''' <summary>
	''' This member carries the _plc suffix while its siblings use _fcc; renaming it changes the
	''' public and COM-visible member name.
	''' </summary>
	Protected _ContaFinal_plc As String
	Overridable Public Property ContaFinal_plc() As String
		Get
			ContaFinal_plc = _ContaFinal_plc
		End Get
		
		Set(ByVal value As String)
			_ContaFinal_plc = value
		End Set
		
	End Property
	
	''' <summary>
	''' Defaults to False until it is assigned.
	''' </summary>
	Protected _UtilizarFiltro_fcc As Boolean
	Overridable Public Property UtilizarFiltro_fcc() As Boolean
		Get
			UtilizarFiltro_fcc = _UtilizarFiltro_fcc
		End Get
		
		Set(ByVal value As Boolean)
			_UtilizarFiltro_fcc = value
		End Set
		
	End Property
	
	Protected _DescricaoFiltro_fcc As String
	Overridable Public Property DescricaoFiltro_fcc() As String
		Get
			DescricaoFiltro_fcc = _DescricaoFiltro_fcc
		End Get
		
		Set(ByVal value As String)
			_DescricaoFiltro_fcc = value
		End Set
		
	End Property
	
#End Region
	
	''' <summary>
	''' Instantiates the column-name object on first use and keeps it in m_ColumnNames for every
	''' later call on the same instance.
	''' </summary>
	Public Function ColumnNames() As _FiltroContaContabil.FiltroContaContabilColumnNames
		If m_ColumnNames Is Nothing Then
			m_ColumnNames = New _FiltroContaContabil.FiltroContaContabilColumnNames()
		End If
		Return m_ColumnNames
	End Function
	
	Private m_ColumnNames As _FiltroContaContabil.FiltroContaContabilColumnNames
	
	Public Sub New()
		
	End Sub
	
	''' <summary>
	''' Every value goes through its overridable property, so a subclass override runs before the
	''' subclass's own constructor body.
	''' </summary>
	Public Sub New(ByVal Mascara_fcc As Short, ByVal Ano_fcc As Short, ByVal ContaInicial_fcc As String, ByVal UserFiltro_fcc As String, ByVal Relatorio_fcc As Byte, ByVal ContaFinal_plc As String, ByVal UtilizarFiltro_fcc As Boolean, ByVal DescricaoFiltro_fcc As String)
		MyBase.New()
		Me.Mascara_fcc = Mascara_fcc
		Me.Ano_fcc = Ano_fcc
		Me.ContaInicial_fcc = ContaInicial_fcc
		Me.UserFiltro_fcc = UserFiltro_fcc
		Me.Relatorio_fcc = Relatorio_fcc
		Me.ContaFinal_plc = ContaFinal_plc
		Me.UtilizarFiltro_fcc = UtilizarFiltro_fcc
		Me.DescricaoFiltro_fcc = DescricaoFiltro_fcc
	End Sub

End Class
