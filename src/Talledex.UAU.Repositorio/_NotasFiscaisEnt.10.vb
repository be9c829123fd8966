' Builds per-column query conditions and aggregate parameters for the entity that owns these
' nested clause classes. Each WhereClause tear-off property pairs a hard-coded column name with
' the matching Parameters member in a new WhereParameter. It hands that parameter at once to the
' owning entity's Query, along with the entity's current QuerySource. The AggregateClause keeps
' the entity it was built with and creates one shared TearOffAggregateParameter on demand. It then
' caches, per column, the AggregateParameter that the tear-off returns. Where properties change
' the query on every read, but aggregate properties do work only on the first read of each column.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient

Partial Public MustInherit Class _NotasFiscaisEnt
	Inherits SqlClientEntity

		#Region "Where Clause"
		Partial Public Class WhereClause

			#Region "TearOff's"
			Partial Public Class TearOffWhereParameter

				''' <summary>
				''' Filter on NumNfle_nfe. Unlike the aggregate properties below, nothing here is
				''' cached, so each read gives a separate condition.
				''' </summary>
				Public ReadOnly Property NumNfle_nfe() As WhereParameter
					Get
						' The column name is a string literal. Renaming the property or the column
						' does not update it, so it must keep matching the database column by
						' hand. The operand always starts as Equal.
						Dim where As WhereParameter = New WhereParameter("NumNfle_nfe", Parameters.NumNfle_nfe, WhereParameter.Operand.Equal)
						' Every read of this property builds a new WhereParameter and appends it
						' to the entity's query. Reading it twice adds two conditions on the same
						' column, so keep the returned object in a variable instead of reading the
						' property again to set it up.
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						' The caller gets back the same instance that was just passed to
						' AddWhereParemeter, so further settings such as the value or operand
						' belong on this returned object.
						Return where
					End Get
				End Property

				''' <summary>
				''' Same rule as NumNfle_nfe: each read appends one more condition to the query.
				''' </summary>
				Public ReadOnly Property CodFisc_nfe() As WhereParameter
					Get
						' The string literal and the Parameters member are written separately on
						' this line. Both must name the same column, because nothing ties them
						' together at compile time and a typo in the string still compiles.
						Dim where As WhereParameter = New WhereParameter("CodFisc_nfe", Parameters.CodFisc_nfe, WhereParameter.Operand.Equal)
						' Me._clause and _clause reach the same field. QuerySource is read from
						' the entity at this moment, so the condition goes with whatever source
						' the entity reports when the property is read.
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCsf_nfe() As WhereParameter
					Get
						' Every condition starts as Equal, so any other comparison on NumCsf_nfe
						' has to be set on the returned object after this read.
						Dim where As WhereParameter = New WhereParameter("NumCsf_nfe", Parameters.NumCsf_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumApd_nfe() As WhereParameter
					Get
						' Reading NumApd_nfe only to look at it still adds a condition. Logging or
						' a debugger watch that evaluates this property therefore changes the
						' query that will run.
						Dim where As WhereParameter = New WhereParameter("NumApd_nfe", Parameters.NumApd_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EnviarSPEDReinf_nfe() As WhereParameter
					Get
						' If two separate code paths both read this property while one query is
						' being prepared, that query ends up with two conditions on
						' EnviarSPEDReinf_nfe.
						Dim where As WhereParameter = New WhereParameter("EnviarSPEDReinf_nfe", Parameters.EnviarSPEDReinf_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodigoTtsr_nfe() As WhereParameter
					Get
						' The condition goes into the query of the entity held by this tear-off's
						' clause, so a WhereClause built for another entity writes into that other
						' entity's query.
						Dim where As WhereParameter = New WhereParameter("CodigoTtsr_nfe", Parameters.CodigoTtsr_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_nfe() As WhereParameter
					Get
						' Example: reading Obra_nfe once and NumApd_nfe once adds two conditions,
						' one per column. Reading Obra_nfe twice also adds two, but both are on
						' Obra_nfe.
						Dim where As WhereParameter = New WhereParameter("Obra_nfe", Parameters.Obra_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoContribuinteICMS_nfe() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("TipoContribuinteICMS_nfe", Parameters.TipoContribuinteICMS_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodTributacaoMunicipio_nfe() As WhereParameter
					Get
						' The column name here is long and mixed-case, and it must stay spelled
						' exactly as it is in Parameters and in the table.
						Dim where As WhereParameter = New WhereParameter("CodTributacaoMunicipio_nfe", Parameters.CodTributacaoMunicipio_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CEIObra_nfe() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("CEIObra_nfe", Parameters.CEIObra_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Origem_nfe() As WhereParameter
					Get
						' Origem_nfe follows the same build, register and return sequence, with
						' the operand fixed at Equal when it is created.
						Dim where As WhereParameter = New WhereParameter("Origem_nfe", Parameters.Origem_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property RatearImpostosRetidos_nfe() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("RatearImpostosRetidos_nfe", Parameters.RatearImpostosRetidos_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodigoTnrr_nfe() As WhereParameter
					Get
						' Each read creates a fresh WhereParameter, so changing the object
						' returned by one read does not affect one returned by another read of
						' CodigoTnrr_nfe.
						Dim where As WhereParameter = New WhereParameter("CodigoTnrr_nfe", Parameters.CodigoTnrr_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PgtoPremiacaoREINF_nfe() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("PgtoPremiacaoREINF_nfe", Parameters.PgtoPremiacaoREINF_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataSorteioREINF_nfe() As WhereParameter
					Get
						' Every condition starts as Equal here, as it does for each column in this
						' tear-off, so matching anything other than one exact value means changing
						' the operand on the returned object.
						Dim where As WhereParameter = New WhereParameter("DataSorteioREINF_nfe", Parameters.DataSorteioREINF_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValorPremioREINF_nfe() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("ValorPremioREINF_nfe", Parameters.ValorPremioREINF_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodigoNbs_nfe() As WhereParameter
					Get
						' The literal "CodigoNbs_nfe" and Parameters.CodigoNbs_nfe must stay in
						' step if either is renamed.
						Dim where As WhereParameter = New WhereParameter("CodigoNbs_nfe", Parameters.CodigoNbs_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property FinalidadeNFe_nfe() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("FinalidadeNFe_nfe", Parameters.FinalidadeNFe_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoDebito_nfe() As WhereParameter
					Get
						' TipoDebito_nfe and TipoCredito_nfe just below are separate columns, so
						' filtering on both takes one read of each property.
						Dim where As WhereParameter = New WhereParameter("TipoDebito_nfe", Parameters.TipoDebito_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoCredito_nfe() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("TipoCredito_nfe", Parameters.TipoCredito_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property STCBS_nfe() As WhereParameter
					Get
						' STCBS_nfe and NumSTCBS_nfe have similar names but are different columns,
						' each with its own literal and Parameters member.
						Dim where As WhereParameter = New WhereParameter("STCBS_nfe", Parameters.STCBS_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumSTCBS_nfe() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("NumSTCBS_nfe", Parameters.NumSTCBS_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ClassTribCBS_nfe() As WhereParameter
					Get
						' This is an unconditional registration, like the others: the getter does
						' not check whether a condition on ClassTribCBS_nfe is already in the
						' query.
						Dim where As WhereParameter = New WhereParameter("ClassTribCBS_nfe", Parameters.ClassTribCBS_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCTCBS_nfe() As WhereParameter
					Get
						' This is the last where property in this part. A new column that follows
						' the pattern needs its own property with its own literal and Parameters
						' member.
						Dim where As WhereParameter = New WhereParameter("NumCTCBS_nfe", Parameters.NumCTCBS_nfe, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


			End Class
			#End Region	

		End Class
		#End Region	

		#Region "Aggregate Clause"
		<ComVisible(False)> _
		Partial Public Class AggregateClause

			''' <summary>
			''' Only stores the entity. The tear-off and every aggregate parameter are created
			''' lazily, on first read.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				' No Nothing check is made on the argument. The entity is simply kept in the field
				' for as long as this clause exists.
				Me._entity = entity
			End Sub
			
			''' <summary>
			''' Created on the first read and then reused for the life of this clause. All aggregate
			''' properties share this one tear-off, which is bound to this clause through Me.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					' There is no locking. If two threads make the first read at the same time,
					' each can create a tear-off, and the later assignment wins.
					If _tearOff Is Nothing Then
						' Passing Me ties the tear-off to this clause instance. A second
						' AggregateClause gets its own tear-off and its own set of cached
						' parameters.
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					' On later reads the If body is skipped and the stored tear-off comes back
					' unchanged.
					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' After the first read, this returns the same AggregateParameter every time. Settings
			''' applied to it stay in place across later reads, which is the opposite of the
			''' WhereParameter properties.
			''' </summary>
			Public ReadOnly Property Empresa_nfe() As AggregateParameter
				Get
					' The check is made per field, so each column gets its own parameter the first
					' time its property is read. A column that is never read keeps Nothing in its
					' field. The same unlocked race as for the tear-off applies here.
					If _Empresa_nfe_W Is Nothing Then
						' Reading TearOff here creates the shared tear-off when this is the first
						' aggregate read of any column on this clause.
						_Empresa_nfe_W = TearOff.Empresa_nfe
					End If
					Return _Empresa_nfe_W
				End Get
			End Property

			''' <summary>
			''' Same caching rule as Empresa_nfe: created through the tear-off once, then reused.
			''' </summary>
			Public ReadOnly Property Serie_nfe() As AggregateParameter
				Get
					If _Serie_nfe_W Is Nothing Then
						' Example: on the first read of Serie_nfe, _Serie_nfe_W is Nothing, so
						' TearOff.Serie_nfe is called and its result is stored. On the second read
						' the field is already set, so the stored object is returned and the
						' tear-off is not called.
						_Serie_nfe_W = TearOff.Serie_nfe
					End If
					Return _Serie_nfe_W
				End Get
			End Property

			Public ReadOnly Property CodPes_nfe() As AggregateParameter
				Get
					If _CodPes_nfe_W Is Nothing Then
						' If TearOff.CodPes_nfe returned Nothing, the field would stay Nothing and
						' each later read would call the tear-off again.
						_CodPes_nfe_W = TearOff.CodPes_nfe
					End If
					Return _CodPes_nfe_W
				End Get
			End Property

			Public ReadOnly Property Especie_nfe() As AggregateParameter
				Get
					If _Especie_nfe_W Is Nothing Then
						_Especie_nfe_W = TearOff.Especie_nfe
					End If
					Return _Especie_nfe_W
				End Get
			End Property

			Public ReadOnly Property NumNfAux_nfe() As AggregateParameter
				Get
					If _NumNfAux_nfe_W Is Nothing Then
						' Caching is per clause instance, so settings made on this parameter do
						' not carry over to a newly built AggregateClause.
						_NumNfAux_nfe_W = TearOff.NumNfAux_nfe
					End If
					Return _NumNfAux_nfe_W
				End Get
			End Property

			Public ReadOnly Property Usuario_nfe() As AggregateParameter
				Get
					If _Usuario_nfe_W Is Nothing Then
						_Usuario_nfe_W = TearOff.Usuario_nfe
					End If
					Return _Usuario_nfe_W
				End Get
			End Property

			Public ReadOnly Property Tipo_nfe() As AggregateParameter
				Get
					If _Tipo_nfe_W Is Nothing Then
						' The If test looks only at _Tipo_nfe_W, so the cached state of other
						' columns has no effect on this one.
						_Tipo_nfe_W = TearOff.Tipo_nfe
					End If
					Return _Tipo_nfe_W
				End Get
			End Property

			Public ReadOnly Property IESubst_nfe() As AggregateParameter
				Get
					If _IESubst_nfe_W Is Nothing Then
						_IESubst_nfe_W = TearOff.IESubst_nfe
					End If
					Return _IESubst_nfe_W
				End Get
			End Property

			Public ReadOnly Property DataEmis_nfe() As AggregateParameter
				Get
					If _DataEmis_nfe_W Is Nothing Then
						' Example: reading DataEmis_nfe and then DataSaiEnt_nfe fills two
						' different fields and makes two tear-off calls. Reading either of them
						' again makes no further calls.
						_DataEmis_nfe_W = TearOff.DataEmis_nfe
					End If
					Return _DataEmis_nfe_W
				End Get
			End Property

			Public ReadOnly Property DataSaiEnt_nfe() As AggregateParameter
				Get
					If _DataSaiEnt_nfe_W Is Nothing Then
						_DataSaiEnt_nfe_W = TearOff.DataSaiEnt_nfe
					End If
					Return _DataSaiEnt_nfe_W
				End Get
			End Property

			Public ReadOnly Property PracaPgto_nfe() As AggregateParameter
				Get
					If _PracaPgto_nfe_W Is Nothing Then
						_PracaPgto_nfe_W = TearOff.PracaPgto_nfe
					End If
					Return _PracaPgto_nfe_W
				End Get
			End Property

			Public ReadOnly Property UfPgto_nfe() As AggregateParameter
				Get
					If _UfPgto_nfe_W Is Nothing Then
						_UfPgto_nfe_W = TearOff.UfPgto_nfe
					End If
					Return _UfPgto_nfe_W
				End Get
			End Property

			Public ReadOnly Property ValorTotNota_nfe() As AggregateParameter
				Get
					If _ValorTotNota_nfe_W Is Nothing Then
						' Every caller of ValorTotNota_nfe on this clause gets the same object, so
						' changes made by one caller are seen by the next.
						_ValorTotNota_nfe_W = TearOff.ValorTotNota_nfe
					End If
					Return _ValorTotNota_nfe_W
				End Get
			End Property

			Public ReadOnly Property UFNf_nfe() As AggregateParameter
				Get
					If _UFNf_nfe_W Is Nothing Then
						_UFNf_nfe_W = TearOff.UFNf_nfe
					End If
					Return _UFNf_nfe_W
				End Get
			End Property

			Public ReadOnly Property Obs_nfe() As AggregateParameter
				Get
					If _Obs_nfe_W Is Nothing Then
						_Obs_nfe_W = TearOff.Obs_nfe
					End If
					Return _Obs_nfe_W
				End Get
			End Property

			Public ReadOnly Property Status_nfe() As AggregateParameter
				Get
					If _Status_nfe_W Is Nothing Then
						_Status_nfe_W = TearOff.Status_nfe
					End If
					Return _Status_nfe_W
				End Get
			End Property

			Public ReadOnly Property CodServAux_nfe() As AggregateParameter
				Get
					If _CodServAux_nfe_W Is Nothing Then
						' The property name, the _W field and the tear-off member all carry the
						' same column name, and all three must change together if the column is
						' renamed.
						_CodServAux_nfe_W = TearOff.CodServAux_nfe
					End If
					Return _CodServAux_nfe_W
				End Get
			End Property

			Public ReadOnly Property DataCad_nfe() As AggregateParameter
				Get
					If _DataCad_nfe_W Is Nothing Then
						_DataCad_nfe_W = TearOff.DataCad_nfe
					End If
					Return _DataCad_nfe_W
				End Get
			End Property

			Public ReadOnly Property UsrCadStatus_nfe() As AggregateParameter
				Get
					If _UsrCadStatus_nfe_W Is Nothing Then
						_UsrCadStatus_nfe_W = TearOff.UsrCadStatus_nfe
					End If
					Return _UsrCadStatus_nfe_W
				End Get
			End Property

			Public ReadOnly Property DataCadStatus_nfe() As AggregateParameter
				Get
					If _DataCadStatus_nfe_W Is Nothing Then
						_DataCadStatus_nfe_W = TearOff.DataCadStatus_nfe
					End If
					Return _DataCadStatus_nfe_W
				End Get
			End Property

			Public ReadOnly Property EmpresaEscr_nfe() As AggregateParameter
				Get
					If _EmpresaEscr_nfe_W Is Nothing Then
						_EmpresaEscr_nfe_W = TearOff.EmpresaEscr_nfe
					End If
					Return _EmpresaEscr_nfe_W
				End Get
			End Property

			Public ReadOnly Property Num_nfe() As AggregateParameter
				Get
					If _Num_nfe_W Is Nothing Then
						' Num_nfe, NumNfAux_nfe and NumMnf_nfe are separate columns with separate
						' caches. Their similar names do not make them share a parameter.
						_Num_nfe_W = TearOff.Num_nfe
					End If
					Return _Num_nfe_W
				End Get
			End Property

			Public ReadOnly Property EspecieAux_nfe() As AggregateParameter
				Get
					If _EspecieAux_nfe_W Is Nothing Then
						_EspecieAux_nfe_W = TearOff.EspecieAux_nfe
					End If
					Return _EspecieAux_nfe_W
				End Get
			End Property

			Public ReadOnly Property SerieAux_nfe() As AggregateParameter
				Get
					If _SerieAux_nfe_W Is Nothing Then
						_SerieAux_nfe_W = TearOff.SerieAux_nfe
					End If
					Return _SerieAux_nfe_W
				End Get
			End Property

			Public ReadOnly Property NumMnf_nfe() As AggregateParameter
				Get
					If _NumMnf_nfe_W Is Nothing Then
						_NumMnf_nfe_W = TearOff.NumMnf_nfe
					End If
					Return _NumMnf_nfe_W
				End Get
			End Property

			Public ReadOnly Property NfEletronica_nfe() As AggregateParameter
				Get
					If _NfEletronica_nfe_W Is Nothing Then
						' Only the first read goes through the tear-off. After that, replacing the
						' tear-off would not affect the parameter already cached here.
						_NfEletronica_nfe_W = TearOff.NfEletronica_nfe
					End If
					Return _NfEletronica_nfe_W
				End Get
			End Property

			Public ReadOnly Property NaturezaOperacaoAux_nfe() As AggregateParameter
				Get
					If _NaturezaOperacaoAux_nfe_W Is Nothing Then
						_NaturezaOperacaoAux_nfe_W = TearOff.NaturezaOperacaoAux_nfe
					End If
					Return _NaturezaOperacaoAux_nfe_W
				End Get
			End Property

			Public ReadOnly Property OptanteSimplesNacional_nfe() As AggregateParameter
				Get
					If _OptanteSimplesNacional_nfe_W Is Nothing Then
						' Like every aggregate getter here, this one has no side effect on the
						' entity's query once the field is set.
						_OptanteSimplesNacional_nfe_W = TearOff.OptanteSimplesNacional_nfe
					End If
					Return _OptanteSimplesNacional_nfe_W
				End Get
			End Property

			Public ReadOnly Property SPEDPisCofins_nfe() As AggregateParameter
				Get
					If _SPEDPisCofins_nfe_W Is Nothing Then
						_SPEDPisCofins_nfe_W = TearOff.SPEDPisCofins_nfe
					End If
					Return _SPEDPisCofins_nfe_W
				End Get
			End Property

			Public ReadOnly Property ObraRelAdm_nfe() As AggregateParameter
				Get
					If _ObraRelAdm_nfe_W Is Nothing Then
						_ObraRelAdm_nfe_W = TearOff.ObraRelAdm_nfe
					End If
					Return _ObraRelAdm_nfe_W
				End Get
			End Property

			Public ReadOnly Property NumRelAdm_nfe() As AggregateParameter
				Get
					If _NumRelAdm_nfe_W Is Nothing Then
						_NumRelAdm_nfe_W = TearOff.NumRelAdm_nfe
					End If
					Return _NumRelAdm_nfe_W
				End Get
			End Property

			Public ReadOnly Property ChaveNFe_nfe() As AggregateParameter
				Get
					If _ChaveNFe_nfe_W Is Nothing Then
						' A reference to the cached parameter stays in the field until the clause
						' itself is no longer referenced.
						_ChaveNFe_nfe_W = TearOff.ChaveNFe_nfe
					End If
					Return _ChaveNFe_nfe_W
				End Get
			End Property

			Public ReadOnly Property NumCid_nfe() As AggregateParameter
				Get
					If _NumCid_nfe_W Is Nothing Then
						_NumCid_nfe_W = TearOff.NumCid_nfe
					End If
					Return _NumCid_nfe_W
				End Get
			End Property

			Public ReadOnly Property ClasseConsumo_nfe() As AggregateParameter
				Get
					If _ClasseConsumo_nfe_W Is Nothing Then
						' This is the last aggregate property in this part. When copying a block
						' for a new column, change both the _W field and the tear-off member, or
						' two properties would end up sharing one cache.
						_ClasseConsumo_nfe_W = TearOff.ClasseConsumo_nfe
					End If
					Return _ClasseConsumo_nfe_W
				End Get
			End Property

			''' <summary>
			''' Backing caches for the aggregate properties, one per column. Nothing means that
			''' property has not yet been read on this instance.
			''' </summary>
			Private _Empresa_nfe_W As AggregateParameter = Nothing
			''' <summary>
			''' The explicit = Nothing matches the default for a reference field, so an unread
			''' column and a freshly built clause look the same.
			''' </summary>
			Private _Serie_nfe_W As AggregateParameter = Nothing
			Private _CodPes_nfe_W As AggregateParameter = Nothing
			Private _Especie_nfe_W As AggregateParameter = Nothing
			Private _NumNfAux_nfe_W As AggregateParameter = Nothing
			Private _Usuario_nfe_W As AggregateParameter = Nothing
			Private _Tipo_nfe_W As AggregateParameter = Nothing
			Private _IESubst_nfe_W As AggregateParameter = Nothing
			Private _DataEmis_nfe_W As AggregateParameter = Nothing
			Private _DataSaiEnt_nfe_W As AggregateParameter = Nothing
			Private _PracaPgto_nfe_W As AggregateParameter = Nothing
			Private _UfPgto_nfe_W As AggregateParameter = Nothing
			Private _ValorTotNota_nfe_W As AggregateParameter = Nothing
			Private _UFNf_nfe_W As AggregateParameter = Nothing
			Private _Obs_nfe_W As AggregateParameter = Nothing
			Private _Status_nfe_W As AggregateParameter = Nothing
			Private _CodServAux_nfe_W As AggregateParameter = Nothing
			Private _DataCad_nfe_W As AggregateParameter = Nothing
			Private _UsrCadStatus_nfe_W As AggregateParameter = Nothing
			Private _DataCadStatus_nfe_W As AggregateParameter = Nothing
			Private _EmpresaEscr_nfe_W As AggregateParameter = Nothing
			Private _Num_nfe_W As AggregateParameter = Nothing
			Private _EspecieAux_nfe_W As AggregateParameter = Nothing
			Private _SerieAux_nfe_W As AggregateParameter = Nothing
			Private _NumMnf_nfe_W As AggregateParameter = Nothing
			Private _NfEletronica_nfe_W As AggregateParameter = Nothing
			Private _NaturezaOperacaoAux_nfe_W As AggregateParameter = Nothing
			Private _OptanteSimplesNacional_nfe_W As AggregateParameter = Nothing
			Private _SPEDPisCofins_nfe_W As AggregateParameter = Nothing
			Private _ObraRelAdm_nfe_W As AggregateParameter = Nothing
			Private _NumRelAdm_nfe_W As AggregateParameter = Nothing
			Private _ChaveNFe_nfe_W As AggregateParameter = Nothing
			Private _NumCid_nfe_W As AggregateParameter = Nothing
			Private _ClasseConsumo_nfe_W As AggregateParameter = Nothing
			Private _TipoLigacao_nfe_W As AggregateParameter = Nothing
			Private _GrupoTensao_nfe_W As AggregateParameter = Nothing
			Private _TipoAssinante_nfe_W As AggregateParameter = Nothing
			Private _Anexos_nfe_W As AggregateParameter = Nothing
			Private _NFePropria_nfe_W As AggregateParameter = Nothing
			''' <summary>
			''' These caches carry the same column names as the where-clause properties above. The
			''' where side keeps no such fields, which is why its reads do not repeat a stored
			''' object.
			''' </summary>
			Private _NumNfle_nfe_W As AggregateParameter = Nothing
			Private _CodFisc_nfe_W As AggregateParameter = Nothing
			Private _NumCsf_nfe_W As AggregateParameter = Nothing
			Private _NumApd_nfe_W As AggregateParameter = Nothing
			Private _EnviarSPEDReinf_nfe_W As AggregateParameter = Nothing
			Private _CodigoTtsr_nfe_W As AggregateParameter = Nothing
			Private _Obra_nfe_W As AggregateParameter = Nothing
			Private _TipoContribuinteICMS_nfe_W As AggregateParameter = Nothing
			Private _CodTributacaoMunicipio_nfe_W As AggregateParameter = Nothing
			Private _CEIObra_nfe_W As AggregateParameter = Nothing
			Private _Origem_nfe_W As AggregateParameter = Nothing
			Private _RatearImpostosRetidos_nfe_W As AggregateParameter = Nothing
			Private _CodigoTnrr_nfe_W As AggregateParameter = Nothing
			Private _PgtoPremiacaoREINF_nfe_W As AggregateParameter = Nothing
			Private _DataSorteioREINF_nfe_W As AggregateParameter = Nothing
			Private _ValorPremioREINF_nfe_W As AggregateParameter = Nothing
			Private _CodigoNbs_nfe_W As AggregateParameter = Nothing
			Private _FinalidadeNFe_nfe_W As AggregateParameter = Nothing
			Private _TipoDebito_nfe_W As AggregateParameter = Nothing
			Private _TipoCredito_nfe_W As AggregateParameter = Nothing
			Private _STCBS_nfe_W As AggregateParameter = Nothing
			Private _NumSTCBS_nfe_W As AggregateParameter = Nothing
			Private _ClassTribCBS_nfe_W As AggregateParameter = Nothing
			Private _NumCTCBS_nfe_W As AggregateParameter = Nothing
			Private _entity As BusinessEntity
			''' <summary>
			''' Nothing until TearOff is first read. Read it through the TearOff property rather
			''' than this field, so that it is always initialised.
			''' </summary>
			Private _tearOff As TearOffAggregateParameter
		End Class
		#End Region

End Class
