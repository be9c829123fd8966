' Exposes a per-column aggregate hook on a query. Each read-only property of the nested
' TearOffAggregateParameter builds a Talledex.UAU.DAL.AggregateParameter from a column-name
' literal and the matching member of Parameters. It then registers that object with the Query of
' the entity reached through _clause._entity and hands it back, so the caller can configure it
' further. That Query is the only shared state, and every getter appends to it, so parameters are
' added in the order the properties are read. Reading a property therefore has a side effect, and
' the tear-off only works once its clause and that clause's entity are set.
Partial Public MustInherit Class _ItensNotaFiscalProduto
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		Partial Public Class TearOffAggregateParameter

		#Region "AggregateParameter TearOff's"
	
			''' <summary>
			''' Every getter has one shape: construct, register, return. A new instance is built on
			''' every read, so touching this property twice adds two aggregate parameters to the
			''' query, not one.
			''' </summary>
			Public ReadOnly Property ValTotIPI_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					' The literal repeats the property name, and the second argument is the
					' Parameters member of the same name. A rename has to change the literal, the
					' Parameters member and the property together to keep the three matching.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValTotIPI_infp", Parameters.ValTotIPI_infp)
					' The path goes through _clause, then _entity, then Query. If _clause or its
					' _entity is Nothing, this line throws NullReferenceException and nothing is
					' added.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The object handed back is the one just passed to AddAggregateParameter, so a
					' caller can chain further calls on a parameter the query already holds.
					Return where
				End Get
			End Property

			''' <summary>
			''' This getter has the same construct-register-return shape as ValTotIPI_infp. Only the
			''' column literal and the Parameters member differ, and both name ValTotOutrasIPI_infp.
			''' </summary>
			Public ReadOnly Property ValTotOutrasIPI_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValTotOutrasIPI_infp", Parameters.ValTotOutrasIPI_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotIsentaIPI_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValTotIsentaIPI_infp", Parameters.ValTotIsentaIPI_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumMscPlc_infp, AnoPlc_infp and ContaPlc_infp are separate properties. Using all
			''' three in one aggregate query means reading each of them, which adds three distinct
			''' parameters in the order they are read.
			''' </summary>
			Public ReadOnly Property NumMscPlc_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumMscPlc_infp", Parameters.NumMscPlc_infp)
					' The tear-off keeps no list of its own; every parameter lives only in the
					' Query reached through _clause and _entity. Nothing here remembers which
					' properties were already read, and no getter can tell whether its column is
					' already registered.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AnoPlc_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("AnoPlc_infp", Parameters.AnoPlc_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaPlc_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ContaPlc_infp", Parameters.ContaPlc_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The ICMS getters below are independent of one another: reading PorcICMSInter_infp
			''' does not register PorcICMSUFDest_infp or any other column.
			''' </summary>
			Public ReadOnly Property PorcICMSInter_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcICMSInter_infp", Parameters.PorcICMSInter_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcICMSUFDest_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcICMSUFDest_infp", Parameters.PorcICMSUFDest_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseICMSUFDest_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValBaseICMSUFDest_infp", Parameters.ValBaseICMSUFDest_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValICMSUFDest_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValICMSUFDest_infp", Parameters.ValICMSUFDest_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcICMSDiferido_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Example: reading ValICMSDiferido_infp and then PorcICMSDiferido_infp leaves
					' the query with two new aggregate parameters, ValICMSDiferido_infp first,
					' because each getter appends at the moment it runs.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcICMSDiferido_infp", Parameters.PorcICMSDiferido_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValICMSDiferido_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValICMSDiferido_infp", Parameters.ValICMSDiferido_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The literal is passed through as is; this getter performs no check on it or on
			''' Parameters.CodigoTbfi_infp.
			''' </summary>
			Public ReadOnly Property CodigoTbfi_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodigoTbfi_infp", Parameters.CodigoTbfi_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCMSDesonerado_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValCMSDesonerado_infp", Parameters.ValCMSDesonerado_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' From here the getters cover the CBS and IBS columns. As with the ones above, each
			''' read adds one more entry to the same entity Query.
			''' </summary>
			Public ReadOnly Property STCBS_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("STCBS_infp", Parameters.STCBS_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSTCBS_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumSTCBS_infp", Parameters.NumSTCBS_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ClassTribCBS_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ClassTribCBS_infp", Parameters.ClassTribCBS_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCTCBS_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumCTCBS_infp", Parameters.NumCTCBS_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCBS_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcCBS_infp", Parameters.PorcCBS_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCBSEfetiva_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcCBSEfetiva_infp", Parameters.PorcCBSEfetiva_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' PorcIBSUF_infp and PorcIBSUFEfetiva_infp are two columns with two Parameters
			''' members; reading one never registers the other.
			''' </summary>
			Public ReadOnly Property PorcIBSUF_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcIBSUF_infp", Parameters.PorcIBSUF_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSUFEfetiva_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcIBSUFEfetiva_infp", Parameters.PorcIBSUFEfetiva_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSMunicipio_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcIBSMunicipio_infp", Parameters.PorcIBSMunicipio_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSMunicipioEfetiva_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcIBSMunicipioEfetiva_infp", Parameters.PorcIBSMunicipioEfetiva_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCBSIBS_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValBaseCBSIBS_infp", Parameters.ValBaseCBSIBS_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Example: reading ValCBS_infp, ValIBSUF_infp and ValIBSMunicipio_infp in that order
			''' appends three parameters with those names, in that order. Reading ValCBS_infp again
			''' appends a fourth, also named ValCBS_infp.
			''' </summary>
			Public ReadOnly Property ValCBS_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValCBS_infp", Parameters.ValCBS_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIBSUF_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValIBSUF_infp", Parameters.ValIBSUF_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIBSMunicipio_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValIBSMunicipio_infp", Parameters.ValIBSMunicipio_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' PorcentReducaoCBS_infp and PorcentReducaoIBS_infp follow the same pattern. None of
			''' the getters share a helper, so any change to how a parameter is registered has to be
			''' repeated in every one of them.
			''' </summary>
			Public ReadOnly Property PorcentReducaoCBS_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcentReducaoCBS_infp", Parameters.PorcentReducaoCBS_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentReducaoIBS_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcentReducaoIBS_infp", Parameters.PorcentReducaoIBS_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The Reg-suffixed getters from here to the end mirror the CBS and IBS set above. The
			''' suffix appears in the property name, the literal and the Parameters member alike,
			''' and each is a separate column with its own parameter.
			''' </summary>
			Public ReadOnly Property STCBSReg_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("STCBSReg_infp", Parameters.STCBSReg_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSTCBSReg_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumSTCBSReg_infp", Parameters.NumSTCBSReg_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ClassTribCBSReg_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ClassTribCBSReg_infp", Parameters.ClassTribCBSReg_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCTCBSReg_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumCTCBSReg_infp", Parameters.NumCTCBSReg_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' PorcCBSReg_infp pairs with PorcCBS_infp above only by name. The two getters share no
			''' code, so a change to one is not carried to the other.
			''' </summary>
			Public ReadOnly Property PorcCBSReg_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcCBSReg_infp", Parameters.PorcCBSReg_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSUFReg_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcIBSUFReg_infp", Parameters.PorcIBSUFReg_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSMunicipioReg_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcIBSMunicipioReg_infp", Parameters.PorcIBSMunicipioReg_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCBSReg_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValCBSReg_infp", Parameters.ValCBSReg_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIBSUFReg_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValIBSUFReg_infp", Parameters.ValIBSUFReg_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last tear-off. Adding a column means copying this getter and changing
			''' all three names; JoinClause keeps a matching _ValIBSMunicipioReg_infp_J field at the
			''' same position in its list.
			''' </summary>
			Public ReadOnly Property ValIBSMunicipioReg_infp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValIBSMunicipioReg_infp", Parameters.ValIBSMunicipioReg_infp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		#End Region	

		End Class

	End Class
#End Region	

End Class
