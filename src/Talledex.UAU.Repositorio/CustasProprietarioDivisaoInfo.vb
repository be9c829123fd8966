''' <summary>
''' Holds one record of twenty-five values. It inherits Talledex.UAU.DAL.Info and is exposed to COM
''' through an automatically generated dual interface. Four of the values (TipoLanc_cpd,
''' EmpresaBanco_cpd, NumeroBanco_cpd and NumCpda_cpd) are kept in Nullable fields behind
''' plain-typed properties, so they throw on read until written, while the rest fall back to type
''' defaults. No amount is derived from another: percentages and values are stored exactly as the
''' constructor or the setters supply them. ColumnNames returns a column-name object that each
''' instance creates on first call.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CustasProprietarioDivisaoInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Leaves TipoLanc_cpd, EmpresaBanco_cpd, NumeroBanco_cpd and NumCpda_cpd empty, so each throws
	''' InvalidOperationException on read until its setter has run. The other fields read as 0,
	''' Nothing or Date.MinValue.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Takes twenty-five positional arguments with many same-typed neighbours, such as the four
	''' Doubles from PorcProprietario_cpd to ValCPMF_cpd and the Short pair EmpresaBanco_cpd and
	''' NumeroBanco_cpd. A misordered call therefore compiles but stores values in the wrong
	''' properties. Each assignment goes through an overridable property, and all four
	''' Nullable-backed values are filled here.
	''' </summary>
	Public Sub New(ByVal Empresa_cpd As Short, ByVal Prod_cpd As Int32, ByVal NumPer_cpd As Int32, ByVal CodPes_cpd As Int32, ByVal Num_cpd As Int32, ByVal PorcProprietario_cpd As Double, ByVal ValCustas_cpd As Double, ByVal ValTxAdm_cpd As Double, ByVal ValCPMF_cpd As Double, ByVal Status_cpd As Byte, ByVal UsrCad_cpd As String, ByVal DataCad_cpd As Date, ByVal DataRepasse_cpd As Date, ByVal PossuiDiaRepasse_cpd As Byte, ByVal HistLancRec_cpd As String, ByVal CapRepasse_cpd As String, ByVal Complemento_cpd As String, ByVal PorcTaxaAdm_cpd As Double, ByVal TipoLanc_cpd As Byte, ByVal ValImposto_cpd As Double, ByVal EmpresaBanco_cpd As Short, ByVal NumeroBanco_cpd As Short, ByVal ContaBanco_cpd As String, ByVal NumCpda_cpd As Int32, ByVal CapTxAdm_cpd As String)
		Me.Empresa_cpd = Empresa_cpd
		Me.Prod_cpd = Prod_cpd
		Me.NumPer_cpd = NumPer_cpd
		Me.CodPes_cpd = CodPes_cpd
		Me.Num_cpd = Num_cpd
		Me.PorcProprietario_cpd = PorcProprietario_cpd
		Me.ValCustas_cpd = ValCustas_cpd
		Me.ValTxAdm_cpd = ValTxAdm_cpd
		Me.ValCPMF_cpd = ValCPMF_cpd
		Me.Status_cpd = Status_cpd
		Me.UsrCad_cpd = UsrCad_cpd
		Me.DataCad_cpd = DataCad_cpd
		Me.DataRepasse_cpd = DataRepasse_cpd
		Me.PossuiDiaRepasse_cpd = PossuiDiaRepasse_cpd
		Me.HistLancRec_cpd = HistLancRec_cpd
		Me.CapRepasse_cpd = CapRepasse_cpd
		Me.Complemento_cpd = Complemento_cpd
		Me.PorcTaxaAdm_cpd = PorcTaxaAdm_cpd
		Me.TipoLanc_cpd = TipoLanc_cpd
		Me.ValImposto_cpd = ValImposto_cpd
		Me.EmpresaBanco_cpd = EmpresaBanco_cpd
		Me.NumeroBanco_cpd = NumeroBanco_cpd
		Me.ContaBanco_cpd = ContaBanco_cpd
		Me.NumCpda_cpd = NumCpda_cpd
		Me.CapTxAdm_cpd = CapTxAdm_cpd
	End Sub

	Private _Empresa_cpd As Short
	Public Overridable Property Empresa_cpd() As Short
		Get
			Return _Empresa_cpd
		End Get
		Set(ByVal value As Short)
		_Empresa_cpd = value
		End Set
	End Property

	Private _Prod_cpd As Int32
	Public Overridable Property Prod_cpd() As Int32
		Get
			Return _Prod_cpd
		End Get
		Set(ByVal value As Int32)
		_Prod_cpd = value
		End Set
	End Property

	Private _NumPer_cpd As Int32
	Public Overridable Property NumPer_cpd() As Int32
		Get
			Return _NumPer_cpd
		End Get
		Set(ByVal value As Int32)
		_NumPer_cpd = value
		End Set
	End Property

	Private _CodPes_cpd As Int32
	Public Overridable Property CodPes_cpd() As Int32
		Get
			Return _CodPes_cpd
		End Get
		Set(ByVal value As Int32)
		_CodPes_cpd = value
		End Set
	End Property

	Private _Num_cpd As Int32
	Public Overridable Property Num_cpd() As Int32
		Get
			Return _Num_cpd
		End Get
		Set(ByVal value As Int32)
		_Num_cpd = value
		End Set
	End Property

	''' <summary>
	''' Stored as given with no range check and no conversion between fraction and percent.
	''' </summary>
	Private _PorcProprietario_cpd As Double
	Public Overridable Property PorcProprietario_cpd() As Double
		Get
			Return _PorcProprietario_cpd
		End Get
		Set(ByVal value As Double)
		_PorcProprietario_cpd = value
		End Set
	End Property

	''' <summary>
	''' The amounts are Double, so a sum of many values can carry binary rounding error, and totals
	''' should be compared with a tolerance.
	''' </summary>
	Private _ValCustas_cpd As Double
	Public Overridable Property ValCustas_cpd() As Double
		Get
			Return _ValCustas_cpd
		End Get
		Set(ByVal value As Double)
		_ValCustas_cpd = value
		End Set
	End Property

	Private _ValTxAdm_cpd As Double
	Public Overridable Property ValTxAdm_cpd() As Double
		Get
			Return _ValTxAdm_cpd
		End Get
		Set(ByVal value As Double)
		_ValTxAdm_cpd = value
		End Set
	End Property

	Private _ValCPMF_cpd As Double
	Public Overridable Property ValCPMF_cpd() As Double
		Get
			Return _ValCPMF_cpd
		End Get
		Set(ByVal value As Double)
		_ValCPMF_cpd = value
		End Set
	End Property

	''' <summary>
	''' Byte limits this code, like PossuiDiaRepasse_cpd and TipoLanc_cpd, to 0 through 255, and the
	''' class attaches no meaning to particular values.
	''' </summary>
	Private _Status_cpd As Byte
	Public Overridable Property Status_cpd() As Byte
		Get
			Return _Status_cpd
		End Get
		Set(ByVal value As Byte)
		_Status_cpd = value
		End Set
	End Property

	Private _UsrCad_cpd As String
	Public Overridable Property UsrCad_cpd() As String
		Get
			Return _UsrCad_cpd
		End Get
		Set(ByVal value As String)
		_UsrCad_cpd = value
		End Set
	End Property

	''' <summary>
	''' An unset Date reads as Date.MinValue (1/1/0001) rather than Nothing, so this property alone
	''' cannot tell an unset date from that date. DataRepasse_cpd behaves the same.
	''' </summary>
	Private _DataCad_cpd As Date
	Public Overridable Property DataCad_cpd() As Date
		Get
			Return _DataCad_cpd
		End Get
		Set(ByVal value As Date)
		_DataCad_cpd = value
		End Set
	End Property

	Private _DataRepasse_cpd As Date
	Public Overridable Property DataRepasse_cpd() As Date
		Get
			Return _DataRepasse_cpd
		End Get
		Set(ByVal value As Date)
		_DataRepasse_cpd = value
		End Set
	End Property

	Private _PossuiDiaRepasse_cpd As Byte
	Public Overridable Property PossuiDiaRepasse_cpd() As Byte
		Get
			Return _PossuiDiaRepasse_cpd
		End Get
		Set(ByVal value As Byte)
		_PossuiDiaRepasse_cpd = value
		End Set
	End Property

	Private _HistLancRec_cpd As String
	Public Overridable Property HistLancRec_cpd() As String
		Get
			Return _HistLancRec_cpd
		End Get
		Set(ByVal value As String)
		_HistLancRec_cpd = value
		End Set
	End Property

	Private _CapRepasse_cpd As String
	Public Overridable Property CapRepasse_cpd() As String
		Get
			Return _CapRepasse_cpd
		End Get
		Set(ByVal value As String)
		_CapRepasse_cpd = value
		End Set
	End Property

	Private _Complemento_cpd As String
	Public Overridable Property Complemento_cpd() As String
		Get
			Return _Complemento_cpd
		End Get
		Set(ByVal value As String)
		_Complemento_cpd = value
		End Set
	End Property

	Private _PorcTaxaAdm_cpd As Double
	Public Overridable Property PorcTaxaAdm_cpd() As Double
		Get
			Return _PorcTaxaAdm_cpd
		End Get
		Set(ByVal value As Double)
		_PorcTaxaAdm_cpd = value
		End Set
	End Property

	''' <summary>
	''' Only the setter writes this field, so once set it cannot be returned to empty through the
	''' public property.
	''' </summary>
	Private _TipoLanc_cpd As Nullable(Of Byte)
	Public Overridable Property TipoLanc_cpd() As Byte
		Get
			' Throws InvalidOperationException if read before any Set.
			Return _TipoLanc_cpd.Value
		End Get
		Set(ByVal value As Byte)
		_TipoLanc_cpd = value
		End Set
	End Property

	Private _ValImposto_cpd As Double
	Public Overridable Property ValImposto_cpd() As Double
		Get
			Return _ValImposto_cpd
		End Get
		Set(ByVal value As Double)
		_ValImposto_cpd = value
		End Set
	End Property

	Private _EmpresaBanco_cpd As Nullable(Of Short)
	Public Overridable Property EmpresaBanco_cpd() As Short
		Get
			' Reading this before it is set throws, like NumeroBanco_cpd, because both sit in
			' Nullable(Of Short) fields.
			Return _EmpresaBanco_cpd.Value
		End Get
		Set(ByVal value As Short)
		_EmpresaBanco_cpd = value
		End Set
	End Property

	Private _NumeroBanco_cpd As Nullable(Of Short)
	Public Overridable Property NumeroBanco_cpd() As Short
		Get
			Return _NumeroBanco_cpd.Value
		End Get
		Set(ByVal value As Short)
		_NumeroBanco_cpd = value
		End Set
	End Property

	''' <summary>
	''' Unlike the two bank numbers before it, this string has no Nullable wrapper, so an unset
	''' value reads as Nothing without throwing.
	''' </summary>
	Private _ContaBanco_cpd As String
	Public Overridable Property ContaBanco_cpd() As String
		Get
			Return _ContaBanco_cpd
		End Get
		Set(ByVal value As String)
		_ContaBanco_cpd = value
		End Set
	End Property

	Private _NumCpda_cpd As Nullable(Of Int32)
	Public Overridable Property NumCpda_cpd() As Int32
		Get
			' Throws InvalidOperationException when empty, and code outside the class has no
			' HasValue to test first.
			Return _NumCpda_cpd.Value
		End Get
		Set(ByVal value As Int32)
		_NumCpda_cpd = value
		End Set
	End Property

	Private _CapTxAdm_cpd As String
	Public Overridable Property CapTxAdm_cpd() As String
		Get
			Return _CapTxAdm_cpd
		End Get
		Set(ByVal value As String)
		_CapTxAdm_cpd = value
		End Set
	End Property

	Dim _columnNames As _CustasProprietarioDivisao.CustasProprietarioDivisaoColumnNames
	Public Function ColumnNames() As _CustasProprietarioDivisao.CustasProprietarioDivisaoColumnNames
		' Builds the column-name object once per instance and hands back that same object
		' afterwards.
		If _columnNames Is Nothing Then _columnNames = New _CustasProprietarioDivisao.CustasProprietarioDivisaoColumnNames
		Return _columnNames
	End Function

End Class
