Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FinanciamentoEtapaInfo
	Inherits DAL.Info
	
#Region " Propriedades "
	
	Private _NumBloco_FinEt As Integer
	Overridable Public Property NumBloco_FinEt() As Integer
		Get
			NumBloco_FinEt = _NumBloco_FinEt
		End Get
		
		Set(ByVal value As Integer)
			_NumBloco_FinEt = value
		End Set
		
	End Property
	
	''' <summary>
	''' This is a plain Double, so it reads as 0 until it is assigned and never throws.
	''' </summary>
	Private _TxJuros_FinEt As Double
	Overridable Public Property TxJuros_FinEt() As Double
		Get
			TxJuros_FinEt = _TxJuros_FinEt
		End Get
		
		Set(ByVal value As Double)
			_TxJuros_FinEt = value
		End Set
		
	End Property
	
	''' <summary>
	''' The field is Nullable(Of Double) but the property is Double; reading it before any
	''' assignment throws InvalidOperationException, and assigning 0 stores a real 0, not an empty
	''' value.
	''' </summary>
	Private _TxJurosAno_FinEt As Nullable(Of Double)
	Overridable Public Property TxJurosAno_FinEt() As Double
		Get
			TxJurosAno_FinEt = _TxJurosAno_FinEt
		End Get
		
		Set(ByVal value As Double)
			_TxJurosAno_FinEt = value
		End Set
		
	End Property
	
	''' <summary>
	''' With Option Strict off, assigning a value outside 0 to 255 throws OverflowException at run
	''' time.
	''' </summary>
	Private _Tipo_FinEt As Byte
	Overridable Public Property Tipo_FinEt() As Byte
		Get
			Tipo_FinEt = _Tipo_FinEt
		End Get
		
		Set(ByVal value As Byte)
			_Tipo_FinEt = value
		End Set
		
	End Property
	
	''' <summary>
	''' This uses the same nullable pattern, so it must be assigned before it is read.
	''' </summary>
	Private _ValorPrincipal_FinEt As Nullable(Of Double)
	Overridable Public Property ValorPrincipal_FinEt() As Double
		Get
			ValorPrincipal_FinEt = _ValorPrincipal_FinEt
		End Get
		
		Set(ByVal value As Double)
			_ValorPrincipal_FinEt = value
		End Set
		
	End Property
	
	Private _PorcExec_FinEt As Double
	Overridable Public Property PorcExec_FinEt() As Double
		Get
			PorcExec_FinEt = _PorcExec_FinEt
		End Get
		
		Set(ByVal value As Double)
			_PorcExec_FinEt = value
		End Set
		
	End Property
	
	''' <summary>
	''' This uses the same nullable pattern, so it must be assigned before it is read.
	''' </summary>
	Private _PorcFin_FinEt As Nullable(Of Double)
	Overridable Public Property PorcFin_FinEt() As Double
		Get
			PorcFin_FinEt = _PorcFin_FinEt
		End Get
		
		Set(ByVal value As Double)
			_PorcFin_FinEt = value
		End Set
		
	End Property
	
	Private _NumCatFin_FinEt As Integer
	Overridable Public Property NumCatFin_FinEt() As Integer
		Get
			NumCatFin_FinEt = _NumCatFin_FinEt
		End Get
		
		Set(ByVal value As Integer)
			_NumCatFin_FinEt = value
		End Set
		
	End Property
	
	''' <summary>
	''' This and the next three Integer properties all sit on nullable fields; each must be set
	''' before its getter is called, or the conversion throws InvalidOperationException.
	''' </summary>
	Private _NumCatTAC_FinEt As Nullable(Of Integer)
	Overridable Public Property NumCatTAC_FinEt() As Integer
		Get
			NumCatTAC_FinEt = _NumCatTAC_FinEt
		End Get
		
		Set(ByVal value As Integer)
			_NumCatTAC_FinEt = value
		End Set
		
	End Property
	
	Private _NumCatJuros_FinEt As Nullable(Of Integer)
	Overridable Public Property NumCatJuros_FinEt() As Integer
		Get
			NumCatJuros_FinEt = _NumCatJuros_FinEt
		End Get
		
		Set(ByVal value As Integer)
			_NumCatJuros_FinEt = value
		End Set
		
	End Property
	
	Private _NumCatFinPgto_FinEt As Nullable(Of Integer)
	Overridable Public Property NumCatFinPgto_FinEt() As Integer
		Get
			NumCatFinPgto_FinEt = _NumCatFinPgto_FinEt
		End Get
		
		Set(ByVal value As Integer)
			_NumCatFinPgto_FinEt = value
		End Set
		
	End Property
	
	Private _NumMven_FinEt As Nullable(Of Integer)
	Overridable Public Property NumMven_FinEt() As Integer
		Get
			NumMven_FinEt = _NumMven_FinEt
		End Get
		
		Set(ByVal value As Integer)
			_NumMven_FinEt = value
		End Set
		
	End Property
	
	''' <summary>
	''' This is a nullable Date behind a Date property, so reading it while the field is empty
	''' throws InvalidOperationException rather than returning the default Date.
	''' </summary>
	Private _DataPgtoFin_FinEt As Nullable(Of Date)
	Overridable Public Property DataPgtoFin_FinEt() As Date
		Get
			DataPgtoFin_FinEt = _DataPgtoFin_FinEt
		End Get
		
		Set(ByVal value As Date)
			_DataPgtoFin_FinEt = value
		End Set
		
	End Property
	
	''' <summary>
	''' Both rules apply here: the Short setter accepts -32768 to 32767, so assigning 40000 with
	''' Option Strict off throws OverflowException, and reading before any assignment throws
	''' InvalidOperationException.
	''' </summary>
	Private _NumParcPgtoFin_FinEt As Nullable(Of Short)
	Overridable Public Property NumParcPgtoFin_FinEt() As Short
		Get
			NumParcPgtoFin_FinEt = _NumParcPgtoFin_FinEt
		End Get
		
		Set(ByVal value As Short)
			_NumParcPgtoFin_FinEt = value
		End Set
		
	End Property
	
	''' <summary>
	''' This is not nullable, unlike the rate and principal fields, so it reads as 0 when unset.
	''' </summary>
	Private _PorcTAC_FinEt As Double
	Overridable Public Property PorcTAC_FinEt() As Double
		Get
			PorcTAC_FinEt = _PorcTAC_FinEt
		End Get
		
		Set(ByVal value As Double)
			_PorcTAC_FinEt = value
		End Set
		
	End Property
	
	Private _ValorTAC_FinEt As Double
	Overridable Public Property ValorTAC_FinEt() As Double
		Get
			ValorTAC_FinEt = _ValorTAC_FinEt
		End Get
		
		Set(ByVal value As Double)
			_ValorTAC_FinEt = value
		End Set
		
	End Property
	
	Private _UsrCad_FinEt As String
	Overridable Public Property UsrCad_FinEt() As String
		Get
			UsrCad_FinEt = _UsrCad_FinEt
		End Get
		
		Set(ByVal value As String)
			_UsrCad_FinEt = value
		End Set
		
	End Property
	
	''' <summary>
	''' This is a plain Date, so it holds the default Date value until it is assigned.
	''' </summary>
	Private _DataCad_FinEt As Date
	Overridable Public Property DataCad_FinEt() As Date
		Get
			DataCad_FinEt = _DataCad_FinEt
		End Get
		
		Set(ByVal value As Date)
			_DataCad_FinEt = value
		End Set
		
	End Property
	
	Private _UsrAlt_FinEt As String
	Overridable Public Property UsrAlt_FinEt() As String
		Get
			UsrAlt_FinEt = _UsrAlt_FinEt
		End Get
		
		Set(ByVal value As String)
			_UsrAlt_FinEt = value
		End Set
		
	End Property
	
	''' <summary>
	''' The nullable pattern applies again, so reading DataAlt_FinEt on an object built with the
	''' empty constructor throws until the value is assigned.
	''' </summary>
	Private _DataAlt_FinEt As Nullable(Of Date)
	Overridable Public Property DataAlt_FinEt() As Date
		Get
			DataAlt_FinEt = _DataAlt_FinEt
		End Get
		
		Set(ByVal value As Date)
			_DataAlt_FinEt = value
		End Set
		
	End Property
	
#End Region
	
	''' <summary>
	''' Builds the column-name object on first use and returns the cached one afterwards.
	''' </summary>
	Public Function ColumnNames() As _FinanciamentoEtapa.FinanciamentoEtapaColumnNames
		If m_ColumnNames Is Nothing Then
			m_ColumnNames = New _FinanciamentoEtapa.FinanciamentoEtapaColumnNames()
		End If
		Return m_ColumnNames
	End Function
	
	Private m_ColumnNames As _FinanciamentoEtapa.FinanciamentoEtapaColumnNames
	
	Public Sub New()
		
	End Sub
	
	''' <summary>
	''' Every argument passes through its overridable property; since the parameters are
	''' non-nullable, this constructor cannot leave any of the ten nullable fields empty.
	''' </summary>
	Public Sub New(ByVal NumBloco_FinEt As Integer, ByVal TxJuros_FinEt As Double, ByVal TxJurosAno_FinEt As Double, ByVal Tipo_FinEt As Byte, ByVal ValorPrincipal_FinEt As Double, ByVal PorcExec_FinEt As Double, ByVal PorcFin_FinEt As Double, ByVal NumCatFin_FinEt As Integer, ByVal NumCatTAC_FinEt As Integer, ByVal NumCatJuros_FinEt As Integer, ByVal NumCatFinPgto_FinEt As Integer, ByVal NumMven_FinEt As Integer, ByVal DataPgtoFin_FinEt As Date, ByVal NumParcPgtoFin_FinEt As Short, ByVal PorcTAC_FinEt As Double, ByVal ValorTAC_FinEt As Double, ByVal UsrCad_FinEt As String, ByVal DataCad_FinEt As Date, ByVal UsrAlt_FinEt As String, ByVal DataAlt_FinEt As Date)
		MyBase.New()
		Me.NumBloco_FinEt = NumBloco_FinEt
		Me.TxJuros_FinEt = TxJuros_FinEt
		Me.TxJurosAno_FinEt = TxJurosAno_FinEt
		Me.Tipo_FinEt = Tipo_FinEt
		Me.ValorPrincipal_FinEt = ValorPrincipal_FinEt
		Me.PorcExec_FinEt = PorcExec_FinEt
		Me.PorcFin_FinEt = PorcFin_FinEt
		Me.NumCatFin_FinEt = NumCatFin_FinEt
		Me.NumCatTAC_FinEt = NumCatTAC_FinEt
		Me.NumCatJuros_FinEt = NumCatJuros_FinEt
		Me.NumCatFinPgto_FinEt = NumCatFinPgto_FinEt
		Me.NumMven_FinEt = NumMven_FinEt
		Me.DataPgtoFin_FinEt = DataPgtoFin_FinEt
		Me.NumParcPgtoFin_FinEt = NumParcPgtoFin_FinEt
		Me.PorcTAC_FinEt = PorcTAC_FinEt
		Me.ValorTAC_FinEt = ValorTAC_FinEt
		Me.UsrCad_FinEt = UsrCad_FinEt
		Me.DataCad_FinEt = DataCad_FinEt
		Me.UsrAlt_FinEt = UsrAlt_FinEt
		Me.DataAlt_FinEt = DataAlt_FinEt
	End Sub

End Class
