''' <summary>
''' Carries one row of values as a data object derived from Talledex.UAU.DAL.Info, with an
''' Overridable property over each column. The backing fields are Protected, so subclasses can reach
''' the raw values even when they are empty. The parameterless constructor leaves strings Nothing,
''' plain Bytes 0 and nullable fields empty, while the full constructor sets every field through its
''' property. Each property backed by a Nullable field unwraps it with .Value and so throws until it
''' is assigned, and the setters can only store a value, never clear one. ColumnNames creates a
''' column-name object on first use and caches it, and AutoDual exposes all public members as a COM
''' dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ComposicoesInfo
	Inherits Talledex.UAU.DAL.Info
	''' <summary>
	''' These fields are Protected rather than Private, so a derived class can test the nullable
	''' ones with HasValue before touching a property that would throw.
	''' </summary>
	Protected _Cod_comp As String
	Protected _Descr_comp As String
	Protected _Unid_comp As String
	Protected _Prod_comp As Nullable(Of Double)
	''' <summary>
	''' This is a plain Byte, unlike its nullable neighbours, so Obrig_comp reads 0 on a new object
	''' instead of throwing.
	''' </summary>
	Protected _Obrig_comp As Byte
	Protected _Acab_comp As Byte
	Protected _Custo_comp As String
	Protected _Status_comp As Nullable(Of Byte)
	Protected _UsrCad_comp As String
	Protected _CivilPes_comp As Nullable(Of Byte)
	Protected _AtInat_comp As Byte
	''' <summary>
	''' This field is nullable, so DataCad_comp throws on read until it is assigned, whereas
	''' UsrCad_comp simply returns Nothing.
	''' </summary>
	Protected _DataCad_comp As Nullable(Of DateTime)
	Protected _UsrAlt_comp As String
	Protected _DataAlt_comp As Nullable(Of DateTime)
	Protected _Anexos_Comp As Nullable(Of Byte)
	Protected _Categ_comp As String
	Protected _Cap_Comp As String
	Protected _NCM_comp As String
	Protected _CapEstorno_comp As String
	Protected _NumApi_comp As Nullable(Of Short)
	Protected _NumCsf_comp As Nullable(Of Integer)
	Protected _CEST_comp As String
	Protected _CapTransacaoFin_comp As String
	Protected _CategMovFin_comp As String
	Protected _PorcTolEntrega_comp As Nullable(Of Double)
	Protected _PorcTotPrecoUnit_comp As Nullable(Of Double)
	Protected _PorcTotPrecoUnitReducao_comp As Nullable(Of Double)

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Takes every value as a non-nullable type and assigns it through the Overridable property.
	''' After this constructor every nullable field holds a value, and any subclass override of a
	''' setter runs before the object is fully built.
	''' </summary>
	Public Sub New(Cod_comp As String, Descr_comp As String, Unid_comp As String, Prod_comp As Double, Obrig_comp As Byte, Acab_comp As Byte, Custo_comp As String, Status_comp As Byte, UsrCad_comp As String, CivilPes_comp As Byte, AtInat_comp As Byte, DataCad_comp As DateTime, UsrAlt_comp As String, DataAlt_comp As DateTime, Anexos_Comp As Byte, Categ_comp As String, Cap_Comp As String, NCM_comp As String, CapEstorno_comp As String, NumApi_comp As Short, NumCsf_comp As Integer, CEST_comp As String, CapTransacaoFin_comp As String, CategMovFin_comp As String, PorcTolEntrega_comp As Double, PorcTotPrecoUnit_comp As Double, PorcTotPrecoUnitReducao_comp As Double)
		MyBase.New()
		Me.Cod_comp = Cod_comp
		Me.Descr_comp = Descr_comp
		Me.Unid_comp = Unid_comp
		Me.Prod_comp = Prod_comp
		Me.Obrig_comp = Obrig_comp
		Me.Acab_comp = Acab_comp
		Me.Custo_comp = Custo_comp
		Me.Status_comp = Status_comp
		Me.UsrCad_comp = UsrCad_comp
		Me.CivilPes_comp = CivilPes_comp
		Me.AtInat_comp = AtInat_comp
		Me.DataCad_comp = DataCad_comp
		Me.UsrAlt_comp = UsrAlt_comp
		Me.DataAlt_comp = DataAlt_comp
		Me.Anexos_Comp = Anexos_Comp
		Me.Categ_comp = Categ_comp
		Me.Cap_Comp = Cap_Comp
		Me.NCM_comp = NCM_comp
		Me.CapEstorno_comp = CapEstorno_comp
		Me.NumApi_comp = NumApi_comp
		Me.NumCsf_comp = NumCsf_comp
		Me.CEST_comp = CEST_comp
		Me.CapTransacaoFin_comp = CapTransacaoFin_comp
		Me.CategMovFin_comp = CategMovFin_comp
		Me.PorcTolEntrega_comp = PorcTolEntrega_comp
		Me.PorcTotPrecoUnit_comp = PorcTotPrecoUnit_comp
		Me.PorcTotPrecoUnitReducao_comp = PorcTotPrecoUnitReducao_comp
	End Sub


	Public Overridable Property Cod_comp As String
		Get
			Return Me._Cod_comp
		End Get
		Set(value As String)
			Me._Cod_comp = value
		End Set
	End Property

	Public Overridable Property Descr_comp As String
		Get
			Return Me._Descr_comp
		End Get
		Set(value As String)
			Me._Descr_comp = value
		End Set
	End Property

	Public Overridable Property Unid_comp As String
		Get
			Return Me._Unid_comp
		End Get
		Set(value As String)
			Me._Unid_comp = value
		End Set
	End Property

	''' <summary>
	''' Unwraps _Prod_comp with .Value. On an object built with the parameterless constructor this
	''' throws InvalidOperationException, while after Prod_comp = 2.5 the getter returns 2.5.
	''' </summary>
	Public Overridable Property Prod_comp As Double
		Get
			Return Me._Prod_comp.Value
		End Get
		Set(value As Double)
			Me._Prod_comp = value
		End Set
	End Property

	Public Overridable Property Obrig_comp As Byte
		Get
			Return Me._Obrig_comp
		End Get
		Set(value As Byte)
			Me._Obrig_comp = value
		End Set
	End Property

	Public Overridable Property Acab_comp As Byte
		Get
			Return Me._Acab_comp
		End Get
		Set(value As Byte)
			Me._Acab_comp = value
		End Set
	End Property

	Public Overridable Property Custo_comp As String
		Get
			Return Me._Custo_comp
		End Get
		Set(value As String)
			Me._Custo_comp = value
		End Set
	End Property

	''' <summary>
	''' Follows the same unwrap rule. The setter widens the Byte to Nullable(Of Byte), so the field
	''' can be set to 0 but not back to Nothing through this property.
	''' </summary>
	Public Overridable Property Status_comp As Byte
		Get
			Return Me._Status_comp.Value
		End Get
		Set(value As Byte)
			Me._Status_comp = value
		End Set
	End Property

	Public Overridable Property UsrCad_comp As String
		Get
			Return Me._UsrCad_comp
		End Get
		Set(value As String)
			Me._UsrCad_comp = value
		End Set
	End Property

	Public Overridable Property CivilPes_comp As Byte
		Get
			Return Me._CivilPes_comp.Value
		End Get
		Set(value As Byte)
			Me._CivilPes_comp = value
		End Set
	End Property

	Public Overridable Property AtInat_comp As Byte
		Get
			Return Me._AtInat_comp
		End Get
		Set(value As Byte)
			Me._AtInat_comp = value
		End Set
	End Property

	Public Overridable Property DataCad_comp As DateTime
		Get
			Return Me._DataCad_comp.Value
		End Get
		Set(value As DateTime)
			Me._DataCad_comp = value
		End Set
	End Property

	Public Overridable Property UsrAlt_comp As String
		Get
			Return Me._UsrAlt_comp
		End Get
		Set(value As String)
			Me._UsrAlt_comp = value
		End Set
	End Property

	''' <summary>
	''' DataAlt_comp throws until it is set, so code that reads the last-change date of a row that
	''' was never changed must check _DataAlt_comp.HasValue in a subclass, or avoid the read.
	''' </summary>
	Public Overridable Property DataAlt_comp As DateTime
		Get
			Return Me._DataAlt_comp.Value
		End Get
		Set(value As DateTime)
			Me._DataAlt_comp = value
		End Set
	End Property

	Public Overridable Property Anexos_Comp As Byte
		Get
			Return Me._Anexos_Comp.Value
		End Get
		Set(value As Byte)
			Me._Anexos_Comp = value
		End Set
	End Property

	Public Overridable Property Categ_comp As String
		Get
			Return Me._Categ_comp
		End Get
		Set(value As String)
			Me._Categ_comp = value
		End Set
	End Property

	Public Overridable Property Cap_Comp As String
		Get
			Return Me._Cap_Comp
		End Get
		Set(value As String)
			Me._Cap_Comp = value
		End Set
	End Property

	Public Overridable Property NCM_comp As String
		Get
			Return Me._NCM_comp
		End Get
		Set(value As String)
			Me._NCM_comp = value
		End Set
	End Property

	Public Overridable Property CapEstorno_comp As String
		Get
			Return Me._CapEstorno_comp
		End Get
		Set(value As String)
			Me._CapEstorno_comp = value
		End Set
	End Property

	''' <summary>
	''' Short is the same type as Int16, matching the Nullable(Of Short) field. Reading before
	''' assignment throws, like the other unwrapped properties.
	''' </summary>
	Public Overridable Property NumApi_comp As Short
		Get
			Return Me._NumApi_comp.Value
		End Get
		Set(value As Short)
			Me._NumApi_comp = value
		End Set
	End Property

	Public Overridable Property NumCsf_comp As Integer
		Get
			Return Me._NumCsf_comp.Value
		End Get
		Set(value As Integer)
			Me._NumCsf_comp = value
		End Set
	End Property

	Public Overridable Property CEST_comp As String
		Get
			Return Me._CEST_comp
		End Get
		Set(value As String)
			Me._CEST_comp = value
		End Set
	End Property

	Public Overridable Property CapTransacaoFin_comp As String
		Get
			Return Me._CapTransacaoFin_comp
		End Get
		Set(value As String)
			Me._CapTransacaoFin_comp = value
		End Set
	End Property

	Public Overridable Property CategMovFin_comp As String
		Get
			Return Me._CategMovFin_comp
		End Get
		Set(value As String)
			Me._CategMovFin_comp = value
		End Set
	End Property

	Public Overridable Property PorcTolEntrega_comp As Double
		Get
			Return Me._PorcTolEntrega_comp.Value
		End Get
		Set(value As Double)
			Me._PorcTolEntrega_comp = value
		End Set
	End Property

	Public Overridable Property PorcTotPrecoUnit_comp As Double
		Get
			Return Me._PorcTotPrecoUnit_comp.Value
		End Get
		Set(value As Double)
			Me._PorcTotPrecoUnit_comp = value
		End Set
	End Property

	''' <summary>
	''' This is the last of the three percentage values. All three are nullable Double fields
	''' unwrapped on read, so each must be assigned on its own before it is read.
	''' </summary>
	Public Overridable Property PorcTotPrecoUnitReducao_comp As Double
		Get
			Return Me._PorcTotPrecoUnitReducao_comp.Value
		End Get
		Set(value As Double)
			Me._PorcTotPrecoUnitReducao_comp = value
		End Set
	End Property

	Private _Columns As _Composicoes.ComposicoesColumnNames

	''' <summary>
	''' Builds the column-name object only when it is first asked for, and hands back that cached
	''' instance afterwards.
	''' </summary>
	Public Function ColumnNames() As _Composicoes.ComposicoesColumnNames
		If (_Columns Is Nothing) Then
			_Columns = New _Composicoes.ComposicoesColumnNames()
		End If
		Return _Columns
	End Function

End Class
