' Builds per-column query helpers for one contract entity, in two different styles. In the
' WhereClause tear-off, each property read creates a new equality WhereParameter from the matching
' ColumnNames and Parameters members. That parameter is then registered on the owning entity's
' Query under its QuerySource, so each read changes the query. In AggregateClause, each property
' returns an AggregateParameter taken from a TearOffAggregateParameter that is built on first use.
' That value is cached in a per-column _W field, so later reads return the same object without
' going back to the tear-off. Both sides reach the entity: the where tear-off through
' _clause._entity, and the aggregate clause through the _entity field its constructor sets.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ContratoVenda
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public class TearOffWhereParameter

	
			''' <summary>
			''' Each property of this tear-off yields an equality condition on one contract column.
			''' The condition is registered on the owning entity's query, against its QuerySource,
			''' at the moment the property is read.
			''' </summary>
			Public ReadOnly Property Anexos_conv() As WhereParameter
				Get
					' The column name and the parameter come from ColumnNames and Parameters under
					' the same member name. Both must refer to the same field, or the condition
					' would pair one column with another field's parameter. Every property in this
					' class starts from the Equal operand.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_conv, Parameters.Anexos_conv, WhereParameter.Operand.Equal)
					' Reading this property is not a plain lookup. Every Get builds a new
					' condition and appends it to the entity's query, so reading it twice adds two
					' conditions on Anexos_conv. The same holds for every property in this class.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller gets back the very object that was passed to AddWhereParemeter,
					' and registration has already happened. Whether or not the caller keeps the
					' result, the condition is already part of the query.
					Return where
				End Get
			End Property

			''' <summary>
			''' Status_conv and Situacao_conv are separate columns, each with its own ColumnNames
			''' and Parameters entries. Reading one of them never adds a condition on the other.
			''' </summary>
			Public ReadOnly Property Status_conv() As WhereParameter
				Get
					' The operand is fixed to Equal when the object is built, and this property
					' offers no other comparison.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_conv, Parameters.Status_conv, WhereParameter.Operand.Equal)
					' Both _clause and _entity are dereferenced on every read. If either is
					' Nothing, this Get throws NullReferenceException before anything is added to
					' the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading Objeto_conv inside a loop that runs three times registers three Objeto_conv
			''' conditions on the same query, not one. No check is made for a condition already
			''' present on that column.
			''' </summary>
			Public ReadOnly Property Objeto_conv() As WhereParameter
				Get
					' The parameter name comes from Parameters.Objeto_conv rather than being built
					' from the column name, so renaming one entry needs the other kept in step.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Objeto_conv, Parameters.Objeto_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_conv() As WhereParameter
				Get
					' Obs_conv follows the same construct-then-register sequence as every other
					' property here. Only the ColumnNames and Parameters members differ from one
					' property to the next.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_conv, Parameters.Obs_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The delivery properties from EnderEntrega_conv to ReferEntrega_conv are independent.
			''' Reading CidadeEntrega_conv and then UfEntrega_conv leaves two conditions on the
			''' query, one per column, in that read order.
			''' </summary>
			Public ReadOnly Property EnderEntrega_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EnderEntrega_conv, Parameters.EnderEntrega_conv, WhereParameter.Operand.Equal)
					' Registration goes through the entity's QuerySource as well as its Query, so
					' the condition is tied to whatever source the entity currently exposes at the
					' moment of the read.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SetorEntrega_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SetorEntrega_conv, Parameters.SetorEntrega_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CidadeEntrega_conv() As WhereParameter
				Get
					' A condition added by an earlier read is not replaced here. Reading
					' CidadeEntrega_conv twice leaves two equality conditions on the same column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CidadeEntrega_conv, Parameters.CidadeEntrega_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UfEntrega_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UfEntrega_conv, Parameters.UfEntrega_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CepEntrega_conv() As WhereParameter
				Get
					' CepEntrega_conv is matched with Equal like the rest, so the condition
					' compares the whole column value with the parameter value, not a prefix.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CepEntrega_conv, Parameters.CepEntrega_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReferEntrega_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ReferEntrega_conv, Parameters.ReferEntrega_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Situacao_conv() As WhereParameter
				Get
					' Situacao_conv builds its condition from its own column and parameter pair,
					' unaffected by any Status_conv condition already on the query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Situacao_conv, Parameters.Situacao_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAssinatura_conv() As WhereParameter
				Get
					' DataAssinatura_conv, like the other date columns in this class, is compared
					' with Equal, so this property alone cannot express a date range.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAssinatura_conv, Parameters.DataAssinatura_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVencimento_conv() As WhereParameter
				Get
					' Reading DataVencimento_conv together with DataAssinatura_conv adds two
					' equality conditions, one on each date column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVencimento_conv, Parameters.DataVencimento_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIniObra_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIniObra_conv, Parameters.DataIniObra_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrestConta_conv() As WhereParameter
				Get
					' The condition is registered before this Get returns. A later exception in
					' caller code does not remove the condition from the query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPrestConta_conv, Parameters.DataPrestConta_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrazoProrrog_conv() As WhereParameter
				Get
					' PrazoProrrog_conv has the same side effect on read as every other property
					' in the tear-off. Inspecting it in a debugger watch can therefore also add a
					' condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrazoProrrog_conv, Parameters.PrazoProrrog_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCm_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCm_conv, Parameters.NumCm_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContrOrgao_conv() As WhereParameter
				Get
					' NumContrOrgao_conv and NumCm_conv are separate entries in ColumnNames and
					' Parameters, and reading one adds nothing for the other.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContrOrgao_conv, Parameters.NumContrOrgao_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The member ends in _Conv with a capital C, and ColumnNames and Parameters are looked
			''' up with that spelling. VB name lookup ignores case, so the casing does not change
			''' which member is resolved.
			''' </summary>
			Public ReadOnly Property CodPesProp_Conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesProp_Conv, Parameters.CodPesProp_Conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusPrestConta_conv() As WhereParameter
				Get
					' StatusPrestConta_conv and DataPrestConta_conv are separate columns, and each
					' read adds a condition only on its own column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusPrestConta_conv, Parameters.StatusPrestConta_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AdmCarteira_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AdmCarteira_conv, Parameters.AdmCarteira_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OcultarCustasAdm_conv() As WhereParameter
				Get
					' OcultarCustasAdm_conv is built the same way as the text and date columns. No
					' column type is checked here, and comparing the value is left to the query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.OcultarCustasAdm_conv, Parameters.OcultarCustasAdm_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPcb_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPcb_conv, Parameters.NumPcb_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_conv, Parameters.CategMovFin_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIniMed_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIniMed_conv, Parameters.DataIniMed_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMed_conv() As WhereParameter
				Get
					' NumMed_conv, NumParc_conv and the Freq properties after it have no cached
					' counterpart in this tear-off. Each read builds a fresh WhereParameter.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMed_conv, Parameters.NumMed_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_conv, Parameters.NumParc_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FreqMed_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FreqMed_conv, Parameters.FreqMed_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FreqParc_conv() As WhereParameter
				Get
					' Reading FreqParc_conv and FreqPrimeiraParc_conv adds two distinct
					' conditions, because each uses its own ColumnNames and Parameters member.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FreqParc_conv, Parameters.FreqParc_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FreqPrimeiraParc_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FreqPrimeiraParc_conv, Parameters.FreqPrimeiraParc_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarCodServicoFiscal_conv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizarCodServicoFiscal_conv, Parameters.UtilizarCodServicoFiscal_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MunicipioPorAcomp_conv() As WhereParameter
				Get
					' The last property follows the same rule as the first: one new Equal
					' condition is registered on the entity's query for every read.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.MunicipioPorAcomp_conv, Parameters.MunicipioPorAcomp_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		End Class
#End Region	

	End Class

#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class AggregateClause

        ''' <summary>
        ''' AggregateClause hands out one AggregateParameter per contract column, fetched from the
        ''' tear-off on first read and reused after that. The entity is stored as given, and Nothing
        ''' is not rejected here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The constructor only records the entity. It builds neither the tear-off nor any
            ' AggregateParameter, so creating a clause leaves nothing cached until a property is
            ' read.
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off is built lazily with a reference back to this clause and is then kept for
		''' the clause's lifetime, so all aggregate properties draw from the same tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The check and the assignment are not synchronized. One tear-off per clause is
				' guaranteed only while the clause is used from a single thread. Two racing first
				' reads can each build one, and the later assignment wins.
				If _tearOff Is Nothing Then
					' Passing Me lets the tear-off refer back to this clause. Because creation
					' happens only here, a clause whose aggregate properties are never read never
					' builds a tear-off.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				' After the first read every call returns the same stored instance, and the
				' aggregate properties below reach the tear-off through this getter.
				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Empresa_conv() As AggregateParameter 
			Get
				' Nothing marks a value that has not been fetched yet. If TearOff.Empresa_conv
				' ever returns Nothing, the field stays empty and every later read goes back to
				' the tear-off instead of reusing a value.
				If _Empresa_conv_W Is Nothing Then
					' This may also be the moment the tear-off itself gets created, because
					' TearOff builds it on demand.
					_Empresa_conv_W = TearOff.Empresa_conv
				End If
				' Later reads return this cached instance, so every caller of Empresa_conv on this
				' clause shares one parameter object.
				Return _Empresa_conv_W
			End Get
		End Property

		''' <summary>
		''' Unlike the where tear-off, repeat reads here do not go back to the source. Three reads
		''' of Obra_conv call TearOff.Obra_conv once and return the same object three times.
		''' </summary>
		Public ReadOnly Property Obra_conv() As AggregateParameter 
			Get
				If _Obra_conv_W Is Nothing Then
					_Obra_conv_W = TearOff.Obra_conv
				End If
				Return _Obra_conv_W
			End Get
		End Property

		Public ReadOnly Property NumContrato_conv() As AggregateParameter 
			Get
				' NumContrato_conv follows the same fill-once pattern: the first read fills
				' _NumContrato_conv_W, and later reads skip the tear-off.
				If _NumContrato_conv_W Is Nothing Then
					_NumContrato_conv_W = TearOff.NumContrato_conv
				End If
				Return _NumContrato_conv_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_conv() As AggregateParameter 
			Get
				If _UsrCad_conv_W Is Nothing Then
					_UsrCad_conv_W = TearOff.UsrCad_conv
				End If
				Return _UsrCad_conv_W
			End Get
		End Property

		Public ReadOnly Property CodCli_conv() As AggregateParameter 
			Get
				' Each property checks only its own cache field. Reading CodCli_conv fills
				' _CodCli_conv_W and leaves every other _W field Nothing.
				If _CodCli_conv_W Is Nothing Then
					_CodCli_conv_W = TearOff.CodCli_conv
				End If
				Return _CodCli_conv_W
			End Get
		End Property

		Public ReadOnly Property DataCad_conv() As AggregateParameter 
			Get
				If _DataCad_conv_W Is Nothing Then
					_DataCad_conv_W = TearOff.DataCad_conv
				End If
				Return _DataCad_conv_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_conv() As AggregateParameter 
			Get
				' DataInicio_conv and DataFim_conv are cached in separate fields, so reading both
				' returns two distinct objects, each fetched from the tear-off once.
				If _DataInicio_conv_W Is Nothing Then
					_DataInicio_conv_W = TearOff.DataInicio_conv
				End If
				Return _DataInicio_conv_W
			End Get
		End Property

		Public ReadOnly Property DataFim_conv() As AggregateParameter 
			Get
				If _DataFim_conv_W Is Nothing Then
					_DataFim_conv_W = TearOff.DataFim_conv
				End If
				Return _DataFim_conv_W
			End Get
		End Property

		Public ReadOnly Property CodTipoCon_conv() As AggregateParameter 
			Get
				If _CodTipoCon_conv_W Is Nothing Then
					_CodTipoCon_conv_W = TearOff.CodTipoCon_conv
				End If
				Return _CodTipoCon_conv_W
			End Get
		End Property

		Public ReadOnly Property CodTipoEst_conv() As AggregateParameter 
			Get
				If _CodTipoEst_conv_W Is Nothing Then
					_CodTipoEst_conv_W = TearOff.CodTipoEst_conv
				End If
				Return _CodTipoEst_conv_W
			End Get
		End Property

		''' <summary>
		''' Anexos_conv exists both here and in the where tear-off, but the two are unrelated. This
		''' one returns a cached AggregateParameter, while the other builds and registers a new
		''' WhereParameter on every read.
		''' </summary>
		Public ReadOnly Property Anexos_conv() As AggregateParameter 
			Get
				If _Anexos_conv_W Is Nothing Then
					_Anexos_conv_W = TearOff.Anexos_conv
				End If
				Return _Anexos_conv_W
			End Get
		End Property

		Public ReadOnly Property Status_conv() As AggregateParameter 
			Get
				' The field is checked before TearOff is touched. Once _Status_conv_W is filled,
				' reading Status_conv no longer triggers TearOff's own lazy creation.
				If _Status_conv_W Is Nothing Then
					_Status_conv_W = TearOff.Status_conv
				End If
				Return _Status_conv_W
			End Get
		End Property

		Public ReadOnly Property Objeto_conv() As AggregateParameter 
			Get
				If _Objeto_conv_W Is Nothing Then
					_Objeto_conv_W = TearOff.Objeto_conv
				End If
				Return _Objeto_conv_W
			End Get
		End Property

		Public ReadOnly Property Obs_conv() As AggregateParameter 
			Get
				If _Obs_conv_W Is Nothing Then
					_Obs_conv_W = TearOff.Obs_conv
				End If
				Return _Obs_conv_W
			End Get
		End Property

		Public ReadOnly Property EnderEntrega_conv() As AggregateParameter 
			Get
				If _EnderEntrega_conv_W Is Nothing Then
					_EnderEntrega_conv_W = TearOff.EnderEntrega_conv
				End If
				Return _EnderEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property SetorEntrega_conv() As AggregateParameter 
			Get
				If _SetorEntrega_conv_W Is Nothing Then
					_SetorEntrega_conv_W = TearOff.SetorEntrega_conv
				End If
				Return _SetorEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property CidadeEntrega_conv() As AggregateParameter 
			Get
				If _CidadeEntrega_conv_W Is Nothing Then
					_CidadeEntrega_conv_W = TearOff.CidadeEntrega_conv
				End If
				Return _CidadeEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property UfEntrega_conv() As AggregateParameter 
			Get
				If _UfEntrega_conv_W Is Nothing Then
					_UfEntrega_conv_W = TearOff.UfEntrega_conv
				End If
				Return _UfEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property CepEntrega_conv() As AggregateParameter 
			Get
				If _CepEntrega_conv_W Is Nothing Then
					_CepEntrega_conv_W = TearOff.CepEntrega_conv
				End If
				Return _CepEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property ReferEntrega_conv() As AggregateParameter 
			Get
				If _ReferEntrega_conv_W Is Nothing Then
					_ReferEntrega_conv_W = TearOff.ReferEntrega_conv
				End If
				Return _ReferEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property Situacao_conv() As AggregateParameter 
			Get
				' Situacao_conv is cached apart from Status_conv, so the two return different
				' objects even when both are read on the same clause.
				If _Situacao_conv_W Is Nothing Then
					_Situacao_conv_W = TearOff.Situacao_conv
				End If
				Return _Situacao_conv_W
			End Get
		End Property

		Public ReadOnly Property DataAssinatura_conv() As AggregateParameter 
			Get
				If _DataAssinatura_conv_W Is Nothing Then
					_DataAssinatura_conv_W = TearOff.DataAssinatura_conv
				End If
				Return _DataAssinatura_conv_W
			End Get
		End Property

		Public ReadOnly Property DataVencimento_conv() As AggregateParameter 
			Get
				If _DataVencimento_conv_W Is Nothing Then
					_DataVencimento_conv_W = TearOff.DataVencimento_conv
				End If
				Return _DataVencimento_conv_W
			End Get
		End Property

		Public ReadOnly Property DataIniObra_conv() As AggregateParameter 
			Get
				If _DataIniObra_conv_W Is Nothing Then
					_DataIniObra_conv_W = TearOff.DataIniObra_conv
				End If
				Return _DataIniObra_conv_W
			End Get
		End Property

		Public ReadOnly Property DataPrestConta_conv() As AggregateParameter 
			Get
				If _DataPrestConta_conv_W Is Nothing Then
					_DataPrestConta_conv_W = TearOff.DataPrestConta_conv
				End If
				Return _DataPrestConta_conv_W
			End Get
		End Property

		Public ReadOnly Property PrazoProrrog_conv() As AggregateParameter 
			Get
				If _PrazoProrrog_conv_W Is Nothing Then
					_PrazoProrrog_conv_W = TearOff.PrazoProrrog_conv
				End If
				Return _PrazoProrrog_conv_W
			End Get
		End Property

		Public ReadOnly Property NumCm_conv() As AggregateParameter 
			Get
				If _NumCm_conv_W Is Nothing Then
					_NumCm_conv_W = TearOff.NumCm_conv
				End If
				Return _NumCm_conv_W
			End Get
		End Property

		Public ReadOnly Property NumContrOrgao_conv() As AggregateParameter 
			Get
				If _NumContrOrgao_conv_W Is Nothing Then
					_NumContrOrgao_conv_W = TearOff.NumContrOrgao_conv
				End If
				Return _NumContrOrgao_conv_W
			End Get
		End Property

		Public ReadOnly Property CodPesProp_Conv() As AggregateParameter 
			Get
				' The cache field keeps the capital-C spelling of its property and is named
				' _CodPesProp_Conv_W. Any new code has to match that name, although VB ignores the
				' case.
				If _CodPesProp_Conv_W Is Nothing Then
					_CodPesProp_Conv_W = TearOff.CodPesProp_Conv
				End If
				Return _CodPesProp_Conv_W
			End Get
		End Property

		Public ReadOnly Property StatusPrestConta_conv() As AggregateParameter 
			Get
				If _StatusPrestConta_conv_W Is Nothing Then
					_StatusPrestConta_conv_W = TearOff.StatusPrestConta_conv
				End If
				Return _StatusPrestConta_conv_W
			End Get
		End Property

		Public ReadOnly Property AdmCarteira_conv() As AggregateParameter 
			Get
				If _AdmCarteira_conv_W Is Nothing Then
					_AdmCarteira_conv_W = TearOff.AdmCarteira_conv
				End If
				Return _AdmCarteira_conv_W
			End Get
		End Property

		Public ReadOnly Property OcultarCustasAdm_conv() As AggregateParameter 
			Get
				' No reset is shown for these fields. Once OcultarCustasAdm_conv is filled, it
				' stays with this clause instance for as long as the clause exists.
				If _OcultarCustasAdm_conv_W Is Nothing Then
					_OcultarCustasAdm_conv_W = TearOff.OcultarCustasAdm_conv
				End If
				Return _OcultarCustasAdm_conv_W
			End Get
		End Property

		Public ReadOnly Property NumPcb_conv() As AggregateParameter 
			Get
				If _NumPcb_conv_W Is Nothing Then
					_NumPcb_conv_W = TearOff.NumPcb_conv
				End If
				Return _NumPcb_conv_W
			End Get
		End Property

		Public ReadOnly Property CategMovFin_conv() As AggregateParameter 
			Get
				If _CategMovFin_conv_W Is Nothing Then
					_CategMovFin_conv_W = TearOff.CategMovFin_conv
				End If
				Return _CategMovFin_conv_W
			End Get
		End Property

		Public ReadOnly Property DataIniMed_conv() As AggregateParameter 
			Get
				If _DataIniMed_conv_W Is Nothing Then
					_DataIniMed_conv_W = TearOff.DataIniMed_conv
				End If
				' As with every property here, the returned object is shared. Changes a caller
				' makes to it are seen by any other caller of DataIniMed_conv on this clause.
				Return _DataIniMed_conv_W
			End Get
		End Property

		''' <summary>
		''' There is one cache field per column, and each starts as Nothing so that the first read
		''' of its property goes to the tear-off. Each field is named after its property with a _W
		''' suffix. A new column needs both a property and a matching field.
		''' </summary>
		Private _Empresa_conv_W As AggregateParameter = Nothing
		Private _Obra_conv_W As AggregateParameter = Nothing
		Private _NumContrato_conv_W As AggregateParameter = Nothing
		Private _UsrCad_conv_W As AggregateParameter = Nothing
		Private _CodCli_conv_W As AggregateParameter = Nothing
		Private _DataCad_conv_W As AggregateParameter = Nothing
		Private _DataInicio_conv_W As AggregateParameter = Nothing
		Private _DataFim_conv_W As AggregateParameter = Nothing
		Private _CodTipoCon_conv_W As AggregateParameter = Nothing
		Private _CodTipoEst_conv_W As AggregateParameter = Nothing
		Private _Anexos_conv_W As AggregateParameter = Nothing
		Private _Status_conv_W As AggregateParameter = Nothing
		Private _Objeto_conv_W As AggregateParameter = Nothing
		Private _Obs_conv_W As AggregateParameter = Nothing
		Private _EnderEntrega_conv_W As AggregateParameter = Nothing
		Private _SetorEntrega_conv_W As AggregateParameter = Nothing
		Private _CidadeEntrega_conv_W As AggregateParameter = Nothing
		Private _UfEntrega_conv_W As AggregateParameter = Nothing
		Private _CepEntrega_conv_W As AggregateParameter = Nothing
		Private _ReferEntrega_conv_W As AggregateParameter = Nothing
		Private _Situacao_conv_W As AggregateParameter = Nothing
		Private _DataAssinatura_conv_W As AggregateParameter = Nothing
		Private _DataVencimento_conv_W As AggregateParameter = Nothing
		Private _DataIniObra_conv_W As AggregateParameter = Nothing
		Private _DataPrestConta_conv_W As AggregateParameter = Nothing
		Private _PrazoProrrog_conv_W As AggregateParameter = Nothing
		Private _NumCm_conv_W As AggregateParameter = Nothing
		Private _NumContrOrgao_conv_W As AggregateParameter = Nothing
		Private _CodPesProp_Conv_W As AggregateParameter = Nothing
		Private _StatusPrestConta_conv_W As AggregateParameter = Nothing
		Private _AdmCarteira_conv_W As AggregateParameter = Nothing
		Private _OcultarCustasAdm_conv_W As AggregateParameter = Nothing
		Private _NumPcb_conv_W As AggregateParameter = Nothing
		Private _CategMovFin_conv_W As AggregateParameter = Nothing
		Private _DataIniMed_conv_W As AggregateParameter = Nothing
		''' <summary>
		''' These cache fields take their names from NumMed_conv through MunicipioPorAcomp_conv.
		''' Like the fields above, each starts as Nothing until something assigns it.
		''' </summary>
		Private _NumMed_conv_W As AggregateParameter = Nothing
		Private _NumParc_conv_W As AggregateParameter = Nothing
		Private _FreqMed_conv_W As AggregateParameter = Nothing
		Private _FreqParc_conv_W As AggregateParameter = Nothing
		Private _FreqPrimeiraParc_conv_W As AggregateParameter = Nothing
		Private _UtilizarCodServicoFiscal_conv_W As AggregateParameter = Nothing
		Private _MunicipioPorAcomp_conv_W As AggregateParameter = Nothing

		''' <summary>
		''' Assigned by the constructor. No member in this class reassigns it.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Nothing until TearOff is first read. After that it holds the single tear-off for this
		''' clause.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
    End Class	
#End Region	

End Class
