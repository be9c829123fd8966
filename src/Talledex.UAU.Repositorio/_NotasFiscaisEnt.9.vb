' Builds equality filters on the columns of the notas fiscais entity and registers them with the
' entity's query. The nested TearOffWhereParameter creates a new WhereParameter on every property
' read, giving it the column name, the matching descriptor from Parameters and the Equal operand,
' and adds it to _entity.Query under _entity.QuerySource. The outer WhereClause properties cache
' one tear-off result per column in an _X_W field, so repeated reads reuse a single registered
' parameter. WhereClauseReset empties every cache and calls FlushWhereParameters on the query, so
' the next property read builds and registers a fresh parameter.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotasFiscaisEnt
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Back-reference used by every getter to reach _clause._entity, whose Query and
			''' QuerySource receive each new parameter; it is set once in the constructor and never
			''' reassigned.
			''' </summary>
			Private _clause As WhereClause

			''' <summary>
			''' A tear-off is bound to one WhereClause for its lifetime; passing Nothing is not
			''' checked here and would only fail when a property is first read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every property in this class follows the same three steps: build, register, return.
			''' Nothing is cached, so each read adds another parameter to the query; reading
			''' Empresa_nfe twice here registers two Empresa_nfe conditions.
			''' </summary>
			Public ReadOnly Property Empresa_nfe() As WhereParameter
				Get
					' The first argument is the column name as a string and must match the column
					' exactly. The second is the descriptor from Parameters, and the operand
					' always starts as Equal.
					Dim where As WhereParameter = New WhereParameter("Empresa_nfe", Parameters.Empresa_nfe, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property
					' changes the query. Code that inspects a tear-off property only to look at it
					' still adds a filter.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The instance returned is the one just handed to AddWhereParemeter. The
					' caching properties in WhereClause keep this reference, which is how they
					' avoid a second registration.
					Return where
				End Get
			End Property

			Public ReadOnly Property Serie_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Serie_nfe", Parameters.Serie_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodPes_nfe", Parameters.CodPes_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Especie_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Especie_nfe", Parameters.Especie_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfAux_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumNfAux_nfe", Parameters.NumNfAux_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Usuario_nfe", Parameters.Usuario_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Tipo_nfe", Parameters.Tipo_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IESubst_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IESubst_nfe", Parameters.IESubst_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Date columns get no special handling here. They use Equal just like text or numeric
			''' columns, and any typing comes from the Parameters.DataEmis_nfe descriptor.
			''' </summary>
			Public ReadOnly Property DataEmis_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataEmis_nfe", Parameters.DataEmis_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSaiEnt_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataSaiEnt_nfe", Parameters.DataSaiEnt_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PracaPgto_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PracaPgto_nfe", Parameters.PracaPgto_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UfPgto_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UfPgto_nfe", Parameters.UfPgto_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' A monetary column is filtered with the same Equal operand; the getter does no
			''' rounding or conversion of its own.
			''' </summary>
			Public ReadOnly Property ValorTotNota_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorTotNota_nfe", Parameters.ValorTotNota_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UFNf_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UFNf_nfe", Parameters.UFNf_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obs_nfe", Parameters.Obs_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Status_nfe", Parameters.Status_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodServAux_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodServAux_nfe", Parameters.CodServAux_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_nfe", Parameters.DataCad_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCadStatus_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCadStatus_nfe", Parameters.UsrCadStatus_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCadStatus_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCadStatus_nfe", Parameters.DataCadStatus_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaEscr_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmpresaEscr_nfe", Parameters.EmpresaEscr_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This column's getter is identical in shape to the others. Adding a new column means
			''' copying this block with the new name in all three places: the property, the string
			''' and the Parameters member.
			''' </summary>
			Public ReadOnly Property Num_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Num_nfe", Parameters.Num_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EspecieAux_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EspecieAux_nfe", Parameters.EspecieAux_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SerieAux_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("SerieAux_nfe", Parameters.SerieAux_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMnf_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumMnf_nfe", Parameters.NumMnf_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NfEletronica_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NfEletronica_nfe", Parameters.NfEletronica_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaturezaOperacaoAux_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NaturezaOperacaoAux_nfe", Parameters.NaturezaOperacaoAux_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OptanteSimplesNacional_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OptanteSimplesNacional_nfe", Parameters.OptanteSimplesNacional_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SPEDPisCofins_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("SPEDPisCofins_nfe", Parameters.SPEDPisCofins_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraRelAdm_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObraRelAdm_nfe", Parameters.ObraRelAdm_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRelAdm_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumRelAdm_nfe", Parameters.NumRelAdm_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' As with every getter, the string literal and the Parameters member must name the
			''' same column. A mismatch would pair one column's name with another column's
			''' descriptor.
			''' </summary>
			Public ReadOnly Property ChaveNFe_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ChaveNFe_nfe", Parameters.ChaveNFe_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCid_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCid_nfe", Parameters.NumCid_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ClasseConsumo_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ClasseConsumo_nfe", Parameters.ClasseConsumo_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoLigacao_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoLigacao_nfe", Parameters.TipoLigacao_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoTensao_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("GrupoTensao_nfe", Parameters.GrupoTensao_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAssinante_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoAssinante_nfe", Parameters.TipoAssinante_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_nfe", Parameters.Anexos_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last tear-off property in this part of the class. Outer WhereClause
			''' properties that refer to TearOff members not declared in this class rely on them
			''' being declared in another part of the partial class.
			''' </summary>
			Public ReadOnly Property NFePropria_nfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NFePropria_nfe", Parameters.NFePropria_nfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class

#End Region	

		''' <summary>
		''' Lazy accessor. On the first read the cache is Nothing, so TearOff.ClasseConsumo_nfe
		''' builds and registers one parameter. Later reads return that same object without touching
		''' the query, so reading it three times still leaves a single ClasseConsumo_nfe condition.
		''' </summary>
		Public ReadOnly Property ClasseConsumo_nfe() As WhereParameter 
			Get
				' The Nothing check is the only thing preventing duplicate registration. Removing
				' it would make this property behave like the tear-off and add a parameter on
				' every read.
				If _ClasseConsumo_nfe_W Is Nothing Then
					' Going through TearOff rather than building the WhereParameter here keeps the
					' column name, descriptor and registration logic in one place per column.
					_ClasseConsumo_nfe_W = TearOff.ClasseConsumo_nfe
				End If
				' Returns the cached instance, which is the one registered with the query until
				' WhereClauseReset sets the field back to Nothing.
				Return _ClasseConsumo_nfe_W
			End Get
		End Property

		''' <summary>
		''' This follows the same cache-then-tear-off pattern as ClasseConsumo_nfe. The cache field
		''' for each column must be distinct, or two columns would share one parameter.
		''' </summary>
		Public ReadOnly Property TipoLigacao_nfe() As WhereParameter 
			Get
				If _TipoLigacao_nfe_W Is Nothing Then
					_TipoLigacao_nfe_W = TearOff.TipoLigacao_nfe
				End If
				Return _TipoLigacao_nfe_W
			End Get
		End Property

		Public ReadOnly Property GrupoTensao_nfe() As WhereParameter 
			Get
				If _GrupoTensao_nfe_W Is Nothing Then
					_GrupoTensao_nfe_W = TearOff.GrupoTensao_nfe
				End If
				Return _GrupoTensao_nfe_W
			End Get
		End Property

		Public ReadOnly Property TipoAssinante_nfe() As WhereParameter 
			Get
				If _TipoAssinante_nfe_W Is Nothing Then
					_TipoAssinante_nfe_W = TearOff.TipoAssinante_nfe
				End If
				Return _TipoAssinante_nfe_W
			End Get
		End Property

		Public ReadOnly Property Anexos_nfe() As WhereParameter 
			Get
				If _Anexos_nfe_W Is Nothing Then
					_Anexos_nfe_W = TearOff.Anexos_nfe
				End If
				Return _Anexos_nfe_W
			End Get
		End Property

		Public ReadOnly Property NFePropria_nfe() As WhereParameter 
			Get
				If _NFePropria_nfe_W Is Nothing Then
					_NFePropria_nfe_W = TearOff.NFePropria_nfe
				End If
				Return _NFePropria_nfe_W
			End Get
		End Property

		''' <summary>
		''' NumNfle_nfe, CodFisc_nfe, NumCsf_nfe and the columns after them are cached here even
		''' though their tear-off properties are not in this class body; the pattern is unchanged.
		''' </summary>
		Public ReadOnly Property NumNfle_nfe() As WhereParameter 
			Get
				If _NumNfle_nfe_W Is Nothing Then
					_NumNfle_nfe_W = TearOff.NumNfle_nfe
				End If
				Return _NumNfle_nfe_W
			End Get
		End Property

		Public ReadOnly Property CodFisc_nfe() As WhereParameter 
			Get
				If _CodFisc_nfe_W Is Nothing Then
					_CodFisc_nfe_W = TearOff.CodFisc_nfe
				End If
				Return _CodFisc_nfe_W
			End Get
		End Property

		Public ReadOnly Property NumCsf_nfe() As WhereParameter 
			Get
				If _NumCsf_nfe_W Is Nothing Then
					_NumCsf_nfe_W = TearOff.NumCsf_nfe
				End If
				Return _NumCsf_nfe_W
			End Get
		End Property

		Public ReadOnly Property NumApd_nfe() As WhereParameter 
			Get
				If _NumApd_nfe_W Is Nothing Then
					_NumApd_nfe_W = TearOff.NumApd_nfe
				End If
				Return _NumApd_nfe_W
			End Get
		End Property

		''' <summary>
		''' A flag-like column is still exposed as a WhereParameter with Equal. The value to compare
		''' against is supplied later on the returned object, not through this property.
		''' </summary>
		Public ReadOnly Property EnviarSPEDReinf_nfe() As WhereParameter 
			Get
				If _EnviarSPEDReinf_nfe_W Is Nothing Then
					_EnviarSPEDReinf_nfe_W = TearOff.EnviarSPEDReinf_nfe
				End If
				Return _EnviarSPEDReinf_nfe_W
			End Get
		End Property

		Public ReadOnly Property CodigoTtsr_nfe() As WhereParameter 
			Get
				If _CodigoTtsr_nfe_W Is Nothing Then
					_CodigoTtsr_nfe_W = TearOff.CodigoTtsr_nfe
				End If
				Return _CodigoTtsr_nfe_W
			End Get
		End Property

		Public ReadOnly Property Obra_nfe() As WhereParameter 
			Get
				If _Obra_nfe_W Is Nothing Then
					_Obra_nfe_W = TearOff.Obra_nfe
				End If
				Return _Obra_nfe_W
			End Get
		End Property

		Public ReadOnly Property TipoContribuinteICMS_nfe() As WhereParameter 
			Get
				If _TipoContribuinteICMS_nfe_W Is Nothing Then
					_TipoContribuinteICMS_nfe_W = TearOff.TipoContribuinteICMS_nfe
				End If
				Return _TipoContribuinteICMS_nfe_W
			End Get
		End Property

		Public ReadOnly Property CodTributacaoMunicipio_nfe() As WhereParameter 
			Get
				If _CodTributacaoMunicipio_nfe_W Is Nothing Then
					_CodTributacaoMunicipio_nfe_W = TearOff.CodTributacaoMunicipio_nfe
				End If
				Return _CodTributacaoMunicipio_nfe_W
			End Get
		End Property

		Public ReadOnly Property CEIObra_nfe() As WhereParameter 
			Get
				If _CEIObra_nfe_W Is Nothing Then
					_CEIObra_nfe_W = TearOff.CEIObra_nfe
				End If
				Return _CEIObra_nfe_W
			End Get
		End Property

		Public ReadOnly Property Origem_nfe() As WhereParameter 
			Get
				If _Origem_nfe_W Is Nothing Then
					_Origem_nfe_W = TearOff.Origem_nfe
				End If
				Return _Origem_nfe_W
			End Get
		End Property

		Public ReadOnly Property RatearImpostosRetidos_nfe() As WhereParameter 
			Get
				If _RatearImpostosRetidos_nfe_W Is Nothing Then
					_RatearImpostosRetidos_nfe_W = TearOff.RatearImpostosRetidos_nfe
				End If
				Return _RatearImpostosRetidos_nfe_W
			End Get
		End Property

		Public ReadOnly Property CodigoTnrr_nfe() As WhereParameter 
			Get
				If _CodigoTnrr_nfe_W Is Nothing Then
					_CodigoTnrr_nfe_W = TearOff.CodigoTnrr_nfe
				End If
				Return _CodigoTnrr_nfe_W
			End Get
		End Property

		Public ReadOnly Property PgtoPremiacaoREINF_nfe() As WhereParameter 
			Get
				If _PgtoPremiacaoREINF_nfe_W Is Nothing Then
					_PgtoPremiacaoREINF_nfe_W = TearOff.PgtoPremiacaoREINF_nfe
				End If
				Return _PgtoPremiacaoREINF_nfe_W
			End Get
		End Property

		''' <summary>
		''' This is the only date among these REINF columns. It is cached like the others, so a
		''' second read during the same query returns the already-registered parameter instead of a
		''' new one.
		''' </summary>
		Public ReadOnly Property DataSorteioREINF_nfe() As WhereParameter 
			Get
				If _DataSorteioREINF_nfe_W Is Nothing Then
					_DataSorteioREINF_nfe_W = TearOff.DataSorteioREINF_nfe
				End If
				Return _DataSorteioREINF_nfe_W
			End Get
		End Property

		Public ReadOnly Property ValorPremioREINF_nfe() As WhereParameter 
			Get
				If _ValorPremioREINF_nfe_W Is Nothing Then
					_ValorPremioREINF_nfe_W = TearOff.ValorPremioREINF_nfe
				End If
				Return _ValorPremioREINF_nfe_W
			End Get
		End Property

		Public ReadOnly Property CodigoNbs_nfe() As WhereParameter 
			Get
				If _CodigoNbs_nfe_W Is Nothing Then
					_CodigoNbs_nfe_W = TearOff.CodigoNbs_nfe
				End If
				Return _CodigoNbs_nfe_W
			End Get
		End Property

		Public ReadOnly Property FinalidadeNFe_nfe() As WhereParameter 
			Get
				If _FinalidadeNFe_nfe_W Is Nothing Then
					_FinalidadeNFe_nfe_W = TearOff.FinalidadeNFe_nfe
				End If
				Return _FinalidadeNFe_nfe_W
			End Get
		End Property

		Public ReadOnly Property TipoDebito_nfe() As WhereParameter 
			Get
				If _TipoDebito_nfe_W Is Nothing Then
					_TipoDebito_nfe_W = TearOff.TipoDebito_nfe
				End If
				Return _TipoDebito_nfe_W
			End Get
		End Property

		Public ReadOnly Property TipoCredito_nfe() As WhereParameter 
			Get
				If _TipoCredito_nfe_W Is Nothing Then
					_TipoCredito_nfe_W = TearOff.TipoCredito_nfe
				End If
				Return _TipoCredito_nfe_W
			End Get
		End Property

		''' <summary>
		''' The CBS-related properties from here to NumCTCBS_nfe must each have a matching
		''' assignment in WhereClauseReset. A property added without one would keep returning a
		''' stale parameter after a reset.
		''' </summary>
		Public ReadOnly Property STCBS_nfe() As WhereParameter 
			Get
				If _STCBS_nfe_W Is Nothing Then
					_STCBS_nfe_W = TearOff.STCBS_nfe
				End If
				Return _STCBS_nfe_W
			End Get
		End Property

		Public ReadOnly Property NumSTCBS_nfe() As WhereParameter 
			Get
				If _NumSTCBS_nfe_W Is Nothing Then
					_NumSTCBS_nfe_W = TearOff.NumSTCBS_nfe
				End If
				Return _NumSTCBS_nfe_W
			End Get
		End Property

		Public ReadOnly Property ClassTribCBS_nfe() As WhereParameter 
			Get
				If _ClassTribCBS_nfe_W Is Nothing Then
					_ClassTribCBS_nfe_W = TearOff.ClassTribCBS_nfe
				End If
				Return _ClassTribCBS_nfe_W
			End Get
		End Property

		''' <summary>
		''' This is the last cached property. Its field is also the last one cleared in
		''' WhereClauseReset, just before the query is flushed.
		''' </summary>
		Public ReadOnly Property NumCTCBS_nfe() As WhereParameter 
			Get
				If _NumCTCBS_nfe_W Is Nothing Then
					_NumCTCBS_nfe_W = TearOff.NumCTCBS_nfe
				End If
				Return _NumCTCBS_nfe_W
			End Get
		End Property

#Region "WhereClauseReset" 
		''' <summary>
		''' Resets filtering for the entity in two parts: it drops every cached parameter reference,
		''' then asks the query to flush its where parameters. Both parts are needed, because
		''' clearing only the caches leaves the query's own list untouched.
		''' </summary>
		Public Sub WhereClauseReset()

			' Every _X_W cache is set to Nothing, including columns whose properties are declared
			' in other parts of the class, so that any next read goes through TearOff again.
			_Empresa_nfe_W = Nothing
			_Serie_nfe_W = Nothing
			_CodPes_nfe_W = Nothing
			_Especie_nfe_W = Nothing
			_NumNfAux_nfe_W = Nothing
			_Usuario_nfe_W = Nothing
			_Tipo_nfe_W = Nothing
			_IESubst_nfe_W = Nothing
			_DataEmis_nfe_W = Nothing
			_DataSaiEnt_nfe_W = Nothing
			_PracaPgto_nfe_W = Nothing
			_UfPgto_nfe_W = Nothing
			_ValorTotNota_nfe_W = Nothing
			_UFNf_nfe_W = Nothing
			_Obs_nfe_W = Nothing
			_Status_nfe_W = Nothing
			_CodServAux_nfe_W = Nothing
			_DataCad_nfe_W = Nothing
			_UsrCadStatus_nfe_W = Nothing
			_DataCadStatus_nfe_W = Nothing
			_EmpresaEscr_nfe_W = Nothing
			_Num_nfe_W = Nothing
			_EspecieAux_nfe_W = Nothing
			_SerieAux_nfe_W = Nothing
			_NumMnf_nfe_W = Nothing
			_NfEletronica_nfe_W = Nothing
			_NaturezaOperacaoAux_nfe_W = Nothing
			_OptanteSimplesNacional_nfe_W = Nothing
			_SPEDPisCofins_nfe_W = Nothing
			_ObraRelAdm_nfe_W = Nothing
			_NumRelAdm_nfe_W = Nothing
			_ChaveNFe_nfe_W = Nothing
			_NumCid_nfe_W = Nothing
			' If a cache were left set here, a read after the flush would return the old object
			' and skip AddWhereParemeter. The column's filter would then be absent from the
			' rebuilt query.
			_ClasseConsumo_nfe_W = Nothing
			_TipoLigacao_nfe_W = Nothing
			_GrupoTensao_nfe_W = Nothing
			_TipoAssinante_nfe_W = Nothing
			_Anexos_nfe_W = Nothing
			_NFePropria_nfe_W = Nothing
			_NumNfle_nfe_W = Nothing
			_CodFisc_nfe_W = Nothing
			_NumCsf_nfe_W = Nothing
			_NumApd_nfe_W = Nothing
			_EnviarSPEDReinf_nfe_W = Nothing
			_CodigoTtsr_nfe_W = Nothing
			_Obra_nfe_W = Nothing
			_TipoContribuinteICMS_nfe_W = Nothing
			_CodTributacaoMunicipio_nfe_W = Nothing
			_CEIObra_nfe_W = Nothing
			_Origem_nfe_W = Nothing
			_RatearImpostosRetidos_nfe_W = Nothing
			_CodigoTnrr_nfe_W = Nothing
			_PgtoPremiacaoREINF_nfe_W = Nothing
			_DataSorteioREINF_nfe_W = Nothing
			_ValorPremioREINF_nfe_W = Nothing
			_CodigoNbs_nfe_W = Nothing
			_FinalidadeNFe_nfe_W = Nothing
			_TipoDebito_nfe_W = Nothing
			_TipoCredito_nfe_W = Nothing
			_STCBS_nfe_W = Nothing
			_NumSTCBS_nfe_W = Nothing
			_ClassTribCBS_nfe_W = Nothing
			_NumCTCBS_nfe_W = Nothing
			' Runs after the caches are cleared. Once it returns, reading any caching property
			' re-registers a new parameter with the query in the order the properties are read.
			Me._entity.Query.FlushWhereParameters()

		End Sub
#End Region	
	
	End Class	

#End Region	

End Class
