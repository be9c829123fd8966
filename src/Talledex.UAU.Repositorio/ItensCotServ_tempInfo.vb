' Carries one temporary service-item row as a data object that inherits from the data layer's Info
' base and is exposed to COM through an automatically generated dual class interface. Values are
' stored either one at a time through the overridable properties or all together by the full
' constructor, which passes each argument through its property setter. Many backing fields are
' Nullable, yet their properties accept and return the plain value type. Reading any of those
' fields before it has been assigned therefore raises an exception, and no setter can put a field
' back to empty. ColumnNames hands out a column-name object that is built lazily and cached for
' the life of the instance.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL


''' <summary>
''' The generated COM interface follows the order of the public members, so reordering or inserting
''' properties shifts the interface that existing COM callers bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensCotServ_tempInfo
	Inherits Talledex.UAU.DAL.Info
	'---------------------------------------------------------------------------------------
	' Instance variables. The different fields that are stored in one
	' ActiveX object of this class.
	'---------------------------------------------------------------------------------------
	Protected _Empresa_ServTemp As Short
	''' <summary>
	''' Reference-type fields such as this String start as Nothing and are returned unchanged by
	''' their getters; only the Nullable value-type fields throw when read unset.
	''' </summary>
	Protected _Obra_ServTemp As String
	Protected _NumPedido_ServTemp As Integer
	Protected _Serv_ServTemp As String
	''' <summary>
	''' After the parameterless constructor this field has no value, and the matching getter calls
	''' .Value, so any read before the first assignment throws InvalidOperationException.
	''' </summary>
	Protected _Cotacao_ServTemp As System.Nullable(Of Integer)
       Protected _Unid_ServTemp As String
       Protected _Qtde_ServTemp As System.Nullable(Of Double)
       Protected _QtdeCot_ServTemp As System.Nullable(Of Double)
       ''' <summary>
       ''' Estagio and Confirmado are plain Byte, so an unset object reads them as 0 rather than
       ''' failing, unlike the Nullable Byte fields further down.
       ''' </summary>
       Protected _Estagio_ServTemp As Byte
	Protected _Confirmado_ServTemp As Byte
	Protected _QuemConf_ServTemp As String
	Protected _PrecoOrc_ServTemp As System.Nullable(Of Double)
       ''' <summary>
       ''' The Date fields are Nullable in storage, but their properties expose plain Date, so an
       ''' absent date can exist only in the field and cannot be reported through the property
       ''' without an exception.
       ''' </summary>
       Protected _DataConf_ServTemp As System.Nullable(Of Date)
       Protected _Obs_ServTemp As String
	Protected _Cotada_ServTemp As System.Nullable(Of Byte)
	Protected _Data_ServTemp As System.Nullable(Of Date)
	Protected _QuemAlt_ServTemp As String
	Protected _DataAlt_ServTemp As System.Nullable(Of Date)
	Protected _Origem_ServTemp As System.Nullable(Of Byte)
       Protected _NumOrca_ServTemp As System.Nullable(Of Byte)
	Protected _ItemOrca_ServTemp As String
	Protected _ItemPl_ServTemp As String
	Protected _MesPl_ServTemp As System.Nullable(Of Date)
	Protected _ProdPl_ServTemp As System.Nullable(Of Integer)
	Protected _ContratoPl_ServTemp As System.Nullable(Of Integer)
	Protected _ItemPed_ServTemp As Short
	Protected _UsrDel_Servtemp As String
	Protected _DataDel_Servtemp As System.Nullable(Of Date)
	Protected _Excluido_Servtemp As Byte
	Protected _Cap_ServTemp As String
       Protected _Anexos_ServTemp As System.Nullable(Of Byte)
       Protected _Anexo_ServTemp As System.Nullable(Of Byte)
       Protected _Contrato_ServTemp As System.Nullable(Of Integer)
       Protected _NumAditivo_ServTemp As System.Nullable(Of Integer)
       Protected _DtInicio_ServTemp As System.Nullable(Of Date)
	Protected _DtInicioOrig_ServTemp As System.Nullable(Of Date)
	Protected _CategMovFin_ServTemp As String
	Protected _Especificacao_ServTemp As String
       Protected _TipoFrete_ServTemp As System.Nullable(Of Byte)

	'---------------------------------------------------------------------------------------
       ' Constructor. The values are set when an object is created from this class.
	'---------------------------------------------------------------------------------------
       Public Sub New()
       End Sub
	
	''' <summary>
	''' Every parameter is a non-nullable type, so each Nullable field receives a value here;
	''' passing Nothing for a Date argument stores Date.MinValue (1/1/0001) and passing it for an
	''' Integer stores 0, so this constructor cannot represent an absent value.
	''' </summary>
	Public Sub New(ByVal Empresa_ServTemp As Short, ByVal Obra_ServTemp As String, ByVal NumPedido_ServTemp As Integer, ByVal Serv_ServTemp As String, ByVal Cotacao_ServTemp As Integer, ByVal Unid_ServTemp As String, ByVal Qtde_ServTemp As Double, ByVal QtdeCot_ServTemp As Double, ByVal Estagio_ServTemp As Byte, ByVal Confirmado_ServTemp As Byte, ByVal QuemConf_ServTemp As String, ByVal PrecoOrc_ServTemp As Double, ByVal DataConf_ServTemp As Date, ByVal Obs_ServTemp As String, ByVal Cotada_ServTemp As Byte, ByVal Data_ServTemp As Date, ByVal QuemAlt_ServTemp As String, ByVal DataAlt_ServTemp As Date, ByVal Origem_ServTemp As Byte, ByVal NumOrca_ServTemp As Byte, ByVal ItemOrca_ServTemp As String, ByVal ItemPl_ServTemp As String, ByVal MesPl_ServTemp As Date, ByVal ProdPl_ServTemp As Integer, ByVal ContratoPl_ServTemp As Integer, ByVal ItemPed_ServTemp As Short, ByVal UsrDel_Servtemp As String, ByVal DataDel_Servtemp As Date, ByVal Excluido_Servtemp As Byte, ByVal Cap_ServTemp As String, ByVal Anexos_ServTemp As Byte, ByVal Anexo_ServTemp As Byte, ByVal Contrato_ServTemp As Integer, ByVal NumAditivo_ServTemp As Integer, ByVal DtInicio_ServTemp As Date, ByVal DtInicioOrig_ServTemp As Date, ByVal CategMovFin_ServTemp As String, ByVal Especificacao_ServTemp As String, ByVal TipoFrete_ServTemp As Byte)
		
		' Assigning through Me.Property rather than through the fields means any subclass override
		' of a setter runs during construction, before the subclass's own constructor body.
		Me.Empresa_ServTemp = Empresa_ServTemp
		Me.Obra_ServTemp = Obra_ServTemp
		Me.NumPedido_ServTemp = NumPedido_ServTemp
		Me.Serv_ServTemp = Serv_ServTemp
		Me.Cotacao_ServTemp = Cotacao_ServTemp
		Me.Unid_ServTemp = Unid_ServTemp
		Me.Qtde_ServTemp = Qtde_ServTemp
		Me.QtdeCot_ServTemp = QtdeCot_ServTemp
		Me.Estagio_ServTemp = Estagio_ServTemp
		Me.Confirmado_ServTemp = Confirmado_ServTemp
		Me.QuemConf_ServTemp = QuemConf_ServTemp
		Me.PrecoOrc_ServTemp = PrecoOrc_ServTemp
		Me.DataConf_ServTemp = DataConf_ServTemp
		Me.Obs_ServTemp = Obs_ServTemp
		Me.Cotada_ServTemp = Cotada_ServTemp
		Me.Data_ServTemp = Data_ServTemp
		Me.QuemAlt_ServTemp = QuemAlt_ServTemp
		Me.DataAlt_ServTemp = DataAlt_ServTemp
		Me.Origem_ServTemp = Origem_ServTemp
           ' NumOrca is declared Byte, so only values 0 to 255 can reach this line; a larger
           ' argument fails in the conversion to the parameter before the constructor body runs.
           Me.NumOrca_ServTemp = NumOrca_ServTemp
		Me.ItemOrca_ServTemp = ItemOrca_ServTemp
		Me.ItemPl_ServTemp = ItemPl_ServTemp
		Me.MesPl_ServTemp = MesPl_ServTemp
		Me.ProdPl_ServTemp = ProdPl_ServTemp
		Me.ContratoPl_ServTemp = ContratoPl_ServTemp
		Me.ItemPed_ServTemp = ItemPed_ServTemp
		Me.UsrDel_Servtemp = UsrDel_Servtemp
		Me.DataDel_Servtemp = DataDel_Servtemp
		Me.Excluido_Servtemp = Excluido_Servtemp
		Me.Cap_ServTemp = Cap_ServTemp
           Me.Anexos_ServTemp = Anexos_ServTemp
           Me.Anexo_ServTemp = Anexo_ServTemp
           Me.Contrato_ServTemp = Contrato_ServTemp
           Me.NumAditivo_ServTemp = NumAditivo_ServTemp
           Me.DtInicio_ServTemp = DtInicio_ServTemp
		Me.DtInicioOrig_ServTemp = DtInicioOrig_ServTemp
		Me.CategMovFin_ServTemp = CategMovFin_ServTemp
		Me.Especificacao_ServTemp = Especificacao_ServTemp
           Me.TipoFrete_ServTemp = TipoFrete_ServTemp

       End Sub
	
	'---------------------------------------------------------------------------------------
	' Properties used to set (Let) or get (Get) properties of the class.
	'---------------------------------------------------------------------------------------
	
	Public Overridable Property Empresa_ServTemp() As Short
		Get
			Return _Empresa_ServTemp
		End Get
		Set(ByVal Value As Short)
			_Empresa_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property Obra_ServTemp() As String
		Get
			Return _Obra_ServTemp
		End Get
		Set(ByVal Value As String)
			_Obra_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property NumPedido_ServTemp() As Integer
		Get
			Return _NumPedido_ServTemp
		End Get
		Set(ByVal Value As Integer)
			_NumPedido_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property Serv_ServTemp() As String
		Get
			Return _Serv_ServTemp
		End Get
		Set(ByVal Value As String)
			_Serv_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property Cotacao_ServTemp() As Integer
		Get
			' No property reports whether Cotacao has been set; only a subclass can test HasValue
			' on the Protected field before reading, to avoid the exception.
			Return _Cotacao_ServTemp.Value
		End Get
		Set(ByVal Value As Integer)
			_Cotacao_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property Unid_ServTemp() As String
		Get
			Return _Unid_ServTemp
		End Get
		Set(ByVal Value As String)
			_Unid_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property Qtde_ServTemp() As Double
           Get
               ' A stored 2.5 reads back as 2.5, but on a fresh object that was never assigned,
               ' this line throws instead of yielding 0.
               Return _Qtde_ServTemp.Value
           End Get
           Set(ByVal Value As Double)
               _Qtde_ServTemp = Value
           End Set
       End Property
	
	Public Overridable Property QtdeCot_ServTemp() As Double
           Get
               Return _QtdeCot_ServTemp.Value
           End Get
           Set(ByVal Value As Double)
               _QtdeCot_ServTemp = Value
           End Set
       End Property
	
	''' <summary>
	''' Under Option Strict Off a caller may pass an Integer here; 255 converts to Byte, while 256
	''' compiles but throws OverflowException when the conversion runs.
	''' </summary>
	Public Overridable Property Estagio_ServTemp() As Byte
		Get
			Return _Estagio_ServTemp
		End Get
		Set(ByVal Value As Byte)
			_Estagio_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property Confirmado_ServTemp() As Byte
		Get
			Return _Confirmado_ServTemp
		End Get
		Set(ByVal Value As Byte)
			_Confirmado_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property QuemConf_ServTemp() As String
		Get
			Return _QuemConf_ServTemp
		End Get
		Set(ByVal Value As String)
			_QuemConf_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property PrecoOrc_ServTemp() As Double
           Get
               Return _PrecoOrc_ServTemp.Value
           End Get
           Set(ByVal Value As Double)
               _PrecoOrc_ServTemp = Value
           End Set
       End Property
	
	Public Overridable Property DataConf_ServTemp() As Date
           Get
               ' After the full constructor has been given Nothing for this date, the value read
               ' here is 1/1/0001 00:00:00, which this property cannot distinguish from a
               ' genuinely stored date.
               Return _DataConf_ServTemp.Value
           End Get
           Set(ByVal Value As Date)
               _DataConf_ServTemp = Value
           End Set
       End Property
	
	Public Overridable Property Obs_ServTemp() As String
		Get
			Return _Obs_ServTemp
		End Get
		Set(ByVal Value As String)
			_Obs_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property Cotada_ServTemp() As Byte
		Get
			' Cotada is a Nullable Byte, while Confirmado above is a plain Byte, so the two flags
			' behave differently when read on an unset object.
			Return _Cotada_ServTemp.Value
		End Get
		Set(ByVal Value As Byte)
			_Cotada_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property Data_ServTemp() As Date
           Get
               Return _Data_ServTemp.Value
           End Get
           Set(ByVal Value As Date)
               _Data_ServTemp = Value
           End Set
       End Property
	
	Public Overridable Property QuemAlt_ServTemp() As String
		Get
			Return _QuemAlt_ServTemp
		End Get
		Set(ByVal Value As String)
			_QuemAlt_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property DataAlt_ServTemp() As Date
           Get
               Return _DataAlt_ServTemp.Value
           End Get
           Set(ByVal Value As Date)
               _DataAlt_ServTemp = Value
           End Set
       End Property
	
	Public Overridable Property Origem_ServTemp() As Byte
		Get
			Return _Origem_ServTemp.Value
		End Get
		Set(ByVal Value As Byte)
			_Origem_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property NumOrca_ServTemp() As Byte
           Get
               Return _NumOrca_ServTemp.Value
           End Get
           Set(ByVal Value As Byte)
               _NumOrca_ServTemp = Value
           End Set
       End Property
	
	Public Overridable Property ItemOrca_ServTemp() As String
		Get
			Return _ItemOrca_ServTemp
		End Get
		Set(ByVal Value As String)
			_ItemOrca_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property ItemPl_ServTemp() As String
		Get
			Return _ItemPl_ServTemp
		End Get
		Set(ByVal Value As String)
			_ItemPl_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property MesPl_ServTemp() As Date
           Get
               Return _MesPl_ServTemp.Value
           End Get
           Set(ByVal Value As Date)
               _MesPl_ServTemp = Value
           End Set
       End Property
	
	Public Overridable Property ProdPl_ServTemp() As Integer
           Get
               Return _ProdPl_ServTemp.Value
           End Get
           Set(ByVal Value As Integer)
               _ProdPl_ServTemp = Value
           End Set
       End Property
	
	Public Overridable Property ContratoPl_ServTemp() As Integer
           Get
               Return _ContratoPl_ServTemp.Value
           End Get
           Set(ByVal Value As Integer)
               _ContratoPl_ServTemp = Value
           End Set
       End Property
	
	''' <summary>
	''' ItemPed is a plain Short, so it holds values from -32768 to 32767 and reads 0 on a new
	''' object.
	''' </summary>
	Public Overridable Property ItemPed_ServTemp() As Short
		Get
			Return _ItemPed_ServTemp
		End Get
		Set(ByVal Value As Short)
			_ItemPed_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property UsrDel_Servtemp() As String
		Get
			Return _UsrDel_Servtemp
		End Get
		Set(ByVal Value As String)
			_UsrDel_Servtemp = Value
		End Set
	End Property
	
	Public Overridable Property DataDel_Servtemp() As Date
           Get
               Return _DataDel_Servtemp.Value
           End Get
           Set(ByVal Value As Date)
               _DataDel_Servtemp = Value
           End Set
       End Property
	
	Public Overridable Property Excluido_Servtemp() As Byte
		Get
			' Excluido is non-nullable and reads 0 on a new object, so this read never fails,
			' unlike DataDel just above it.
			Return _Excluido_Servtemp
		End Get
		Set(ByVal Value As Byte)
			_Excluido_Servtemp = Value
		End Set
	End Property
	
	Public Overridable Property Cap_ServTemp() As String
		Get
			Return _Cap_ServTemp
		End Get
		Set(ByVal Value As String)
			_Cap_ServTemp = Value
		End Set
	End Property

       Public Overridable Property Anexos_ServTemp() As Byte
           Get
               ' Anexos and Anexo are separate fields with separate setters; assigning one leaves
               ' the other unchanged, and either throws on read while unset.
               Return _Anexos_ServTemp.Value
           End Get
           Set(ByVal Value As Byte)
               _Anexos_ServTemp = Value
           End Set
       End Property

       Public Overridable Property Anexo_ServTemp() As Byte
           Get
               Return _Anexo_ServTemp.Value
           End Get
           Set(ByVal Value As Byte)
               _Anexo_ServTemp = Value
           End Set
       End Property

       Public Overridable Property Contrato_ServTemp() As Integer
           Get
               Return _Contrato_ServTemp.Value
           End Get
           Set(ByVal Value As Integer)
               _Contrato_ServTemp = Value
           End Set
       End Property

       Public Overridable Property NumAditivo_ServTemp() As Integer
           Get
               Return _NumAditivo_ServTemp.Value
           End Get
           Set(ByVal Value As Integer)
               _NumAditivo_ServTemp = Value
           End Set
       End Property

       Public Overridable Property DtInicio_ServTemp() As Date
           Get
               ' DtInicio and DtInicioOrig are stored independently; setting one never copies into
               ' or changes the other.
               Return _DtInicio_ServTemp.Value
           End Get
           Set(ByVal Value As Date)
               _DtInicio_ServTemp = Value
           End Set
       End Property
	
	Public Overridable Property DtInicioOrig_ServTemp() As Date
           Get
               Return _DtInicioOrig_ServTemp.Value
           End Get
           Set(ByVal Value As Date)
               _DtInicioOrig_ServTemp = Value
           End Set
       End Property
	
	Public Overridable Property CategMovFin_ServTemp() As String
		Get
			Return _CategMovFin_ServTemp
		End Get
		Set(ByVal Value As String)
			_CategMovFin_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property Especificacao_ServTemp() As String
		Get
			Return _Especificacao_ServTemp
		End Get
		Set(ByVal Value As String)
			_Especificacao_ServTemp = Value
		End Set
	End Property
	
	Public Overridable Property TipoFrete_ServTemp() As Byte
		Get
			' TipoFrete is the last Nullable Byte field and follows the same rule: it is readable
			' only after it has been set through this property or through the full constructor.
			Return _TipoFrete_ServTemp.Value
		End Get
		Set(ByVal Value As Byte)
			_TipoFrete_ServTemp = Value
		End Set
	End Property
	
	
	'---------------------------------------------------------------------------------------
	' Reader functions for the class. Used to access information carried in one
	' object of this class.
	'---------------------------------------------------------------------------------------
	
	Private _ColumnNames As _ItensCotServ_temp.ItensCotServ_tempColumnNames
	
	''' <summary>
	''' The check runs on every call but constructs only once, so the first call builds the object
	''' and every later call on this instance gets that same object back.
	''' </summary>
	Public Function ColumnNames() As _ItensCotServ_temp.ItensCotServ_tempColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _ItensCotServ_temp.ItensCotServ_tempColumnNames()
		End If
		
		Return _ColumnNames
	End Function
End Class
