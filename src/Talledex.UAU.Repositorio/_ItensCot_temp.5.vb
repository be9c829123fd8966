' Names the columns of a record shape and gives the abstract entity _ItensCot_temp a private
' holder with one field object per column. The ColumnNames constants store each column name as a
' string identical to the constant's identifier. MyFields keeps a UAUADODB.Field slot with a
' get/set property for each of those 48 columns, in the same order and under the same names.
' Because MyFields is private and nested, only code inside _ItensCot_temp can create or fill it,
' and it must assign a slot before reading it. The class is MustInherit, so an instance exists
' only through a derived type of this SqlClientEntity subclass.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensCot_temp
    Inherits SqlClientEntity

#Region "Col names"

    ''' <summary>
    ''' Summary of ItensCot_tempColumnNames.
    ''' </summary>
    Partial Public Class ItensCot_tempColumnNames
    End Class


    ''' <summary>
    ''' Summary of ColumnNames.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        ''' <summary>
        ''' Each constant's value is the exact text of its own name, so ColumnNames.Empresa_temp is
        ''' "Empresa_temp". A column can then be named through a compiler-checked constant instead
        ''' of a repeated literal. The ComVisible(False) attribute on this class keeps it out of the
        ''' type information exported to COM.
        ''' </summary>
        Public Const Empresa_temp As String = "Empresa_temp"
        Public Const Obra_temp As String = "Obra_temp"
        ''' <summary>
        ''' The constants carry no type, size or key information; they are plain names, and nothing
        ''' here says which columns identify a row.
        ''' </summary>
        Public Const Cotacao_temp As String = "Cotacao_temp"
        Public Const Insumo_temp As String = "Insumo_temp"
        Public Const Categ_temp As String = "Categ_temp"
        Public Const Cotada_temp As String = "Cotada_temp"
        Public Const Capins_temp As String = "Capins_temp"
        ''' <summary>
        ''' Qtde_temp and QtdeCot_temp differ only by the "Cot" infix. Picking the wrong constant
        ''' still compiles and silently addresses the other column.
        ''' </summary>
        Public Const Qtde_temp As String = "Qtde_temp"
        Public Const QtdeCot_temp As String = "QtdeCot_temp"
        Public Const Estagio_temp As String = "Estagio_temp"
        Public Const Confirmado_temp As String = "Confirmado_temp"
        Public Const QuemConf_temp As String = "QuemConf_temp"
        Public Const Preco_temp As String = "Preco_temp"
        ''' <summary>
        ''' DataConf_temp and Data_temp are separate names; a search for "Data" matches several
        ''' constants here, including DataAlt_temp and DataDel_temp further down.
        ''' </summary>
        Public Const DataConf_temp As String = "DataConf_temp"
        Public Const OBS_temp As String = "OBS_temp"
        Public Const Data_temp As String = "Data_temp"
        Public Const DtEntrega_temp As String = "DtEntrega_temp"
        Public Const Estoque_temp As String = "Estoque_temp"
        Public Const Unid_temp As String = "Unid_temp"
        Public Const ObraFisc_temp As String = "ObraFisc_temp"
        Public Const NumPedido_temp As String = "NumPedido_temp"
        Public Const PrecoOrc_temp As String = "PrecoOrc_temp"
        Public Const QuemAlt_temp As String = "QuemAlt_temp"
        Public Const DataAlt_temp As String = "DataAlt_temp"
        ''' <summary>
        ''' Unlike most entries, this name ends in "_Temp" with a capital T, and the string repeats
        ''' that casing exactly. The same holds for CodDeprec_Temp, NumAditivo_Temp and Marca_Temp.
        ''' A name typed by hand with the usual "_temp" casing will not equal these constants in a
        ''' case-sensitive comparison.
        ''' </summary>
        Public Const ItemPed_Temp As String = "ItemPed_Temp"
        ''' <summary>
        ''' DtEntregaOrig_temp and EstoqueOrig_temp sit beside DtEntrega_temp and Estoque_temp as
        ''' distinct columns, each with its own constant here and its own slot in MyFields.
        ''' </summary>
        Public Const DtEntregaOrig_temp As String = "DtEntregaOrig_temp"
        Public Const EstoqueOrig_temp As String = "EstoqueOrig_temp"
        Public Const NumContServico_temp As String = "NumContServico_temp"
        Public Const UsrDel_temp As String = "UsrDel_temp"
        Public Const DataDel_temp As String = "DataDel_temp"
        Public Const Excluido_temp As String = "Excluido_temp"
        Public Const CodDeprec_Temp As String = "CodDeprec_Temp"
        Public Const Anexos_temp As String = "Anexos_temp"
        ''' <summary>
        ''' Anexos_temp and Anexo_temp differ by a single letter but are two separate columns with
        ''' two separate constants.
        ''' </summary>
        Public Const Anexo_temp As String = "Anexo_temp"
        Public Const NumAditivo_Temp As String = "NumAditivo_Temp"
        Public Const Marca_Temp As String = "Marca_Temp"
        Public Const Especificacao_temp As String = "Especificacao_temp"
        Public Const PercExtrapolado_temp As String = "PercExtrapolado_temp"
        Public Const ValorExtrapolado_temp As String = "ValorExtrapolado_temp"
        Public Const JustificativaExt_temp As String = "JustificativaExt_temp"
        Public Const CategMovFin_temp As String = "CategMovFin_temp"
        ''' <summary>
        ''' The Porc.../Valor... names form pairs for IPI, ICMS and DifICMS. The constants only name
        ''' these columns, and nothing in this class ties a Valor column to its Porc column.
        ''' </summary>
        Public Const PorcIPI_temp As String = "PorcIPI_temp"
        Public Const ValorIPI_temp As String = "ValorIPI_temp"
        Public Const PorcICMS_temp As String = "PorcICMS_temp"
        Public Const ValorICMS_temp As String = "ValorICMS_temp"
        Public Const PorcDifICMS_temp As String = "PorcDifICMS_temp"
        Public Const ValorDifICMS_temp As String = "ValorDifICMS_temp"
        ''' <summary>
        ''' This is the last of the 48 constants. Adding a column means adding a constant here and a
        ''' matching field and property in MyFields under the same name, so that the two lists stay
        ''' aligned one for one.
        ''' </summary>
        Public Const TipoFrete_temp As String = "TipoFrete_temp"
    End Class
#End Region

#Region " MyFields "
    ''' <summary>
    ''' Summary of MyFields.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' The fields follow the ColumnNames order one for one, each named after its column with a
        ''' leading underscore. Only the properties below reach them, and until a property is
        ''' assigned, its field holds the type's default value. MyFields declares no constructor, so
        ''' it has only the implicit parameterless one, which leaves every slot at that default.
        ''' </summary>
        Private _Empresa_temp As UAUADODB.Field
        Private _Obra_temp As UAUADODB.Field
        Private _Cotacao_temp As UAUADODB.Field
        Private _Insumo_temp As UAUADODB.Field
        Private _Categ_temp As UAUADODB.Field
        Private _Cotada_temp As UAUADODB.Field
        Private _Capins_temp As UAUADODB.Field
        Private _Qtde_temp As UAUADODB.Field
        Private _QtdeCot_temp As UAUADODB.Field
        Private _Estagio_temp As UAUADODB.Field
        Private _Confirmado_temp As UAUADODB.Field
        Private _QuemConf_temp As UAUADODB.Field
        Private _Preco_temp As UAUADODB.Field
        Private _DataConf_temp As UAUADODB.Field
        Private _OBS_temp As UAUADODB.Field
        Private _Data_temp As UAUADODB.Field
        Private _DtEntrega_temp As UAUADODB.Field
        Private _Estoque_temp As UAUADODB.Field
        Private _Unid_temp As UAUADODB.Field
        Private _ObraFisc_temp As UAUADODB.Field
        Private _NumPedido_temp As UAUADODB.Field
        Private _PrecoOrc_temp As UAUADODB.Field
        Private _QuemAlt_temp As UAUADODB.Field
        Private _DataAlt_temp As UAUADODB.Field
        ''' <summary>
        ''' This field keeps the capital-T suffix of its column, like _CodDeprec_Temp,
        ''' _NumAditivo_Temp and _Marca_Temp below, so the field, property and constant names stay
        ''' identical apart from the underscore.
        ''' </summary>
        Private _ItemPed_Temp As UAUADODB.Field
        Private _DtEntregaOrig_temp As UAUADODB.Field
        Private _EstoqueOrig_temp As UAUADODB.Field
        Private _NumContServico_temp As UAUADODB.Field
        Private _UsrDel_temp As UAUADODB.Field
        Private _DataDel_temp As UAUADODB.Field
        Private _Excluido_temp As UAUADODB.Field
        Private _CodDeprec_Temp As UAUADODB.Field
        Private _Anexos_temp As UAUADODB.Field
        Private _Anexo_temp As UAUADODB.Field
        Private _NumAditivo_Temp As UAUADODB.Field
        Private _Marca_Temp As UAUADODB.Field
        Private _Especificacao_temp As UAUADODB.Field
        Private _PercExtrapolado_temp As UAUADODB.Field
        Private _ValorExtrapolado_temp As UAUADODB.Field
        Private _JustificativaExt_temp As UAUADODB.Field
        Private _CategMovFin_temp As UAUADODB.Field
        Private _PorcIPI_temp As UAUADODB.Field
        Private _ValorIPI_temp As UAUADODB.Field
        Private _PorcICMS_temp As UAUADODB.Field
        Private _ValorICMS_temp As UAUADODB.Field
        Private _PorcDifICMS_temp As UAUADODB.Field
        Private _ValorDifICMS_temp As UAUADODB.Field
        ''' <summary>
        ''' This is the last of the 48 slots, matching the last constant in ColumnNames.
        ''' </summary>
        Private _TipoFrete_temp As UAUADODB.Field
        ''' <summary>
        ''' Each property is a plain pass-through: the getter returns the stored field object and
        ''' the setter replaces it. There is no null check, no type check and no link to the column
        ''' name, so assigning another column's Field object to this property goes undetected.
        ''' </summary>
        Public Property Empresa_temp() As UAUADODB.Field
            Get
                ' Reading before any assignment returns the default value of UAUADODB.Field, not
                ' an error, so callers cannot tell an unfilled slot from an explicitly cleared one
                ' by this getter alone.
                Return _Empresa_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Assigning changes only this column's slot and leaves all others untouched, so
                ' the holder can be filled one column at a time in any order.
                _Empresa_temp = value
            End Set
        End Property
        Public Property Obra_temp() As UAUADODB.Field
            Get
                Return _Obra_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obra_temp = value
            End Set
        End Property
        Public Property Cotacao_temp() As UAUADODB.Field
            Get
                Return _Cotacao_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Cotacao_temp = value
            End Set
        End Property
        Public Property Insumo_temp() As UAUADODB.Field
            Get
                Return _Insumo_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Insumo_temp = value
            End Set
        End Property
        Public Property Categ_temp() As UAUADODB.Field
            Get
                Return _Categ_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Categ_temp = value
            End Set
        End Property
        Public Property Cotada_temp() As UAUADODB.Field
            Get
                Return _Cotada_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Cotada_temp = value
            End Set
        End Property
        Public Property Capins_temp() As UAUADODB.Field
            Get
                Return _Capins_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Capins_temp = value
            End Set
        End Property
        ''' <summary>
        ''' Qtde_temp and the next property, QtdeCot_temp, are independent slots; setting one never
        ''' updates the other.
        ''' </summary>
        Public Property Qtde_temp() As UAUADODB.Field
            Get
                Return _Qtde_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Qtde_temp = value
            End Set
        End Property
        Public Property QtdeCot_temp() As UAUADODB.Field
            Get
                Return _QtdeCot_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _QtdeCot_temp = value
            End Set
        End Property
        Public Property Estagio_temp() As UAUADODB.Field
            Get
                Return _Estagio_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Estagio_temp = value
            End Set
        End Property
        Public Property Confirmado_temp() As UAUADODB.Field
            Get
                Return _Confirmado_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Confirmado_temp = value
            End Set
        End Property
        Public Property QuemConf_temp() As UAUADODB.Field
            Get
                Return _QuemConf_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _QuemConf_temp = value
            End Set
        End Property
        ''' <summary>
        ''' Preco_temp and PrecoOrc_temp further down are separate slots with no shared state
        ''' between them.
        ''' </summary>
        Public Property Preco_temp() As UAUADODB.Field
            Get
                Return _Preco_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Preco_temp = value
            End Set
        End Property
        Public Property DataConf_temp() As UAUADODB.Field
            Get
                Return _DataConf_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataConf_temp = value
            End Set
        End Property
        Public Property OBS_temp() As UAUADODB.Field
            Get
                Return _OBS_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _OBS_temp = value
            End Set
        End Property
        Public Property Data_temp() As UAUADODB.Field
            Get
                Return _Data_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Data_temp = value
            End Set
        End Property
        ''' <summary>
        ''' DtEntrega_temp and DtEntregaOrig_temp, which comes later, hold different Field objects;
        ''' nothing here copies one into the other.
        ''' </summary>
        Public Property DtEntrega_temp() As UAUADODB.Field
            Get
                Return _DtEntrega_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DtEntrega_temp = value
            End Set
        End Property
        Public Property Estoque_temp() As UAUADODB.Field
            Get
                Return _Estoque_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Estoque_temp = value
            End Set
        End Property
        Public Property Unid_temp() As UAUADODB.Field
            Get
                Return _Unid_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Unid_temp = value
            End Set
        End Property
        Public Property ObraFisc_temp() As UAUADODB.Field
            Get
                Return _ObraFisc_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ObraFisc_temp = value
            End Set
        End Property
        Public Property NumPedido_temp() As UAUADODB.Field
            Get
                Return _NumPedido_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumPedido_temp = value
            End Set
        End Property
        Public Property PrecoOrc_temp() As UAUADODB.Field
            Get
                Return _PrecoOrc_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PrecoOrc_temp = value
            End Set
        End Property
        Public Property QuemAlt_temp() As UAUADODB.Field
            Get
                Return _QuemAlt_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _QuemAlt_temp = value
            End Set
        End Property
        Public Property DataAlt_temp() As UAUADODB.Field
            Get
                Return _DataAlt_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataAlt_temp = value
            End Set
        End Property
        ''' <summary>
        ''' The property name keeps the "_Temp" casing of its constant; Visual Basic identifiers are
        ''' case-insensitive, so code may call it with either casing, but the string in
        ''' ColumnNames.ItemPed_Temp is fixed.
        ''' </summary>
        Public Property ItemPed_Temp() As UAUADODB.Field
            Get
                Return _ItemPed_Temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ItemPed_Temp = value
            End Set
        End Property
        Public Property DtEntregaOrig_temp() As UAUADODB.Field
            Get
                Return _DtEntregaOrig_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DtEntregaOrig_temp = value
            End Set
        End Property
        Public Property EstoqueOrig_temp() As UAUADODB.Field
            Get
                Return _EstoqueOrig_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _EstoqueOrig_temp = value
            End Set
        End Property
        Public Property NumContServico_temp() As UAUADODB.Field
            Get
                Return _NumContServico_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumContServico_temp = value
            End Set
        End Property
        Public Property UsrDel_temp() As UAUADODB.Field
            Get
                Return _UsrDel_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrDel_temp = value
            End Set
        End Property
        Public Property DataDel_temp() As UAUADODB.Field
            Get
                Return _DataDel_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataDel_temp = value
            End Set
        End Property
        ''' <summary>
        ''' Excluido_temp, UsrDel_temp and DataDel_temp are three unrelated slots at this level;
        ''' assigning one leaves the other two unchanged.
        ''' </summary>
        Public Property Excluido_temp() As UAUADODB.Field
            Get
                Return _Excluido_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Excluido_temp = value
            End Set
        End Property
        Public Property CodDeprec_Temp() As UAUADODB.Field
            Get
                Return _CodDeprec_Temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodDeprec_Temp = value
            End Set
        End Property
        ''' <summary>
        ''' Anexos_temp and the following Anexo_temp differ by one letter, so a caller reading the
        ''' wrong property gets the other column's Field object without any error.
        ''' </summary>
        Public Property Anexos_temp() As UAUADODB.Field
            Get
                Return _Anexos_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Anexos_temp = value
            End Set
        End Property
        Public Property Anexo_temp() As UAUADODB.Field
            Get
                Return _Anexo_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Anexo_temp = value
            End Set
        End Property
        Public Property NumAditivo_Temp() As UAUADODB.Field
            Get
                Return _NumAditivo_Temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumAditivo_Temp = value
            End Set
        End Property
        Public Property Marca_Temp() As UAUADODB.Field
            Get
                Return _Marca_Temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Marca_Temp = value
            End Set
        End Property
        Public Property Especificacao_temp() As UAUADODB.Field
            Get
                Return _Especificacao_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Especificacao_temp = value
            End Set
        End Property
        ''' <summary>
        ''' PercExtrapolado_temp, ValorExtrapolado_temp and JustificativaExt_temp are stored
        ''' independently; this class computes nothing from them.
        ''' </summary>
        Public Property PercExtrapolado_temp() As UAUADODB.Field
            Get
                Return _PercExtrapolado_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercExtrapolado_temp = value
            End Set
        End Property
        Public Property ValorExtrapolado_temp() As UAUADODB.Field
            Get
                Return _ValorExtrapolado_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorExtrapolado_temp = value
            End Set
        End Property
        Public Property JustificativaExt_temp() As UAUADODB.Field
            Get
                Return _JustificativaExt_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _JustificativaExt_temp = value
            End Set
        End Property
        Public Property CategMovFin_temp() As UAUADODB.Field
            Get
                Return _CategMovFin_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CategMovFin_temp = value
            End Set
        End Property
        ''' <summary>
        ''' The tax slots from here to ValorDifICMS_temp are stored in Porc/Valor pairs, but each
        ''' property only passes its own Field object through, with no derived value.
        ''' </summary>
        Public Property PorcIPI_temp() As UAUADODB.Field
            Get
                Return _PorcIPI_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcIPI_temp = value
            End Set
        End Property
        Public Property ValorIPI_temp() As UAUADODB.Field
            Get
                Return _ValorIPI_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorIPI_temp = value
            End Set
        End Property
        Public Property PorcICMS_temp() As UAUADODB.Field
            Get
                Return _PorcICMS_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcICMS_temp = value
            End Set
        End Property
        Public Property ValorICMS_temp() As UAUADODB.Field
            Get
                Return _ValorICMS_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorICMS_temp = value
            End Set
        End Property
        Public Property PorcDifICMS_temp() As UAUADODB.Field
            Get
                Return _PorcDifICMS_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcDifICMS_temp = value
            End Set
        End Property
        Public Property ValorDifICMS_temp() As UAUADODB.Field
            Get
                Return _ValorDifICMS_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorDifICMS_temp = value
            End Set
        End Property
        ''' <summary>
        ''' This is the last property; it mirrors the final constant and field, so the three lists
        ''' end on the same column.
        ''' </summary>
        Public Property TipoFrete_temp() As UAUADODB.Field
            Get
                Return _TipoFrete_temp
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Like every setter here, this one accepts any value, including Nothing, and
                ' returns it unchanged from the getter afterwards.
                _TipoFrete_temp = value
            End Set
        End Property
    End Class
#End Region

End Class
