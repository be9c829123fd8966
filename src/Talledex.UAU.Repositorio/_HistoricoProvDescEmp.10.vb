' Builds equality filters for the SQL query of a _HistoricoProvDescEmp entity. The nested
' TearOffWhereParameter turns a column into a WhereParameter that pairs the column name with its
' entry in Parameters, using the Equal operand, and adds it to the owning entity's Query at the
' moment the property is read. WhereClause exposes some columns through properties that keep the
' parameter returned by TearOff in a private _W field, so repeated reads reuse one registered
' condition. Control runs from WhereClause through TearOff into the entity's Query, with
' _clause._entity and its QuerySource as the shared state. WhereClauseReset clears the cached
' fields and flushes the query's where parameters, which lets the same entity start a fresh
' filter.
#Region "Usings"

Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

#End Region

Public MustInherit Partial Class _HistoricoProvDescEmp
	Inherits SqlClientEntity

#Region "Where Clause"

Partial Public Class WhereClause

#Region "TearOff's"
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Partial Class TearOffWhereParameter

		''' <summary>
		''' Back-reference to the owning WhereClause; every getter below reaches the entity, its
		''' Query and its QuerySource through _clause._entity, so nothing here works until this
		''' field refers to a clause whose _entity is set.
		''' </summary>
		Private _clause As _HistoricoProvDescEmp.WhereClause

		''' <summary>
		''' Stores the clause without checking it; passing Nothing does not fail here but on the
		''' first property read, when _clause._entity is dereferenced.
		''' </summary>
		Public Sub New(ByVal clause As _HistoricoProvDescEmp.WhereClause)
			Me._clause = clause
		End Sub

		'begin_block Num_PDEmp

		Public ReadOnly Property Num_PDEmp() As WhereParameter
			Get
				' The literal "Num_PDEmp" and Parameters.Num_PDEmp are paired by hand and the
				' compiler does not check the string against the parameter, so renaming a column
				' means updating both places in this block.
				Dim where As WhereParameter = New WhereParameter("Num_PDEmp", Parameters.Num_PDEmp, DAL.WhereParameter.Operand.Equal)
				' Registration happens inside the getter and nothing is cached here, so each read
				' adds one more condition; reading Num_PDEmp twice leaves two Equal conditions on
				' that column in the query.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' Returns the same instance that was just handed to the query, so the caller and
				' Query hold one object, not two separate conditions.
				Return where
			End Get
		End Property
		'end_block Num_PDEmp

		'begin_block CodProvDesc_PDEmp

		Public ReadOnly Property CodProvDesc_PDEmp() As WhereParameter
			Get
				' Getters register in the order they are read; reading CodProvDesc_PDEmp and then
				' CodEmp_PDEmp adds two where parameters to Query in that order.
				Dim where As WhereParameter = New WhereParameter("CodProvDesc_PDEmp", Parameters.CodProvDesc_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block CodProvDesc_PDEmp

		'begin_block CodEmp_PDEmp

		Public ReadOnly Property CodEmp_PDEmp() As WhereParameter
			Get
				' Because the getter has a side effect, anything that merely evaluates this
				' property, such as a debugger watch, also adds a CodEmp_PDEmp condition to the
				' query.
				Dim where As WhereParameter = New WhereParameter("CodEmp_PDEmp", Parameters.CodEmp_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block CodEmp_PDEmp

		'begin_block Descricao_PDEmp

		Public ReadOnly Property Descricao_PDEmp() As WhereParameter
			Get
				' The operand is fixed to Equal when the parameter is built; no argument of this
				' getter selects another comparison for Descricao_PDEmp.
				Dim where As WhereParameter = New WhereParameter("Descricao_PDEmp", Parameters.Descricao_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Descricao_PDEmp

		'begin_block Tipo_PDEmp

		Public ReadOnly Property Tipo_PDEmp() As WhereParameter
			Get
				' Like the other tear-off getters, this one keeps no state of its own; the only
				' effect of a read is the new WhereParameter now held by the entity's Query.
				Dim where As WhereParameter = New WhereParameter("Tipo_PDEmp", Parameters.Tipo_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Tipo_PDEmp

		'begin_block TipoCalculo_PDEmp

		Public ReadOnly Property TipoCalculo_PDEmp() As WhereParameter
			Get
				' The column name passed here is what the query records for this condition, so it
				' has to stay equal to the identifier used for TipoCalculo_PDEmp in Parameters.
				Dim where As WhereParameter = New WhereParameter("TipoCalculo_PDEmp", Parameters.TipoCalculo_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block TipoCalculo_PDEmp

		'begin_block QtdeValor_PDEmp

		Public ReadOnly Property QtdeValor_PDEmp() As WhereParameter
			Get
				' Example: a loop that reads QtdeValor_PDEmp three times registers three separate
				' Equal conditions on that column, one per read.
				Dim where As WhereParameter = New WhereParameter("QtdeValor_PDEmp", Parameters.QtdeValor_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block QtdeValor_PDEmp

		'begin_block Porcentual_PDEmp

		Public ReadOnly Property Porcentual_PDEmp() As WhereParameter
			Get
				' This getter decides neither how several registered conditions are joined nor
				' what value is compared; both are left to Query and to whatever is done with the
				' returned parameter.
				Dim where As WhereParameter = New WhereParameter("Porcentual_PDEmp", Parameters.Porcentual_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Porcentual_PDEmp

		'begin_block BaseCalculo_PDEmp

		Public ReadOnly Property BaseCalculo_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("BaseCalculo_PDEmp", Parameters.BaseCalculo_PDEmp, DAL.WhereParameter.Operand.Equal)
				' QuerySource is read at the time of the call, so the condition is registered
				' against whatever source the entity holds at that moment, not one captured when
				' the tear-off was created.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block BaseCalculo_PDEmp

		'begin_block HoraExtraDSR_PDEmp

		Public ReadOnly Property HoraExtraDSR_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("HoraExtraDSR_PDEmp", Parameters.HoraExtraDSR_PDEmp, DAL.WhereParameter.Operand.Equal)
				' The entity is looked up through _clause on every read; a tear-off always targets
				' the entity that owns the clause it was constructed with.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block HoraExtraDSR_PDEmp

		'begin_block PorcDSR_PDEmp

		Public ReadOnly Property PorcDSR_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PorcDSR_PDEmp", Parameters.PorcDSR_PDEmp, DAL.WhereParameter.Operand.Equal)
				' The path is entity, then _clause, then Query; if _clause._entity is Nothing,
				' reading PorcDSR_PDEmp raises an error before any parameter is registered.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block PorcDSR_PDEmp

		'begin_block RAIS_PDEmp

		Public ReadOnly Property RAIS_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("RAIS_PDEmp", Parameters.RAIS_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block RAIS_PDEmp

		'begin_block CategDirf_PDEmp

		Public ReadOnly Property CategDirf_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CategDirf_PDEmp", Parameters.CategDirf_PDEmp, DAL.WhereParameter.Operand.Equal)
				' The string "CategDirf_PDEmp" must keep its exact spelling and casing to agree
				' with Parameters.CategDirf_PDEmp.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block CategDirf_PDEmp

		'begin_block Rescisao_PDEmp

		Public ReadOnly Property Rescisao_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Rescisao_PDEmp", Parameters.Rescisao_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Rescisao_PDEmp

		'begin_block Irrf_PDEmp

		Public ReadOnly Property Irrf_PDEmp() As WhereParameter
			Get
				' Reading Irrf_PDEmp both builds and registers in one step; there is no way
				' through this property to build the parameter without adding it to the query.
				Dim where As WhereParameter = New WhereParameter("Irrf_PDEmp", Parameters.Irrf_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Irrf_PDEmp

		'begin_block Inss_PDEmp

		Public ReadOnly Property Inss_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Inss_PDEmp", Parameters.Inss_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Inss_PDEmp

		'begin_block Fgts_PDEmp

		Public ReadOnly Property Fgts_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Fgts_PDEmp", Parameters.Fgts_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Fgts_PDEmp

		'begin_block DecTerceiro_PDEmp

		Public ReadOnly Property DecTerceiro_PDEmp() As WhereParameter
			Get
				' Each block follows the same three steps: build with the Equal operand, register
				' with Query, return; DecTerceiro_PDEmp adds no checks of its own.
				Dim where As WhereParameter = New WhereParameter("DecTerceiro_PDEmp", Parameters.DecTerceiro_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block DecTerceiro_PDEmp

		'begin_block Ferias_PDEmp

		Public ReadOnly Property Ferias_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Ferias_PDEmp", Parameters.Ferias_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Ferias_PDEmp

		'begin_block PensaoAl_PDEmp

		Public ReadOnly Property PensaoAl_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PensaoAl_PDEmp", Parameters.PensaoAl_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block PensaoAl_PDEmp

		'begin_block ContSindical_PDEmp

		Public ReadOnly Property ContSindical_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ContSindical_PDEmp", Parameters.ContSindical_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block ContSindical_PDEmp

		'begin_block BaseAdtoQuinz_PDEmp

		Public ReadOnly Property BaseAdtoQuinz_PDEmp() As WhereParameter
			Get
				' A new column would need its own block here in which the property name, the
				' column string and the Parameters member all use the same identifier, as
				' BaseAdtoQuinz_PDEmp does.
				Dim where As WhereParameter = New WhereParameter("BaseAdtoQuinz_PDEmp", Parameters.BaseAdtoQuinz_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block BaseAdtoQuinz_PDEmp

		'begin_block AtInat_PDEmp

		Public ReadOnly Property AtInat_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("AtInat_PDEmp", Parameters.AtInat_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block AtInat_PDEmp

		'begin_block VerbaIrrf_PDEmp

		Public ReadOnly Property VerbaIrrf_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VerbaIrrf_PDEmp", Parameters.VerbaIrrf_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block VerbaIrrf_PDEmp

		'begin_block VerbaDec_PDEmp

		Public ReadOnly Property VerbaDec_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VerbaDec_PDEmp", Parameters.VerbaDec_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block VerbaDec_PDEmp

		'begin_block VerbaInss_PDEmp

		Public ReadOnly Property VerbaInss_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VerbaInss_PDEmp", Parameters.VerbaInss_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block VerbaInss_PDEmp

		'begin_block Fixo_PDEmp

		Public ReadOnly Property Fixo_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Fixo_PDEmp", Parameters.Fixo_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Fixo_PDEmp

		'begin_block ValorLimite_PDEmp

		Public ReadOnly Property ValorLimite_PDEmp() As WhereParameter
			Get
				' As with every getter here, the ValorLimite_PDEmp condition is added again on
				' each read; cache the returned object if one condition is wanted.
				Dim where As WhereParameter = New WhereParameter("ValorLimite_PDEmp", Parameters.ValorLimite_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block ValorLimite_PDEmp

		'begin_block ValorExterno_PDEmp

		Public ReadOnly Property ValorExterno_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValorExterno_PDEmp", Parameters.ValorExterno_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block ValorExterno_PDEmp

		'begin_block Instituto_PDEmp

		Public ReadOnly Property Instituto_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Instituto_PDEmp", Parameters.Instituto_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Instituto_PDEmp

		'begin_block UsrCad_PDEmp

		Public ReadOnly Property UsrCad_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UsrCad_PDEmp", Parameters.UsrCad_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block UsrCad_PDEmp

		'begin_block DataCad_PDEmp

		Public ReadOnly Property DataCad_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataCad_PDEmp", Parameters.DataCad_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block DataCad_PDEmp

		'begin_block CodEntidade_PDEmp

		Public ReadOnly Property CodEntidade_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodEntidade_PDEmp", Parameters.CodEntidade_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block CodEntidade_PDEmp

		'begin_block Cap_PDEmp

		Public ReadOnly Property Cap_PDEmp() As WhereParameter
			Get
				' Cap_PDEmp follows the same single-use pattern; callers that want a repeatable
				' handle go through a caching property such as those in the Public Properties
				' region.
				Dim where As WhereParameter = New WhereParameter("Cap_PDEmp", Parameters.Cap_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Cap_PDEmp

		'begin_block UsrAlt_PDEmp

		Public ReadOnly Property UsrAlt_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UsrAlt_PDEmp", Parameters.UsrAlt_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block UsrAlt_PDEmp

		'begin_block DataAlt_PDEmp

		Public ReadOnly Property DataAlt_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataAlt_PDEmp", Parameters.DataAlt_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block DataAlt_PDEmp

		'begin_block Retencao_PDEmp

		Public ReadOnly Property Retencao_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Retencao_PDEmp", Parameters.Retencao_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Retencao_PDEmp

		'begin_block CodTv_PDEmp

		Public ReadOnly Property CodTv_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodTv_PDEmp", Parameters.CodTv_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block CodTv_PDEmp

		'begin_block CodPesFav_PDEmp

		Public ReadOnly Property CodPesFav_PDEmp() As WhereParameter
			Get
				' The returned WhereParameter is the only handle to the CodPesFav_PDEmp condition
				' the query now holds; discarding it still leaves the condition registered.
				Dim where As WhereParameter = New WhereParameter("CodPesFav_PDEmp", Parameters.CodPesFav_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block CodPesFav_PDEmp

		'begin_block ChequeNominal_PDEmp

		Public ReadOnly Property ChequeNominal_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ChequeNominal_PDEmp", Parameters.ChequeNominal_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block ChequeNominal_PDEmp

		'begin_block DiasTrab_PDEmp

		Public ReadOnly Property DiasTrab_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DiasTrab_PDEmp", Parameters.DiasTrab_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block DiasTrab_PDEmp

		'begin_block CodEventoRes_PDEmp

		Public ReadOnly Property CodEventoRes_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodEventoRes_PDEmp", Parameters.CodEventoRes_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block CodEventoRes_PDEmp

		'begin_block CodEventoPonto_PDEmp

		Public ReadOnly Property CodEventoPonto_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodEventoPonto_PDEmp", Parameters.CodEventoPonto_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block CodEventoPonto_PDEmp

		'begin_block Anexos_PDEmp

		Public ReadOnly Property Anexos_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Anexos_PDEmp", Parameters.Anexos_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Anexos_PDEmp

		'begin_block Salario_PDEmp

		Public ReadOnly Property Salario_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Salario_PDEmp", Parameters.Salario_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Salario_PDEmp

		'begin_block Natureza_PDEmp

		Public ReadOnly Property Natureza_PDEmp() As WhereParameter
			Get
				' The Parameters.Natureza_PDEmp entry is read each time the property is evaluated
				' and is passed straight to the new WhereParameter.
				Dim where As WhereParameter = New WhereParameter("Natureza_PDEmp", Parameters.Natureza_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block Natureza_PDEmp

		'begin_block NumProcINSS_PDEmp

		Public ReadOnly Property NumProcINSS_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumProcINSS_PDEmp", Parameters.NumProcINSS_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block NumProcINSS_PDEmp

		'begin_block NumProcIRRF_PDEmp

		Public ReadOnly Property NumProcIRRF_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumProcIRRF_PDEmp", Parameters.NumProcIRRF_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block NumProcIRRF_PDEmp

		'begin_block NumProcFGTS_PDEmp

		Public ReadOnly Property NumProcFGTS_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumProcFGTS_PDEmp", Parameters.NumProcFGTS_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block NumProcFGTS_PDEmp

		'begin_block VerbaIrrfPlr_PDEmp

		Public ReadOnly Property VerbaIrrfPlr_PDEmp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VerbaIrrfPlr_PDEmp", Parameters.VerbaIrrfPlr_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block VerbaIrrfPlr_PDEmp

		'begin_block DiasHoras_PDEmp

		Public ReadOnly Property DiasHoras_PDEmp() As WhereParameter
			Get
				' Last tear-off getter in this class; DiasHoras_PDEmp behaves exactly like the
				' ones above, one new registered Equal condition per read.
				Dim where As WhereParameter = New WhereParameter("DiasHoras_PDEmp", Parameters.DiasHoras_PDEmp, DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		'end_block DiasHoras_PDEmp

	End Class
	#End Region

	#Region "Public Properties "

	'begin_block CodEvento_PDEmp

	Public ReadOnly Property CodEvento_PDEmp() As WhereParameter
		Get
			' Lazy cache: only the first read after construction or after WhereClauseReset asks
			' TearOff for CodEvento_PDEmp; later reads skip that call and return the stored
			' instance.
			If Me._CodEvento_PDEmp_W Is Nothing Then
				' The stored value is whatever TearOff.CodEvento_PDEmp returns; if that is
				' Nothing, the check above stays true and TearOff is asked again on the next read.
				Me._CodEvento_PDEmp_W = TearOff.CodEvento_PDEmp
			End If
			' Repeated reads return one shared object, so a change made through one reference is
			' seen through every other reference taken before the next reset.
			Return Me._CodEvento_PDEmp_W
		End Get
	End Property
	'end_block CodEvento_PDEmp

	'begin_block Alocacao_PDEmp

	Public ReadOnly Property Alocacao_PDEmp() As WhereParameter
		Get
			' Example: reading Alocacao_PDEmp twice, calling WhereClauseReset, then reading it
			' once more consults TearOff twice in total, once before and once after the reset.
			If Me._Alocacao_PDEmp_W Is Nothing Then
				Me._Alocacao_PDEmp_W = TearOff.Alocacao_PDEmp
			End If
			Return Me._Alocacao_PDEmp_W
		End Get
	End Property
	'end_block Alocacao_PDEmp

	'begin_block AlocacaoDiasTrabDesc_PDEmp

	Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As WhereParameter
		Get
			' Caching is per property; reading AlocacaoDiasTrabDesc_PDEmp does not fill or affect
			' the cached field of any other column.
			If Me._AlocacaoDiasTrabDesc_PDEmp_W Is Nothing Then
				Me._AlocacaoDiasTrabDesc_PDEmp_W = TearOff.AlocacaoDiasTrabDesc_PDEmp
			End If
			Return Me._AlocacaoDiasTrabDesc_PDEmp_W
		End Get
	End Property
	'end_block AlocacaoDiasTrabDesc_PDEmp

	'begin_block TipoHistorico_PDEmp

	Public ReadOnly Property TipoHistorico_PDEmp() As WhereParameter
		Get
			' The cached _TipoHistorico_PDEmp_W is cleared only by WhereClauseReset; nothing in
			' this getter ever sets it back to Nothing.
			If Me._TipoHistorico_PDEmp_W Is Nothing Then
				Me._TipoHistorico_PDEmp_W = TearOff.TipoHistorico_PDEmp
			End If
			Return Me._TipoHistorico_PDEmp_W
		End Get
	End Property
	'end_block TipoHistorico_PDEmp

	'begin_block IncImp_PDEmp

	Public ReadOnly Property IncImp_PDEmp() As WhereParameter
		Get
			' Same caching as the properties above; IncImp_PDEmp reaches TearOff only while
			' _IncImp_PDEmp_W is Nothing.
			If Me._IncImp_PDEmp_W Is Nothing Then
				Me._IncImp_PDEmp_W = TearOff.IncImp_PDEmp
			End If
			Return Me._IncImp_PDEmp_W
		End Get
	End Property
	'end_block IncImp_PDEmp

	#End Region

	#Region "Private Members"

	''' <summary>
	''' Sets every cached _W field to Nothing, then has the entity's Query drop its where parameters
	''' with FlushWhereParameters. Both steps are needed. Without the flush, old conditions would
	''' stay in the query. Without clearing the fields, caching properties such as CodEvento_PDEmp
	''' would keep returning parameters that the query no longer holds, and TearOff would not be
	''' asked for new ones. Calling it twice in a row is harmless, because the second call only sets
	''' fields that are already Nothing and flushes again.
	''' </summary>
	Public Sub WhereClauseReset()

		'begin_block Num_PDEmp
		Me._Num_PDEmp_W = Nothing
		'end_block Num_PDEmp

		'begin_block CodProvDesc_PDEmp
		Me._CodProvDesc_PDEmp_W = Nothing
		'end_block CodProvDesc_PDEmp

		'begin_block CodEmp_PDEmp
		Me._CodEmp_PDEmp_W = Nothing
		'end_block CodEmp_PDEmp

		'begin_block Descricao_PDEmp
		Me._Descricao_PDEmp_W = Nothing
		'end_block Descricao_PDEmp

		'begin_block Tipo_PDEmp
		Me._Tipo_PDEmp_W = Nothing
		'end_block Tipo_PDEmp

		'begin_block TipoCalculo_PDEmp
		Me._TipoCalculo_PDEmp_W = Nothing
		'end_block TipoCalculo_PDEmp

		'begin_block QtdeValor_PDEmp
		Me._QtdeValor_PDEmp_W = Nothing
		'end_block QtdeValor_PDEmp

		'begin_block Porcentual_PDEmp
		Me._Porcentual_PDEmp_W = Nothing
		'end_block Porcentual_PDEmp

		'begin_block BaseCalculo_PDEmp
		Me._BaseCalculo_PDEmp_W = Nothing
		'end_block BaseCalculo_PDEmp

		'begin_block HoraExtraDSR_PDEmp
		Me._HoraExtraDSR_PDEmp_W = Nothing
		'end_block HoraExtraDSR_PDEmp

		'begin_block PorcDSR_PDEmp
		Me._PorcDSR_PDEmp_W = Nothing
		'end_block PorcDSR_PDEmp

		'begin_block RAIS_PDEmp
		Me._RAIS_PDEmp_W = Nothing
		'end_block RAIS_PDEmp

		'begin_block CategDirf_PDEmp
		Me._CategDirf_PDEmp_W = Nothing
		'end_block CategDirf_PDEmp

		'begin_block Rescisao_PDEmp
		Me._Rescisao_PDEmp_W = Nothing
		'end_block Rescisao_PDEmp

		'begin_block Irrf_PDEmp
		Me._Irrf_PDEmp_W = Nothing
		'end_block Irrf_PDEmp

		'begin_block Inss_PDEmp
		Me._Inss_PDEmp_W = Nothing
		'end_block Inss_PDEmp

		'begin_block Fgts_PDEmp
		Me._Fgts_PDEmp_W = Nothing
		'end_block Fgts_PDEmp

		'begin_block DecTerceiro_PDEmp
		Me._DecTerceiro_PDEmp_W = Nothing
		'end_block DecTerceiro_PDEmp

		'begin_block Ferias_PDEmp
		Me._Ferias_PDEmp_W = Nothing
		'end_block Ferias_PDEmp

		'begin_block PensaoAl_PDEmp
		Me._PensaoAl_PDEmp_W = Nothing
		'end_block PensaoAl_PDEmp

		'begin_block ContSindical_PDEmp
		Me._ContSindical_PDEmp_W = Nothing
		'end_block ContSindical_PDEmp

		'begin_block BaseAdtoQuinz_PDEmp
		Me._BaseAdtoQuinz_PDEmp_W = Nothing
		'end_block BaseAdtoQuinz_PDEmp

		'begin_block AtInat_PDEmp
		Me._AtInat_PDEmp_W = Nothing
		'end_block AtInat_PDEmp

		'begin_block VerbaIrrf_PDEmp
		Me._VerbaIrrf_PDEmp_W = Nothing
		'end_block VerbaIrrf_PDEmp

		'begin_block VerbaDec_PDEmp
		Me._VerbaDec_PDEmp_W = Nothing
		'end_block VerbaDec_PDEmp

		'begin_block VerbaInss_PDEmp
		Me._VerbaInss_PDEmp_W = Nothing
		'end_block VerbaInss_PDEmp

		'begin_block Fixo_PDEmp
		Me._Fixo_PDEmp_W = Nothing
		'end_block Fixo_PDEmp

		'begin_block ValorLimite_PDEmp
		Me._ValorLimite_PDEmp_W = Nothing
		'end_block ValorLimite_PDEmp

		'begin_block ValorExterno_PDEmp
		Me._ValorExterno_PDEmp_W = Nothing
		'end_block ValorExterno_PDEmp

		'begin_block Instituto_PDEmp
		Me._Instituto_PDEmp_W = Nothing
		'end_block Instituto_PDEmp

		'begin_block UsrCad_PDEmp
		Me._UsrCad_PDEmp_W = Nothing
		'end_block UsrCad_PDEmp

		'begin_block DataCad_PDEmp
		Me._DataCad_PDEmp_W = Nothing
		'end_block DataCad_PDEmp

		'begin_block CodEntidade_PDEmp
		Me._CodEntidade_PDEmp_W = Nothing
		'end_block CodEntidade_PDEmp

		'begin_block Cap_PDEmp
		Me._Cap_PDEmp_W = Nothing
		'end_block Cap_PDEmp

		'begin_block UsrAlt_PDEmp
		Me._UsrAlt_PDEmp_W = Nothing
		'end_block UsrAlt_PDEmp

		'begin_block DataAlt_PDEmp
		Me._DataAlt_PDEmp_W = Nothing
		'end_block DataAlt_PDEmp

		'begin_block Retencao_PDEmp
		Me._Retencao_PDEmp_W = Nothing
		'end_block Retencao_PDEmp

		'begin_block CodTv_PDEmp
		Me._CodTv_PDEmp_W = Nothing
		'end_block CodTv_PDEmp

		'begin_block CodPesFav_PDEmp
		Me._CodPesFav_PDEmp_W = Nothing
		'end_block CodPesFav_PDEmp

		'begin_block ChequeNominal_PDEmp
		Me._ChequeNominal_PDEmp_W = Nothing
		'end_block ChequeNominal_PDEmp

		'begin_block DiasTrab_PDEmp
		Me._DiasTrab_PDEmp_W = Nothing
		'end_block DiasTrab_PDEmp

		'begin_block CodEventoRes_PDEmp
		Me._CodEventoRes_PDEmp_W = Nothing
		'end_block CodEventoRes_PDEmp

		'begin_block CodEventoPonto_PDEmp
		Me._CodEventoPonto_PDEmp_W = Nothing
		'end_block CodEventoPonto_PDEmp

		'begin_block Anexos_PDEmp
		Me._Anexos_PDEmp_W = Nothing
		'end_block Anexos_PDEmp

		'begin_block Salario_PDEmp
		Me._Salario_PDEmp_W = Nothing
		'end_block Salario_PDEmp

		'begin_block Natureza_PDEmp
		Me._Natureza_PDEmp_W = Nothing
		'end_block Natureza_PDEmp

		'begin_block NumProcINSS_PDEmp
		Me._NumProcINSS_PDEmp_W = Nothing
		'end_block NumProcINSS_PDEmp

		'begin_block NumProcIRRF_PDEmp
		Me._NumProcIRRF_PDEmp_W = Nothing
		'end_block NumProcIRRF_PDEmp

		'begin_block NumProcFGTS_PDEmp
		Me._NumProcFGTS_PDEmp_W = Nothing
		'end_block NumProcFGTS_PDEmp

		'begin_block VerbaIrrfPlr_PDEmp
		Me._VerbaIrrfPlr_PDEmp_W = Nothing
		'end_block VerbaIrrfPlr_PDEmp

		'begin_block DiasHoras_PDEmp
		Me._DiasHoras_PDEmp_W = Nothing
		'end_block DiasHoras_PDEmp

		'begin_block CodIncINSS_PDEmp
		Me._CodIncINSS_PDEmp_W = Nothing
		'end_block CodIncINSS_PDEmp

		'begin_block CodIncIRRF_PDEmp
		Me._CodIncIRRF_PDEmp_W = Nothing
		'end_block CodIncIRRF_PDEmp

		'begin_block CodIncFGTS_PDEmp
		Me._CodIncFGTS_PDEmp_W = Nothing
		'end_block CodIncFGTS_PDEmp

		'begin_block ExtensaoDecisao_PDEmp
		Me._ExtensaoDecisao_PDEmp_W = Nothing
		'end_block ExtensaoDecisao_PDEmp

		'begin_block InicioValidade_PDEmp
		Me._InicioValidade_PDEmp_W = Nothing
		'end_block InicioValidade_PDEmp

		'begin_block TerminoValidade_PDEmp
		Me._TerminoValidade_PDEmp_W = Nothing
		'end_block TerminoValidade_PDEmp

		'begin_block DiasTrabDescFolha_PDEmp
		Me._DiasTrabDescFolha_PDEmp_W = Nothing
		'end_block DiasTrabDescFolha_PDEmp

		'begin_block DiasTrabDescAdiant_PDEmp
		Me._DiasTrabDescAdiant_PDEmp_W = Nothing
		'end_block DiasTrabDescAdiant_PDEmp

		'begin_block DiasTrabDescRescisao_PDEmp
		Me._DiasTrabDescRescisao_PDEmp_W = Nothing
		'end_block DiasTrabDescRescisao_PDEmp

		'begin_block CapEstorno_PDEmp
		Me._CapEstorno_PDEmp_W = Nothing
		'end_block CapEstorno_PDEmp

		'begin_block Observacao_PDEmp
		Me._Observacao_PDEmp_W = Nothing
		'end_block Observacao_PDEmp

		'begin_block DataInicio_PDEmp
		Me._DataInicio_PDEmp_W = Nothing
		'end_block DataInicio_PDEmp

		'begin_block DataTermino_PDEmp
		Me._DataTermino_PDEmp_W = Nothing
		'end_block DataTermino_PDEmp

		'begin_block Acao_PDEmp
		Me._Acao_PDEmp_W = Nothing
		'end_block Acao_PDEmp

		'begin_block CodEvento_PDEmp
		Me._CodEvento_PDEmp_W = Nothing
		'end_block CodEvento_PDEmp

		'begin_block Alocacao_PDEmp
		Me._Alocacao_PDEmp_W = Nothing
		'end_block Alocacao_PDEmp

		'begin_block AlocacaoDiasTrabDesc_PDEmp
		Me._AlocacaoDiasTrabDesc_PDEmp_W = Nothing
		'end_block AlocacaoDiasTrabDesc_PDEmp

		'begin_block TipoHistorico_PDEmp
		Me._TipoHistorico_PDEmp_W = Nothing
		'end_block TipoHistorico_PDEmp

		'begin_block IncImp_PDEmp
		Me._IncImp_PDEmp_W = Nothing
		'end_block IncImp_PDEmp

		Me._entity.Query.FlushWhereParameters()
	End Sub

	#End Region

End Class

#End Region

End Class
