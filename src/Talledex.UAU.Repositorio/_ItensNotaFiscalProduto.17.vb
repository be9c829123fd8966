' Adds equality filters and aggregate slots for a group of columns to the generated query layer of
' _ItensNotaFiscalProduto, a SqlClientEntity. Each read-only property of
' WhereClause.TearOffWhereParameter builds a WhereParameter from a column name, the matching
' member of Parameters and the Equal operand. It then registers that parameter on the owning
' entity's Query, against the entity's QuerySource, before returning it. Control passes from a
' simple property read straight into the entity's query state, so the condition exists once the
' getter has run, whatever the caller does with the result. AggregateClause adds private
' AggregateParameter fields named after the columns, plus references to its entity and its
' tear-off object; as Partial declarations, these members merge with the other parts of the same
' classes.
#Region " Imports "
Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

        Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Reading this property has a side effect: every Get creates a new WhereParameter and
			''' appends it to the entity's query. Two reads of CodigoTbfi_infp therefore register
			''' two identical equality conditions on that column. Evaluating the property in a
			''' debugger watch or tooltip also runs the getter and adds a condition, which can
			''' change what a later query returns during a debugging session.
			''' </summary>
			Public ReadOnly Property CodigoTbfi_infp() As WhereParameter
				Get
					' The string literal and the Parameters member must name the same column. This
					' pairing is written out by hand in every getter, so a typo would pair one
					' column's name with another column's parameter descriptor. The operand is
					' fixed to Equal, and the property offers no way to pick another comparison.
					Dim where As WhereParameter = New WhereParameter("CodigoTbfi_infp", Parameters.CodigoTbfi_infp, WhereParameter.Operand.Equal)
					' _clause is the tear-off's link back to its WhereClause, and _clause._entity
					' is the entity whose Query collects the conditions. This keeps the filter on
					' the same entity the clause was reached from. QuerySource is read at the
					' moment of the call and passed with the condition, so the parameter is
					' registered against the source the entity reports at that time.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					' The caller receives the parameter only after it has been registered, so
					' discarding the return value still leaves the filter on the query. Chaining
					' further reads in one expression adds one condition per property touched.
					Return where
				End Get
			End Property

			''' <summary>
			''' This getter follows the same build, register and return steps as CodigoTbfi_infp,
			''' with ValCMSDesonerado_infp as the column. Renaming that column means changing both
			''' the literal and the Parameters member beside it, and also the
			''' _ValCMSDesonerado_infp_W field in AggregateClause so that the names stay aligned.
			''' </summary>
			Public ReadOnly Property ValCMSDesonerado_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValCMSDesonerado_infp", Parameters.ValCMSDesonerado_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' STCBS_infp and NumSTCBS_infp, just below, are separate column names, each with its
			''' own Parameters member. Reading this property filters only STCBS_infp. Reading both
			''' properties adds two conditions, one per column.
			''' </summary>
			Public ReadOnly Property STCBS_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("STCBS_infp", Parameters.STCBS_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSTCBS_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumSTCBS_infp", Parameters.NumSTCBS_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The ClassTribCBS_infp and NumCTCBS_infp getters follow the same pattern as the STCBS
			''' pair: two independent columns, each adding its own equality condition when read.
			''' </summary>
			Public ReadOnly Property ClassTribCBS_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ClassTribCBS_infp", Parameters.ClassTribCBS_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCTCBS_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCTCBS_infp", Parameters.NumCTCBS_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equal means an exact match on the stored value of PorcCBS_infp. These getters apply
			''' no range or tolerance, and PorcCBSEfetiva_infp is a different column with its own
			''' filter property.
			''' </summary>
			Public ReadOnly Property PorcCBS_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcCBS_infp", Parameters.PorcCBS_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCBSEfetiva_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcCBSEfetiva_infp", Parameters.PorcCBSEfetiva_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSUF_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcIBSUF_infp", Parameters.PorcIBSUF_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSUFEfetiva_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcIBSUFEfetiva_infp", Parameters.PorcIBSUFEfetiva_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSMunicipio_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcIBSMunicipio_infp", Parameters.PorcIBSMunicipio_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSMunicipioEfetiva_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcIBSMunicipioEfetiva_infp", Parameters.PorcIBSMunicipioEfetiva_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValBaseCBSIBS_infp is a single column name, so reading this property adds exactly
			''' one condition even though the other columns in this group come in separate CBS and
			''' IBS variants.
			''' </summary>
			Public ReadOnly Property ValBaseCBSIBS_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseCBSIBS_infp", Parameters.ValBaseCBSIBS_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCBS_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValCBS_infp", Parameters.ValCBS_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIBSUF_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIBSUF_infp", Parameters.ValIBSUF_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIBSMunicipio_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIBSMunicipio_infp", Parameters.ValIBSMunicipio_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentReducaoCBS_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcentReducaoCBS_infp", Parameters.PorcentReducaoCBS_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentReducaoIBS_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcentReducaoIBS_infp", Parameters.PorcentReducaoIBS_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Starting here, the properties with a Reg suffix mirror the earlier ones name for
			''' name, but each uses its own literal and its own Parameters member. Filtering on
			''' STCBS_infp therefore leaves STCBSReg_infp untouched, and the reverse is also true.
			''' </summary>
			Public ReadOnly Property STCBSReg_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("STCBSReg_infp", Parameters.STCBSReg_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSTCBSReg_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumSTCBSReg_infp", Parameters.NumSTCBSReg_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ClassTribCBSReg_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ClassTribCBSReg_infp", Parameters.ClassTribCBSReg_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCTCBSReg_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCTCBSReg_infp", Parameters.NumCTCBSReg_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCBSReg_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcCBSReg_infp", Parameters.PorcCBSReg_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSUFReg_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcIBSUFReg_infp", Parameters.PorcIBSUFReg_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSMunicipioReg_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcIBSMunicipioReg_infp", Parameters.PorcIBSMunicipioReg_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCBSReg_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValCBSReg_infp", Parameters.ValCBSReg_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIBSUFReg_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIBSUFReg_infp", Parameters.ValIBSUFReg_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last filter property in this part. A new column filter is added by
			''' copying this block and replacing the name in both the literal and the Parameters
			''' reference. AggregateClause lists a matching _W field for every column filtered here,
			''' so adding the field there as well keeps the two lists aligned.
			''' </summary>
			Public ReadOnly Property ValIBSMunicipioReg_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIBSMunicipioReg_infp", Parameters.ValIBSMunicipioReg_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


        End Class
		
    End Class
#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Each field is typed AggregateParameter and named after one column with a _W suffix. The
        ''' list first covers the entity's other columns and then continues with the same columns
        ''' that TearOffWhereParameter filters. The fields are Private, so only code inside
        ''' AggregateClause can reach them, including its other partial declarations. None has an
        ''' initializer, so each starts as Nothing.
        ''' </summary>
        Private _Empresa_infp_W As AggregateParameter
        Private _NumNf_infp_W As AggregateParameter
        Private _Num_infp_W As AggregateParameter
        Private _NumProd_infp_W As AggregateParameter
        Private _DescrProd_infp_W As AggregateParameter
        Private _Unid_infp_W As AggregateParameter
        Private _Qtde_infp_W As AggregateParameter
        Private _ValUnit_infp_W As AggregateParameter
        Private _PorcDescProd_infp_W As AggregateParameter
        Private _ValTotProd_infp_W As AggregateParameter
        Private _PorcIPI_Infp_W As AggregateParameter
        Private _ValIpi_infp_W As AggregateParameter
        Private _IpiIncideICMS_infp_W As AggregateParameter
        Private _PorcICMS_Infp_W As AggregateParameter
        Private _PorcReduc_Infp_W As AggregateParameter
        Private _ValBaseIcms_Infp_W As AggregateParameter
        Private _ValIcmsProd_infp_W As AggregateParameter
        Private _St_infp_W As AggregateParameter
        Private _ClassFisc_infp_W As AggregateParameter
        Private _ValOutras_infp_W As AggregateParameter
        Private _ValIsenta_infp_W As AggregateParameter
        Private _NCM_infp_W As AggregateParameter
        Private _ExTIPI_infp_W As AggregateParameter
        Private _CFOP_infp_W As AggregateParameter
        Private _IVA_infp_W As AggregateParameter
        Private _DebitaIPI_infp_W As AggregateParameter
        Private _PorcReducIPI_infp_W As AggregateParameter
        Private _ValBaseIPI_infp_W As AggregateParameter
        Private _ValOutrasIPI_infp_W As AggregateParameter
        Private _ValIsentaIPI_infp_W As AggregateParameter
        Private _ValFrete_infp_W As AggregateParameter
        Private _ValSeguro_infp_W As AggregateParameter
        Private _ValDespAcess_infp_W As AggregateParameter
        Private _ValDesconto_infp_W As AggregateParameter
        Private _ValBaseICMSFrete_infp_W As AggregateParameter
        Private _ValICMSFrete_infp_W As AggregateParameter
        Private _ValOutrasFrete_infp_W As AggregateParameter
        Private _ValIsentaFrete_infp_W As AggregateParameter
        Private _ValBaseICMSSeguro_infp_W As AggregateParameter
        Private _ValICMSSeguro_infp_W As AggregateParameter
        Private _ValOutrasSeguro_infp_W As AggregateParameter
        Private _ValIsentaSeguro_infp_W As AggregateParameter
        Private _ValBaseICMSDespAcess_infp_W As AggregateParameter
        Private _ValICMSDespAcess_infp_W As AggregateParameter
        Private _ValOutrasDespAcess_infp_W As AggregateParameter
        Private _ValIsentaDespAcess_infp_W As AggregateParameter
        Private _ValBaseICMSSub_infp_W As AggregateParameter
        Private _ValICMSSub_infp_W As AggregateParameter
        Private _PorcICMSSub_infp_W As AggregateParameter
        ''' <summary>
        ''' The declaration order of these fields follows the column names and does not affect
        ''' behaviour. Inserting a new field anywhere in the list is equivalent, as long as the name
        ''' keeps the column-plus-_W form used by its neighbours.
        ''' </summary>
        Private _Tipo_infp_W As AggregateParameter
        Private _NumSTPis_infp_W As AggregateParameter
        Private _NumSTCofins_infp_W As AggregateParameter
        Private _ValBasePisDebito_infp_W As AggregateParameter
        Private _PorcPisDebito_infp_W As AggregateParameter
        Private _ValPisDebito_infp_W As AggregateParameter
        Private _ValBaseCofinsDebito_infp_W As AggregateParameter
        Private _PorcCofinsDebito_infp_W As AggregateParameter
        Private _ValCofinsDebito_infp_W As AggregateParameter
        Private _CodigoEAN_infp_W As AggregateParameter
        Private _ModalidadeBaseICMS_infp_W As AggregateParameter
        Private _ModalidadeBaseICMSSub_infp_W As AggregateParameter
        Private _PorcMargemICMSSub_infp_W As AggregateParameter
        Private _PorcReducICMSSub_infp_W As AggregateParameter
        Private _StIPI_infp_W As AggregateParameter
        Private _MotivoDesoneracaoICMS_infp_W As AggregateParameter
        Private _STPis_infp_W As AggregateParameter
        Private _STCofins_infp_W As AggregateParameter
        Private _NumSTIcms_infp_W As AggregateParameter
        Private _ValTotBaseICMS_infp_W As AggregateParameter
        Private _ValTotICMS_infp_W As AggregateParameter
        Private _ValTotOutras_infp_W As AggregateParameter
        Private _ValTotIsenta_infp_W As AggregateParameter
        Private _CodNatOper_infp_W As AggregateParameter
        Private _NumSTIpi_infp_W As AggregateParameter
        Private _NumApi_infp_W As AggregateParameter
        Private _CEST_infp_W As AggregateParameter
        Private _NumCSOSN_infp_W As AggregateParameter
        Private _CSOSN_infp_W As AggregateParameter
        Private _OrigemProduto_infp_W As AggregateParameter
        Private _PorcCreditoSimplesNacional_infp_W As AggregateParameter
        Private _ValCreditoSimplesNacional_infp_W As AggregateParameter
        Private _ValBaseIPIFrete_infp_W As AggregateParameter
        Private _ValIPIFrete_infp_W As AggregateParameter
        Private _ValOutrasIPIFrete_infp_W As AggregateParameter
        Private _ValIsentaIPIFrete_infp_W As AggregateParameter
        Private _ValBaseIPISeguro_infp_W As AggregateParameter
        Private _ValIPISeguro_infp_W As AggregateParameter
        Private _ValOutrasIPISeguro_infp_W As AggregateParameter
        Private _ValIsentaIPISeguro_infp_W As AggregateParameter
        Private _ValBaseIPIDespAcess_infp_W As AggregateParameter
        Private _ValIPIDespAcess_infp_W As AggregateParameter
        Private _ValOutrasIPIDespAcess_infp_W As AggregateParameter
        Private _ValIsentaIPIDespAcess_infp_W As AggregateParameter
        Private _ValTotBaseIPI_infp_W As AggregateParameter
        Private _ValTotIPI_infp_W As AggregateParameter
        Private _ValTotOutrasIPI_infp_W As AggregateParameter
        Private _ValTotIsentaIPI_infp_W As AggregateParameter
        Private _NumMscPlc_infp_W As AggregateParameter
        Private _AnoPlc_infp_W As AggregateParameter
        Private _ContaPlc_infp_W As AggregateParameter
        Private _PorcICMSInter_infp_W As AggregateParameter
        Private _PorcICMSUFDest_infp_W As AggregateParameter
        Private _ValBaseICMSUFDest_infp_W As AggregateParameter
        Private _ValICMSUFDest_infp_W As AggregateParameter
        Private _PorcICMSDiferido_infp_W As AggregateParameter
        Private _ValICMSDiferido_infp_W As AggregateParameter
        ''' <summary>
        ''' From here on, the fields match the filter properties of TearOffWhereParameter name for
        ''' name, from CodigoTbfi_infp through ValIBSMunicipioReg_infp.
        ''' </summary>
        Private _CodigoTbfi_infp_W As AggregateParameter
        Private _ValCMSDesonerado_infp_W As AggregateParameter
        Private _STCBS_infp_W As AggregateParameter
        Private _NumSTCBS_infp_W As AggregateParameter
        Private _ClassTribCBS_infp_W As AggregateParameter
        Private _NumCTCBS_infp_W As AggregateParameter
        Private _PorcCBS_infp_W As AggregateParameter
        Private _PorcCBSEfetiva_infp_W As AggregateParameter
        Private _PorcIBSUF_infp_W As AggregateParameter
        Private _PorcIBSUFEfetiva_infp_W As AggregateParameter
        Private _PorcIBSMunicipio_infp_W As AggregateParameter
        Private _PorcIBSMunicipioEfetiva_infp_W As AggregateParameter
        Private _ValBaseCBSIBS_infp_W As AggregateParameter
        Private _ValCBS_infp_W As AggregateParameter
        Private _ValIBSUF_infp_W As AggregateParameter
        Private _ValIBSMunicipio_infp_W As AggregateParameter
        Private _PorcentReducaoCBS_infp_W As AggregateParameter
        Private _PorcentReducaoIBS_infp_W As AggregateParameter
        ''' <summary>
        ''' These Reg-suffixed fields correspond to the Reg-suffixed filter properties. Like their
        ''' where-clause counterparts, they name columns separate from STCBS_infp and the related
        ''' non-Reg fields above.
        ''' </summary>
        Private _STCBSReg_infp_W As AggregateParameter
        Private _NumSTCBSReg_infp_W As AggregateParameter
        Private _ClassTribCBSReg_infp_W As AggregateParameter
        Private _NumCTCBSReg_infp_W As AggregateParameter
        Private _PorcCBSReg_infp_W As AggregateParameter
        Private _PorcIBSUFReg_infp_W As AggregateParameter
        Private _PorcIBSMunicipioReg_infp_W As AggregateParameter
        Private _ValCBSReg_infp_W As AggregateParameter
        Private _ValIBSUFReg_infp_W As AggregateParameter
        Private _ValIBSMunicipioReg_infp_W As AggregateParameter

        ''' <summary>
        ''' _entity is typed as BusinessEntity rather than _ItensNotaFiscalProduto. Code that goes
        ''' through this field reaches only BusinessEntity members unless it casts. It starts as
        ''' Nothing because no value is assigned in this declaration.
        ''' </summary>
        Private _entity as BusinessEntity
        ''' <summary>
        ''' _tearOff holds this clause's TearOffAggregateParameter. It has no initializer, so it is
        ''' Nothing until code in the class assigns it, and any member access through it before then
        ''' would raise a NullReferenceException.
        ''' </summary>
        Private _tearOff as TearOffAggregateParameter
    End Class
#End Region

End Class
