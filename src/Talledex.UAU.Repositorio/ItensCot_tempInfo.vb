' Stores the values of one ItensCot_temp item as a data object derived from Talledex.UAU.DAL.Info,
' with ColumnNames handing out the matching column-name set. A caller either uses the empty
' constructor and then sets properties one at a time, or uses the long constructor, which sends
' every value through the Overridable setters. Many backing fields are Nullable, so their getters
' throw until a value has been stored, while the plain fields start at 0 or Nothing.
' OrdemCompra_temp and Acao are kept in memory only and neither constructor fills them, so they
' hold 0 until set.
Option Strict Off
Option Explicit On

''' <summary>
''' AutoDual makes the runtime generate a dual COM interface from the public members, so adding,
''' removing or reordering public members changes the interface that COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensCot_tempInfo
	Inherits Talledex.UAU.DAL.Info


	''' <summary>
	''' Leaves every field at its default, so the Nullable-backed getters throw until their setter
	''' runs: after New(), Empresa_temp reads 0 and Obra_temp reads Nothing, but reading Qtde_temp
	''' raises InvalidOperationException.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Each parameter is assigned through its property, so every Nullable field ends up holding a
	''' value and no getter throws afterwards. Because the Date and Double parameters are not
	''' nullable, this overload cannot leave a value empty: a caller that must leave, say,
	''' DataDel_temp unset has to use the empty constructor and skip that setter.
	''' </summary>
	Public Sub New(ByVal Empresa_temp As Short, ByVal Obra_temp As String, ByVal Cotacao_temp As Integer, ByVal Insumo_temp As String, ByVal Categ_temp As String, ByVal Cotada_temp As Byte, ByVal Capins_temp As String, ByVal Qtde_temp As Double, ByVal QtdeCot_temp As Double, ByVal Estagio_temp As Byte, ByVal Confirmado_temp As Byte, ByVal QuemConf_temp As String, ByVal Preco_temp As Double, ByVal DataConf_temp As Date, ByVal OBS_temp As String, ByVal Data_temp As Date, ByVal DtEntrega_temp As Date, ByVal Estoque_temp As Byte, ByVal Unid_temp As String, ByVal ObraFisc_temp As String, ByVal NumPedido_temp As Integer, ByVal PrecoOrc_temp As Double, ByVal QuemAlt_temp As String, ByVal DataAlt_temp As Date, ByVal ItemPed_Temp As Short, ByVal DtEntregaOrig_temp As Date, ByVal EstoqueOrig_temp As Byte, ByVal NumContServico_temp As Integer, ByVal UsrDel_temp As String, ByVal DataDel_temp As Date, ByVal Excluido_temp As Byte, ByVal CodDeprec_Temp As String, ByVal Anexos_temp As Byte, ByVal Anexo_temp As Byte, ByVal NumAditivo_Temp As Integer, ByVal Marca_Temp As String, ByVal Especificacao_temp As String, ByVal PercExtrapolado_temp As Double, ByVal ValorExtrapolado_temp As Double, ByVal JustificativaExt_temp As String, ByVal CategMovFin_temp As String, ByVal PorcIPI_temp As Double, ByVal ValorIPI_temp As Double, ByVal PorcICMS_temp As Double, ByVal ValorICMS_temp As Double, ByVal PorcDifICMS_temp As Double, ByVal ValorDifICMS_temp As Double, ByVal TipoFrete_temp As Byte)

		' The parameters share the property names, so Me. is required here; without it each line
		' would assign a parameter to itself and leave the field untouched. Going through the
		' properties also means an overriding setter in a derived class runs during construction.
		Me.Empresa_temp = Empresa_temp
		Me.Obra_temp = Obra_temp
		Me.Cotacao_temp = Cotacao_temp
		Me.Insumo_temp = Insumo_temp
		Me.Categ_temp = Categ_temp
		Me.Cotada_temp = Cotada_temp
		Me.Capins_temp = Capins_temp
		Me.Qtde_temp = Qtde_temp
		Me.QtdeCot_temp = QtdeCot_temp
		Me.Estagio_temp = Estagio_temp
		Me.Confirmado_temp = Confirmado_temp
		Me.QuemConf_temp = QuemConf_temp
		Me.Preco_temp = Preco_temp
		Me.DataConf_temp = DataConf_temp
		Me.OBS_temp = OBS_temp
		Me.Data_temp = Data_temp
		Me.DtEntrega_temp = DtEntrega_temp
		Me.Estoque_temp = Estoque_temp
		Me.Unid_temp = Unid_temp
		Me.ObraFisc_temp = ObraFisc_temp
		Me.NumPedido_temp = NumPedido_temp
		Me.PrecoOrc_temp = PrecoOrc_temp
		Me.QuemAlt_temp = QuemAlt_temp
		Me.DataAlt_temp = DataAlt_temp
		Me.ItemPed_Temp = ItemPed_Temp
		Me.DtEntregaOrig_temp = DtEntregaOrig_temp
		Me.EstoqueOrig_temp = EstoqueOrig_temp
		Me.NumContServico_temp = NumContServico_temp
		Me.UsrDel_temp = UsrDel_temp
		Me.DataDel_temp = DataDel_temp
		Me.Excluido_temp = Excluido_temp
		Me.CodDeprec_Temp = CodDeprec_Temp
		Me.Anexos_temp = Anexos_temp
		Me.Anexo_temp = Anexo_temp
		Me.NumAditivo_Temp = NumAditivo_Temp
		Me.Marca_Temp = Marca_Temp
		Me.Especificacao_temp = Especificacao_temp
		Me.PercExtrapolado_temp = PercExtrapolado_temp
		Me.ValorExtrapolado_temp = ValorExtrapolado_temp
		Me.JustificativaExt_temp = JustificativaExt_temp
		Me.CategMovFin_temp = CategMovFin_temp
		Me.PorcIPI_temp = PorcIPI_temp
		Me.ValorIPI_temp = ValorIPI_temp
		Me.PorcICMS_temp = PorcICMS_temp
		Me.ValorICMS_temp = ValorICMS_temp
		Me.PorcDifICMS_temp = PorcDifICMS_temp
		Me.ValorDifICMS_temp = ValorDifICMS_temp
		Me.TipoFrete_temp = TipoFrete_temp

	End Sub


	''' <summary>
	''' The backing fields are Protected, so a derived class can read or write them directly and
	''' bypass any overridden setter. A plain field such as this one reads 0 when it has never been
	''' set.
	''' </summary>
	Protected _Empresa_temp As Short
	''' <summary>
	''' The getters return by assigning to the property's own name, which Visual Basic treats as the
	''' return variable.
	''' </summary>
	Public Overridable Property Empresa_temp() As Short
        Get
            Empresa_temp = _Empresa_temp
        End Get
        Set(ByVal value As Short)
            _Empresa_temp = value
		End Set
	End Property

Protected _Obra_temp As String
	Public Overridable Property Obra_temp() As String
        Get
            Obra_temp = _Obra_temp
        End Get
        Set(ByVal value As String)
            _Obra_temp = value
		End Set
	End Property

Protected _Cotacao_temp As Integer
	Public Overridable Property Cotacao_temp() As Integer
        Get
            Cotacao_temp = _Cotacao_temp
        End Get
        Set(ByVal value As Integer)
            _Cotacao_temp = value
		End Set
	End Property

Protected _Insumo_temp As String
	Public Overridable Property Insumo_temp() As String
        Get
            Insumo_temp = _Insumo_temp
        End Get
        Set(ByVal value As String)
            _Insumo_temp = value
		End Set
	End Property

Protected _Categ_temp As String
	Public Overridable Property Categ_temp() As String
        Get
            Categ_temp = _Categ_temp
        End Get
        Set(ByVal value As String)
            _Categ_temp = value
		End Set
	End Property

''' <summary>
''' The setter widens the Byte into a Nullable(Of Byte), so once a value is set it can never be
''' turned back into an empty value through the public property. Only a derived class can do that,
''' through the Protected field.
''' </summary>
Protected _Cotada_temp As Nullable(Of Byte)
	Public Overridable Property Cotada_temp() As Byte
        Get
            ' Nullable.Value throws InvalidOperationException when no value is stored, as on an
            ' object built with the empty constructor where Cotada_temp was never assigned.
            Cotada_temp = _Cotada_temp.Value
        End Get
        Set(ByVal value As Byte)
            _Cotada_temp = value
		End Set
	End Property

Protected _Capins_temp As String
	Public Overridable Property Capins_temp() As String
        Get
            Capins_temp = _Capins_temp
        End Get
        Set(ByVal value As String)
            _Capins_temp = value
		End Set
	End Property

''' <summary>
''' Nullable, unlike QtdeCot_temp below, so an unset value throws on read here but reads as 0 there.
''' </summary>
Protected _Qtde_temp As Nullable(Of Double)
	Public Overridable Property Qtde_temp() As Double
        Get
            Qtde_temp = _Qtde_temp.Value
        End Get
        Set(ByVal value As Double)
            _Qtde_temp = value
		End Set
	End Property

''' <summary>
''' A plain Double, so an unset value reads as 0 rather than throwing.
''' </summary>
Protected _QtdeCot_temp As Double
	Public Overridable Property QtdeCot_temp() As Double
        Get
            QtdeCot_temp = _QtdeCot_temp
        End Get
        Set(ByVal value As Double)
            _QtdeCot_temp = value
		End Set
	End Property

Protected _Estagio_temp As Byte
	Public Overridable Property Estagio_temp() As Byte
        Get
            Estagio_temp = _Estagio_temp
        End Get
        Set(ByVal value As Byte)
            _Estagio_temp = value
		End Set
	End Property

Protected _Confirmado_temp As Byte
	Public Overridable Property Confirmado_temp() As Byte
        Get
            Confirmado_temp = _Confirmado_temp
        End Get
        Set(ByVal value As Byte)
            _Confirmado_temp = value
		End Set
	End Property

Protected _QuemConf_temp As String
	Public Overridable Property QuemConf_temp() As String
        Get
            QuemConf_temp = _QuemConf_temp
        End Get
        Set(ByVal value As String)
            _QuemConf_temp = value
		End Set
	End Property

Protected _Preco_temp As Nullable(Of Double)
	Public Overridable Property Preco_temp() As Double
        Get
            Preco_temp = _Preco_temp.Value
        End Get
        Set(ByVal value As Double)
            _Preco_temp = value
		End Set
	End Property

''' <summary>
''' Every Date field in this class is Nullable, so an unset date throws on read instead of returning
''' the default Date value.
''' </summary>
Protected _DataConf_temp As Nullable(Of Date)
	Public Overridable Property DataConf_temp() As Date
        Get
            DataConf_temp = _DataConf_temp.Value
        End Get
        Set(ByVal value As Date)
            _DataConf_temp = value
		End Set
	End Property

Protected _OBS_temp As String
	Public Overridable Property OBS_temp() As String
        Get
            OBS_temp = _OBS_temp
        End Get
        Set(ByVal value As String)
            _OBS_temp = value
		End Set
	End Property

Protected _Data_temp As Nullable(Of Date)
	Public Overridable Property Data_temp() As Date
        Get
            Data_temp = _Data_temp.Value
        End Get
        Set(ByVal value As Date)
            _Data_temp = value
		End Set
	End Property

Protected _DtEntrega_temp As Nullable(Of Date)
	Public Overridable Property DtEntrega_temp() As Date
        Get
            DtEntrega_temp = _DtEntrega_temp.Value
        End Get
        Set(ByVal value As Date)
            _DtEntrega_temp = value
		End Set
	End Property

Protected _Estoque_temp As Byte
	Public Overridable Property Estoque_temp() As Byte
        Get
            Estoque_temp = _Estoque_temp
        End Get
        Set(ByVal value As Byte)
            _Estoque_temp = value
		End Set
	End Property

Protected _Unid_temp As String
	Public Overridable Property Unid_temp() As String
        Get
            Unid_temp = _Unid_temp
        End Get
        Set(ByVal value As String)
            _Unid_temp = value
		End Set
	End Property

Protected _ObraFisc_temp As String
	Public Overridable Property ObraFisc_temp() As String
        Get
            ObraFisc_temp = _ObraFisc_temp
        End Get
        Set(ByVal value As String)
            _ObraFisc_temp = value
		End Set
	End Property

''' <summary>
''' A plain Integer: an unset order number reads 0, which the getter cannot tell apart from a stored
''' 0.
''' </summary>
Protected _NumPedido_temp As Integer
	Public Overridable Property NumPedido_temp() As Integer
        Get
            NumPedido_temp = _NumPedido_temp
        End Get
        Set(ByVal value As Integer)
            _NumPedido_temp = value
		End Set
	End Property

''' <summary>
''' Held as Nullable like Preco_temp, so reading either price before it is set throws rather than
''' giving 0.
''' </summary>
Protected _PrecoOrc_temp As Nullable(Of Double)
	Public Overridable Property PrecoOrc_temp() As Double
        Get
            PrecoOrc_temp = _PrecoOrc_temp.Value
        End Get
        Set(ByVal value As Double)
            _PrecoOrc_temp = value
		End Set
	End Property

Protected _QuemAlt_temp As String
	Public Overridable Property QuemAlt_temp() As String
        Get
            QuemAlt_temp = _QuemAlt_temp
        End Get
        Set(ByVal value As String)
            _QuemAlt_temp = value
		End Set
	End Property

Protected _DataAlt_temp As Nullable(Of Date)
	Public Overridable Property DataAlt_temp() As Date
        Get
            DataAlt_temp = _DataAlt_temp.Value
        End Get
        Set(ByVal value As Date)
            _DataAlt_temp = value
		End Set
	End Property

Protected _ItemPed_Temp As Short
	Public Overridable Property ItemPed_Temp() As Short
        Get
            ItemPed_Temp = _ItemPed_Temp
        End Get
        Set(ByVal value As Short)
            _ItemPed_Temp = value
		End Set
	End Property

Protected _DtEntregaOrig_temp As Nullable(Of Date)
	Public Overridable Property DtEntregaOrig_temp() As Date
        Get
            DtEntregaOrig_temp = _DtEntregaOrig_temp.Value
        End Get
        Set(ByVal value As Date)
            _DtEntregaOrig_temp = value
		End Set
	End Property

Protected _EstoqueOrig_temp As Byte
	Public Overridable Property EstoqueOrig_temp() As Byte
        Get
            EstoqueOrig_temp = _EstoqueOrig_temp
        End Get
        Set(ByVal value As Byte)
            _EstoqueOrig_temp = value
		End Set
	End Property

''' <summary>
''' Nullable, unlike NumPedido_temp, so reading it before it is set throws instead of returning 0.
''' </summary>
Protected _NumContServico_temp As Nullable(Of Integer)
	Public Overridable Property NumContServico_temp() As Integer
        Get
            NumContServico_temp = _NumContServico_temp.Value
        End Get
        Set(ByVal value As Integer)
            _NumContServico_temp = value
		End Set
	End Property

Protected _UsrDel_temp As String
	Public Overridable Property UsrDel_temp() As String
        Get
            UsrDel_temp = _UsrDel_temp
        End Get
        Set(ByVal value As String)
            _UsrDel_temp = value
		End Set
	End Property

''' <summary>
''' Nullable, while Excluido_temp below is a plain Byte that reads 0 when unset, so the two can be
''' in different states on a partly filled object.
''' </summary>
Protected _DataDel_temp As Nullable(Of Date)
	Public Overridable Property DataDel_temp() As Date
        Get
            DataDel_temp = _DataDel_temp.Value
        End Get
        Set(ByVal value As Date)
            _DataDel_temp = value
		End Set
	End Property

Protected _Excluido_temp As Byte
	Public Overridable Property Excluido_temp() As Byte
        Get
            Excluido_temp = _Excluido_temp
        End Get
        Set(ByVal value As Byte)
            _Excluido_temp = value
		End Set
	End Property

Protected _CodDeprec_Temp As String
	Public Overridable Property CodDeprec_Temp() As String
        Get
            CodDeprec_Temp = _CodDeprec_Temp
        End Get
        Set(ByVal value As String)
            _CodDeprec_Temp = value
		End Set
	End Property

''' <summary>
''' Both Anexos_temp and Anexo_temp are Nullable and set independently, so assigning one leaves
''' reads of the other throwing until it is also set.
''' </summary>
Protected _Anexos_temp As Nullable(Of Byte)
	Public Overridable Property Anexos_temp() As Byte
        Get
            Anexos_temp = _Anexos_temp.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_temp = value
		End Set
	End Property

Protected _Anexo_temp As Nullable(Of Byte)
	Public Overridable Property Anexo_temp() As Byte
        Get
            Anexo_temp = _Anexo_temp.Value
        End Get
        Set(ByVal value As Byte)
            _Anexo_temp = value
		End Set
	End Property

''' <summary>
''' Nullable Integer: after the empty constructor, reading this throws until a number has been
''' assigned.
''' </summary>
Protected _NumAditivo_Temp As Nullable(Of Integer)
	Public Overridable Property NumAditivo_Temp() As Integer
        Get
            NumAditivo_Temp = _NumAditivo_Temp.Value
        End Get
        Set(ByVal value As Integer)
            _NumAditivo_Temp = value
		End Set
	End Property

Protected _Marca_Temp As String
	Public Overridable Property Marca_Temp() As String
        Get
            Marca_Temp = _Marca_Temp
        End Get
        Set(ByVal value As String)
            _Marca_Temp = value
		End Set
	End Property

Protected _Especificacao_temp As String
	Public Overridable Property Especificacao_temp() As String
        Get
            Especificacao_temp = _Especificacao_temp
        End Get
        Set(ByVal value As String)
            _Especificacao_temp = value
		End Set
	End Property

''' <summary>
''' Each of the extrapolation and tax percentage and value pairs below is Nullable and set
''' independently, so a caller that sets only a percentage still gets an exception when it reads the
''' matching value.
''' </summary>
Protected _PercExtrapolado_temp As Nullable(Of Double)
	Public Overridable Property PercExtrapolado_temp() As Double
        Get
            PercExtrapolado_temp = _PercExtrapolado_temp.Value
        End Get
        Set(ByVal value As Double)
            _PercExtrapolado_temp = value
		End Set
	End Property

Protected _ValorExtrapolado_temp As Nullable(Of Double)
	Public Overridable Property ValorExtrapolado_temp() As Double
        Get
            ValorExtrapolado_temp = _ValorExtrapolado_temp.Value
        End Get
        Set(ByVal value As Double)
            _ValorExtrapolado_temp = value
		End Set
	End Property

Protected _JustificativaExt_temp As String
	Public Overridable Property JustificativaExt_temp() As String
        Get
            JustificativaExt_temp = _JustificativaExt_temp
        End Get
        Set(ByVal value As String)
            _JustificativaExt_temp = value
		End Set
	End Property

Protected _CategMovFin_temp As String
	Public Overridable Property CategMovFin_temp() As String
        Get
            CategMovFin_temp = _CategMovFin_temp
        End Get
        Set(ByVal value As String)
            _CategMovFin_temp = value
		End Set
	End Property

Protected _PorcIPI_temp As Nullable(Of Double)
	Public Overridable Property PorcIPI_temp() As Double
        Get
            PorcIPI_temp = _PorcIPI_temp.Value
        End Get
        Set(ByVal value As Double)
            _PorcIPI_temp = value
		End Set
	End Property

Protected _ValorIPI_temp As Nullable(Of Double)
	Public Overridable Property ValorIPI_temp() As Double
        Get
            ValorIPI_temp = _ValorIPI_temp.Value
        End Get
        Set(ByVal value As Double)
            _ValorIPI_temp = value
		End Set
	End Property

Protected _PorcICMS_temp As Nullable(Of Double)
	Public Overridable Property PorcICMS_temp() As Double
        Get
            PorcICMS_temp = _PorcICMS_temp.Value
        End Get
        Set(ByVal value As Double)
            _PorcICMS_temp = value
		End Set
	End Property

Protected _ValorICMS_temp As Nullable(Of Double)
	Public Overridable Property ValorICMS_temp() As Double
        Get
            ValorICMS_temp = _ValorICMS_temp.Value
        End Get
        Set(ByVal value As Double)
            _ValorICMS_temp = value
		End Set
	End Property

Protected _PorcDifICMS_temp As Nullable(Of Double)
	Public Overridable Property PorcDifICMS_temp() As Double
        Get
            PorcDifICMS_temp = _PorcDifICMS_temp.Value
        End Get
        Set(ByVal value As Double)
            _PorcDifICMS_temp = value
		End Set
	End Property

Protected _ValorDifICMS_temp As Nullable(Of Double)
	Public Overridable Property ValorDifICMS_temp() As Double
        Get
            ValorDifICMS_temp = _ValorDifICMS_temp.Value
        End Get
        Set(ByVal value As Double)
            _ValorDifICMS_temp = value
		End Set
	End Property

''' <summary>
''' Nullable like the tax fields above, so reading it before it is set throws.
''' </summary>
Protected _TipoFrete_temp As Nullable(Of Byte)
	Public Overridable Property TipoFrete_temp() As Byte
        Get
            TipoFrete_temp = _TipoFrete_temp.Value
        End Get
        Set(ByVal value As Byte)
            _TipoFrete_temp = value
		End Set
	End Property

	''' <summary>
	''' The purchase order (OC) the item was discarded from, and the action on the item; held in
	''' memory only, ItensCot_temp has no such columns.
	''' </summary>
	Public Property OrdemCompra_temp() As Integer
	''' <summary>
	''' An auto-implemented property with a compiler-generated backing field. It is absent from the
	''' long constructor, so both objects built through either constructor read 0 here until a
	''' caller assigns it.
	''' </summary>
	Public Property Acao() As Byte


	''' <summary>
	''' Creates the column-name object on the first call and returns that same instance on every
	''' later call on this object. Each new info object allocates its own instance the first time
	''' this is called.
	''' </summary>
	Public Function ColumnNames() As _ItensCot_temp.ItensCot_tempColumnNames
		If _ItensCot_tempColumnNames Is Nothing Then
			_ItensCot_tempColumnNames = New _ItensCot_temp.ItensCot_tempColumnNames
		End If
		Return _ItensCot_tempColumnNames
	End Function

	''' <summary>
	''' Private, unlike the Protected data fields, so derived classes reach the cached column names
	''' only through ColumnNames.
	''' </summary>
	Private _ItensCot_tempColumnNames As _ItensCot_temp.ItensCot_tempColumnNames
End Class
