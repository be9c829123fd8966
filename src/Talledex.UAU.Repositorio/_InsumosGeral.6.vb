' Declares, for _InsumosGeral, the column-name constants, part of the nested WhereClause, and a
' private MyFields class that holds one ADO Field slot per column. The #If on this line runs to
' the last line of the file, so none of it is compiled when Conditional_Compilation_Statement_1 is
' defined. The lists run in parallel: a ColumnNames constant, a WhereParameter field and a
' MyFields property share one column name and one position, so each can be paired with the others
' by name. Inside WhereClause, the per-column fields and _entity sit in an #If False block, which
' leaves _tearOff as the only field this part adds. MyFields only stores references and runs no
' database work of its own.
#If Not Conditional_Compilation_Statement_1 Then
Imports System.Data
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Configuration
Imports UAUADODB


Partial Public MustInherit Class _InsumosGeral
	Inherits SqlClientEntity


	''' <summary>
	''' Callers can name columns through these constants, but ComVisible(False) hides the class from
	''' COM clients even if the assembly itself is exposed to COM. Each constant's value is exactly
	''' its own name. For example, ColumnNames.Preco_ins is "Preco_ins". If you rename a constant,
	''' change its string with it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

		''' <summary>
		''' The first 54 names, Cod_ins through PorcTotPrecoUnitReducao_ins, line up one to one and
		''' in the same order with the WhereParameter fields in WhereClause and the Field properties
		''' in MyFields. Keep that order when adding a column so the three lists can be checked
		''' against each other line by line.
		''' </summary>
		Public Const Cod_ins As String = "Cod_ins"
		''' <summary>
		''' Each of these is a VB Const, so its string is copied into every compiled reference to
		''' it. Another assembly that reads ColumnNames keeps the old text until it is rebuilt.
		''' </summary>
		Public Const Descr_ins As String = "Descr_ins"
		Public Const Unid_ins As String = "Unid_ins"
		Public Const Conf_ins As String = "Conf_ins"
		Public Const QuemCad_ins As String = "QuemCad_ins"
		Public Const AtInat_ins As String = "AtInat_ins"
		Public Const Tvenc_ins As String = "Tvenc_ins"
		Public Const Compra_ins As String = "Compra_ins"
		Public Const Antec_ins As String = "Antec_ins"
		Public Const Util_ins As String = "Util_ins"
		Public Const Est_ins As String = "Est_ins"
		Public Const TPagto_ins As String = "TPagto_ins"
		Public Const Categ_ins As String = "Categ_ins"
		Public Const G1G2_ins As String = "G1G2_ins"
		Public Const Cap_ins As String = "Cap_ins"
		Public Const Mao_ins As String = "Mao_ins"
		Public Const Encargo_ins As String = "Encargo_ins"
		Public Const Tcompra_ins As String = "Tcompra_ins"
		Public Const NTVenc_ins As String = "NTVenc_ins"
		Public Const Tipo_ins As String = "Tipo_ins"
		Public Const NCompra_ins As String = "NCompra_ins"
		Public Const DtVenc_ins As String = "DtVenc_ins"
		Public Const DataCad_ins As String = "DataCad_ins"
		Public Const DataAlt_ins As String = "DataAlt_ins"
		Public Const UsrAlt_ins As String = "UsrAlt_ins"
		Public Const Anexos_ins As String = "Anexos_ins"
		Public Const CodTipoNet_ins As String = "CodTipoNet_ins"
		Public Const CodDeprec_ins As String = "CodDeprec_ins"
		''' <summary>
		''' This name and several others end in "_Ins", while the rest end in "_ins". The string
		''' keeps the column's spelling, and the matching WhereClause field and MyFields property
		''' reuse the same casing. Do not normalise one without the others.
		''' </summary>
		Public Const CodGrupo_Ins As String = "CodGrupo_Ins"
		''' <summary>
		''' VB identifiers ignore case, so a second constant spelled Patrimonio_ins could not be
		''' declared beside this one. The _Ins/_ins difference lives only inside the string values,
		''' not in the member names.
		''' </summary>
		Public Const Patrimonio_Ins As String = "Patrimonio_Ins"
		Public Const Preco_ins As String = "Preco_ins"
		Public Const Dtcot_ins As String = "Dtcot_ins"
		Public Const Moeda_ins As String = "Moeda_ins"
		Public Const PrecoImProd_ins As String = "PrecoImProd_ins"
		Public Const PorServ_Ins As String = "PorServ_Ins"
		Public Const CapAplic_Ins As String = "CapAplic_Ins"
		Public Const QtdeEstMin_Ins As String = "QtdeEstMin_Ins"
		Public Const QtdeEstMax_Ins As String = "QtdeEstMax_Ins"
		Public Const CodLocArm_Ins As String = "CodLocArm_Ins"
		Public Const NCM_Ins As String = "NCM_Ins"
		Public Const IndUtilizacaoBem_ins As String = "IndUtilizacaoBem_ins"
		Public Const CapEstorno_ins As String = "CapEstorno_ins"
		Public Const ControlaPrecoMeta_Ins As String = "ControlaPrecoMeta_Ins"
		Public Const CapacTrabEquip_ins As String = "CapacTrabEquip_ins"
		Public Const CodMarcPat_Ins As String = "CodMarcPat_Ins"
		Public Const ItemManutPat_Ins As String = "ItemManutPat_Ins"
		Public Const CodSubGrPat_Ins As String = "CodSubGrPat_Ins"
		Public Const NumApi_ins As String = "NumApi_ins"
		Public Const CEST_ins As String = "CEST_ins"
		Public Const CapTransacaoFin_ins As String = "CapTransacaoFin_ins"
		Public Const CategMovFin_ins As String = "CategMovFin_ins"
		Public Const PorcTolEntrega_ins As String = "PorcTolEntrega_ins"
		Public Const PorcTotPrecoUnit_ins As String = "PorcTotPrecoUnit_ins"
		Public Const PorcTotPrecoUnitReducao_ins As String = "PorcTotPrecoUnitReducao_ins"
		''' <summary>
		''' The seven names from Controlar_ins to Verifi_ins, the last 7 of the 61 constants, have
		''' no WhereParameter field or MyFields property declared next to the other columns. Of the
		''' members shown, only these constants refer to those columns.
		''' </summary>
		Public Const Controlar_ins As String = "Controlar_ins"
		Public Const Crite_ins As String = "Crite_ins"
		Public Const Especi_ins As String = "Especi_ins"
		Public Const Iden_ins As String = "Iden_ins"
		Public Const Orienta_ins As String = "Orienta_ins"
		Public Const Obs_ins As String = "Obs_ins"
		''' <summary>
		''' The one-to-one line-up of the first 54 names with WhereClause and MyFields holds only
		''' while these seven unmirrored names stay after the mirrored block. A mirrored column
		''' placed after Verifi_ins would break the position-by-position match.
		''' </summary>
		Public Const Verifi_ins As String = "Verifi_ins"
	End Class


#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

#If False Then
		''' <summary>
		''' There is one filter parameter per column, named after the column with a leading
		''' underscore and a trailing _W. Nothing here assigns them, so each stays Nothing until it
		''' is set. Code that reads one directly has to allow for that.
		''' </summary>
		Private _Cod_ins_W As WhereParameter
		''' <summary>
		''' #If False is never true, so the compiler skips every line from here to the matching #End
		''' If, whatever symbols the build defines. Edits to these declarations do not change the
		''' compiled WhereClause.
		''' </summary>
		Private _Descr_ins_W As WhereParameter
		Private _Unid_ins_W As WhereParameter
		Private _Conf_ins_W As WhereParameter
		Private _QuemCad_ins_W As WhereParameter
		Private _AtInat_ins_W As WhereParameter
		Private _Tvenc_ins_W As WhereParameter
		Private _Compra_ins_W As WhereParameter
		Private _Antec_ins_W As WhereParameter
		Private _Util_ins_W As WhereParameter
		Private _Est_ins_W As WhereParameter
		Private _TPagto_ins_W As WhereParameter
		Private _Categ_ins_W As WhereParameter
		Private _G1G2_ins_W As WhereParameter
		Private _Cap_ins_W As WhereParameter
		Private _Mao_ins_W As WhereParameter
		Private _Encargo_ins_W As WhereParameter
		Private _Tcompra_ins_W As WhereParameter
		Private _NTVenc_ins_W As WhereParameter
		Private _Tipo_ins_W As WhereParameter
		Private _NCompra_ins_W As WhereParameter
		Private _DtVenc_ins_W As WhereParameter
		Private _DataCad_ins_W As WhereParameter
		Private _DataAlt_ins_W As WhereParameter
		Private _UsrAlt_ins_W As WhereParameter
		Private _Anexos_ins_W As WhereParameter
		Private _CodTipoNet_ins_W As WhereParameter
		Private _CodDeprec_ins_W As WhereParameter
		Private _CodGrupo_Ins_W As WhereParameter
		Private _Patrimonio_Ins_W As WhereParameter
		Private _Preco_ins_W As WhereParameter
		Private _Dtcot_ins_W As WhereParameter
		Private _Moeda_ins_W As WhereParameter
		Private _PrecoImProd_ins_W As WhereParameter
		Private _PorServ_Ins_W As WhereParameter
		Private _CapAplic_Ins_W As WhereParameter
		Private _QtdeEstMin_Ins_W As WhereParameter
		Private _QtdeEstMax_Ins_W As WhereParameter
		Private _CodLocArm_Ins_W As WhereParameter
		Private _NCM_Ins_W As WhereParameter
		Private _IndUtilizacaoBem_ins_W As WhereParameter
		Private _CapEstorno_ins_W As WhereParameter
		Private _ControlaPrecoMeta_Ins_W As WhereParameter
		Private _CapacTrabEquip_ins_W As WhereParameter
		Private _CodMarcPat_Ins_W As WhereParameter
		Private _ItemManutPat_Ins_W As WhereParameter
		Private _CodSubGrPat_Ins_W As WhereParameter
		Private _NumApi_ins_W As WhereParameter
		Private _CEST_ins_W As WhereParameter
		Private _CapTransacaoFin_ins_W As WhereParameter
		Private _CategMovFin_ins_W As WhereParameter
		Private _PorcTolEntrega_ins_W As WhereParameter
		Private _PorcTotPrecoUnit_ins_W As WhereParameter
		Private _PorcTotPrecoUnitReducao_ins_W As WhereParameter

		''' <summary>
		''' These two are declared alongside the per-column parameters but are not tied to any
		''' single column.
		''' </summary>
		Private _entity As BusinessEntity
#End If
		''' <summary>
		''' This is the only WhereClause field in this part that lies outside the #If False block,
		''' so it is the only one compiled here. It has no initializer and is Nothing when a
		''' WhereClause is constructed.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class
#End Region

	''' <summary>
	''' This class is private to _InsumosGeral, so only that class and its nested types can reach
	''' these field references. Each property passes straight through to its backing variable with
	''' no check. A getter returns Nothing until its setter has run, and setting Nothing is accepted
	''' without complaint.
	''' </summary>
	Private class MyFields 

		''' <summary>
		''' Property names match the ColumnNames constants character for character, so a column name
		''' and its Field can be paired by name. The same 54 columns appear here as in WhereClause,
		''' in the same order.
		''' </summary>
		Public Property Cod_ins() As UAUADODB.Field
            Get 
                ' No lookup by column name happens on a read. Whatever reference was last assigned
                ' comes back unchanged, and every other property below behaves the same way.
                return _Cod_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                ' The assignment overwrites the reference only. The Field held before is neither
                ' closed nor compared with the new one.
                _Cod_ins = value
            End Set
        End Property
		
		Public Property Descr_ins() As UAUADODB.Field
            Get 
                return _Descr_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Descr_ins = value
            End Set
        End Property
		
		Public Property Unid_ins() As UAUADODB.Field
            Get 
                return _Unid_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Unid_ins = value
            End Set
        End Property
		
		Public Property Conf_ins() As UAUADODB.Field
            Get 
                return _Conf_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Conf_ins = value
            End Set
        End Property
		
		Public Property QuemCad_ins() As UAUADODB.Field
            Get 
                return _QuemCad_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _QuemCad_ins = value
            End Set
        End Property
		
		Public Property AtInat_ins() As UAUADODB.Field
            Get 
                return _AtInat_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _AtInat_ins = value
            End Set
        End Property
		
		Public Property Tvenc_ins() As UAUADODB.Field
            Get 
                return _Tvenc_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Tvenc_ins = value
            End Set
        End Property
		
		Public Property Compra_ins() As UAUADODB.Field
            Get 
                return _Compra_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Compra_ins = value
            End Set
        End Property
		
		Public Property Antec_ins() As UAUADODB.Field
            Get 
                return _Antec_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Antec_ins = value
            End Set
        End Property
		
		Public Property Util_ins() As UAUADODB.Field
            Get 
                return _Util_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Util_ins = value
            End Set
        End Property
		
		Public Property Est_ins() As UAUADODB.Field
            Get 
                return _Est_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Est_ins = value
            End Set
        End Property
		
		Public Property TPagto_ins() As UAUADODB.Field
            Get 
                return _TPagto_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _TPagto_ins = value
            End Set
        End Property
		
		Public Property Categ_ins() As UAUADODB.Field
            Get 
                return _Categ_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Categ_ins = value
            End Set
        End Property
		
		Public Property G1G2_ins() As UAUADODB.Field
            Get 
                return _G1G2_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _G1G2_ins = value
            End Set
        End Property
		
		Public Property Cap_ins() As UAUADODB.Field
            Get 
                return _Cap_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Cap_ins = value
            End Set
        End Property
		
		Public Property Mao_ins() As UAUADODB.Field
            Get 
                return _Mao_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Mao_ins = value
            End Set
        End Property
		
		Public Property Encargo_ins() As UAUADODB.Field
            Get 
                return _Encargo_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Encargo_ins = value
            End Set
        End Property
		
		Public Property Tcompra_ins() As UAUADODB.Field
            Get 
                return _Tcompra_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Tcompra_ins = value
            End Set
        End Property
		
		Public Property NTVenc_ins() As UAUADODB.Field
            Get 
                return _NTVenc_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _NTVenc_ins = value
            End Set
        End Property
		
		Public Property Tipo_ins() As UAUADODB.Field
            Get 
                return _Tipo_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Tipo_ins = value
            End Set
        End Property
		
		Public Property NCompra_ins() As UAUADODB.Field
            Get 
                return _NCompra_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _NCompra_ins = value
            End Set
        End Property
		
		Public Property DtVenc_ins() As UAUADODB.Field
            Get 
                return _DtVenc_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _DtVenc_ins = value
            End Set
        End Property
		
		Public Property DataCad_ins() As UAUADODB.Field
            Get 
                return _DataCad_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _DataCad_ins = value
            End Set
        End Property
		
		Public Property DataAlt_ins() As UAUADODB.Field
            Get 
                return _DataAlt_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _DataAlt_ins = value
            End Set
        End Property
		
		Public Property UsrAlt_ins() As UAUADODB.Field
            Get 
                return _UsrAlt_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _UsrAlt_ins = value
            End Set
        End Property
		
		Public Property Anexos_ins() As UAUADODB.Field
            Get 
                return _Anexos_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Anexos_ins = value
            End Set
        End Property
		
		Public Property CodTipoNet_ins() As UAUADODB.Field
            Get 
                return _CodTipoNet_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _CodTipoNet_ins = value
            End Set
        End Property
		
		Public Property CodDeprec_ins() As UAUADODB.Field
            Get 
                return _CodDeprec_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _CodDeprec_ins = value
            End Set
        End Property
		
		''' <summary>
		''' VB resolves member names without regard to case, so fields.CodGrupo_ins and
		''' fields.CodGrupo_Ins both reach this property. Only the string constant in ColumnNames
		''' carries the exact spelling of the column.
		''' </summary>
		Public Property CodGrupo_Ins() As UAUADODB.Field
            Get 
                return _CodGrupo_Ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _CodGrupo_Ins = value
            End Set
        End Property
		
		Public Property Patrimonio_Ins() As UAUADODB.Field
            Get 
                return _Patrimonio_Ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Patrimonio_Ins = value
            End Set
        End Property
		
		Public Property Preco_ins() As UAUADODB.Field
            Get 
                return _Preco_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Preco_ins = value
            End Set
        End Property
		
		Public Property Dtcot_ins() As UAUADODB.Field
            Get 
                return _Dtcot_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Dtcot_ins = value
            End Set
        End Property
		
		Public Property Moeda_ins() As UAUADODB.Field
            Get 
                return _Moeda_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _Moeda_ins = value
            End Set
        End Property
		
		Public Property PrecoImProd_ins() As UAUADODB.Field
            Get 
                return _PrecoImProd_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _PrecoImProd_ins = value
            End Set
        End Property
		
		Public Property PorServ_Ins() As UAUADODB.Field
            Get 
                return _PorServ_Ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _PorServ_Ins = value
            End Set
        End Property
		
		Public Property CapAplic_Ins() As UAUADODB.Field
            Get 
                return _CapAplic_Ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _CapAplic_Ins = value
            End Set
        End Property
		
		Public Property QtdeEstMin_Ins() As UAUADODB.Field
            Get 
                return _QtdeEstMin_Ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _QtdeEstMin_Ins = value
            End Set
        End Property
		
		Public Property QtdeEstMax_Ins() As UAUADODB.Field
            Get 
                return _QtdeEstMax_Ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _QtdeEstMax_Ins = value
            End Set
        End Property
		
		Public Property CodLocArm_Ins() As UAUADODB.Field
            Get 
                return _CodLocArm_Ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _CodLocArm_Ins = value
            End Set
        End Property
		
		Public Property NCM_Ins() As UAUADODB.Field
            Get 
                return _NCM_Ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _NCM_Ins = value
            End Set
        End Property
		
		Public Property IndUtilizacaoBem_ins() As UAUADODB.Field
            Get 
                return _IndUtilizacaoBem_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _IndUtilizacaoBem_ins = value
            End Set
        End Property
		
		Public Property CapEstorno_ins() As UAUADODB.Field
            Get 
                return _CapEstorno_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _CapEstorno_ins = value
            End Set
        End Property
		
		Public Property ControlaPrecoMeta_Ins() As UAUADODB.Field
            Get 
                return _ControlaPrecoMeta_Ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _ControlaPrecoMeta_Ins = value
            End Set
        End Property
		
		Public Property CapacTrabEquip_ins() As UAUADODB.Field
            Get 
                return _CapacTrabEquip_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _CapacTrabEquip_ins = value
            End Set
        End Property
		
		Public Property CodMarcPat_Ins() As UAUADODB.Field
            Get 
                return _CodMarcPat_Ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _CodMarcPat_Ins = value
            End Set
        End Property
		
		Public Property ItemManutPat_Ins() As UAUADODB.Field
            Get 
                return _ItemManutPat_Ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _ItemManutPat_Ins = value
            End Set
        End Property
		
		Public Property CodSubGrPat_Ins() As UAUADODB.Field
            Get 
                return _CodSubGrPat_Ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _CodSubGrPat_Ins = value
            End Set
        End Property
		
		Public Property NumApi_ins() As UAUADODB.Field
            Get 
                return _NumApi_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _NumApi_ins = value
            End Set
        End Property
		
		Public Property CEST_ins() As UAUADODB.Field
            Get 
                return _CEST_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _CEST_ins = value
            End Set
        End Property
		
		Public Property CapTransacaoFin_ins() As UAUADODB.Field
            Get 
                return _CapTransacaoFin_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _CapTransacaoFin_ins = value
            End Set
        End Property
		
		Public Property CategMovFin_ins() As UAUADODB.Field
            Get 
                return _CategMovFin_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _CategMovFin_ins = value
            End Set
        End Property
		
		Public Property PorcTolEntrega_ins() As UAUADODB.Field
            Get 
                return _PorcTolEntrega_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _PorcTolEntrega_ins = value
            End Set
        End Property
		
		Public Property PorcTotPrecoUnit_ins() As UAUADODB.Field
            Get 
                return _PorcTotPrecoUnit_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _PorcTotPrecoUnit_ins = value
            End Set
        End Property
		
		Public Property PorcTotPrecoUnitReducao_ins() As UAUADODB.Field
            Get 
                return _PorcTotPrecoUnitReducao_ins
            End Get

            Set(ByVal value As UAUADODB.Field)
                _PorcTotPrecoUnitReducao_ins = value
            End Set
        End Property
		
		''' <summary>
		''' These are the backing variables for the properties above, one per property and in the
		''' same order, and each starts as Nothing. Adding a column means adding a constant, a
		''' WhereParameter field, a property and one of these together, or the lists fall out of
		''' step.
		''' </summary>
		Private _Cod_ins As UAUADODB.Field
		''' <summary>
		''' Each backing variable is its property name with a leading underscore, the same pattern
		''' WhereClause uses with an added _W. For example, _Preco_ins here pairs with _Preco_ins_W
		''' there and with Preco_ins in ColumnNames, all at position 31 of their lists.
		''' </summary>
		Private _Descr_ins As UAUADODB.Field
		Private _Unid_ins As UAUADODB.Field
		Private _Conf_ins As UAUADODB.Field
		Private _QuemCad_ins As UAUADODB.Field
		Private _AtInat_ins As UAUADODB.Field
		Private _Tvenc_ins As UAUADODB.Field
		Private _Compra_ins As UAUADODB.Field
		Private _Antec_ins As UAUADODB.Field
		Private _Util_ins As UAUADODB.Field
		Private _Est_ins As UAUADODB.Field
		Private _TPagto_ins As UAUADODB.Field
		Private _Categ_ins As UAUADODB.Field
		Private _G1G2_ins As UAUADODB.Field
		Private _Cap_ins As UAUADODB.Field
		Private _Mao_ins As UAUADODB.Field
		Private _Encargo_ins As UAUADODB.Field
		Private _Tcompra_ins As UAUADODB.Field
		Private _NTVenc_ins As UAUADODB.Field
		Private _Tipo_ins As UAUADODB.Field
		Private _NCompra_ins As UAUADODB.Field
		Private _DtVenc_ins As UAUADODB.Field
		Private _DataCad_ins As UAUADODB.Field
		Private _DataAlt_ins As UAUADODB.Field
		Private _UsrAlt_ins As UAUADODB.Field
		Private _Anexos_ins As UAUADODB.Field
		Private _CodTipoNet_ins As UAUADODB.Field
		Private _CodDeprec_ins As UAUADODB.Field
		Private _CodGrupo_Ins As UAUADODB.Field
		Private _Patrimonio_Ins As UAUADODB.Field
		Private _Preco_ins As UAUADODB.Field
		Private _Dtcot_ins As UAUADODB.Field
		Private _Moeda_ins As UAUADODB.Field
		Private _PrecoImProd_ins As UAUADODB.Field
		Private _PorServ_Ins As UAUADODB.Field
		Private _CapAplic_Ins As UAUADODB.Field
		Private _QtdeEstMin_Ins As UAUADODB.Field
		Private _QtdeEstMax_Ins As UAUADODB.Field
		Private _CodLocArm_Ins As UAUADODB.Field
		Private _NCM_Ins As UAUADODB.Field
		Private _IndUtilizacaoBem_ins As UAUADODB.Field
		Private _CapEstorno_ins As UAUADODB.Field
		Private _ControlaPrecoMeta_Ins As UAUADODB.Field
		Private _CapacTrabEquip_ins As UAUADODB.Field
		Private _CodMarcPat_Ins As UAUADODB.Field
		Private _ItemManutPat_Ins As UAUADODB.Field
		Private _CodSubGrPat_Ins As UAUADODB.Field
		Private _NumApi_ins As UAUADODB.Field
		Private _CEST_ins As UAUADODB.Field
		Private _CapTransacaoFin_ins As UAUADODB.Field
		Private _CategMovFin_ins As UAUADODB.Field
		Private _PorcTolEntrega_ins As UAUADODB.Field
		Private _PorcTotPrecoUnit_ins As UAUADODB.Field
		Private _PorcTotPrecoUnitReducao_ins As UAUADODB.Field
	End Class
End Class


#End If
