' Maps rows of the VwContab_AdiantamentoRubrica view onto an ADO-backed entity with typed access
' to each column, query building and checked writes. Callers add equality filters through Where
' and aggregates through Aggregate. Each clause registers a parameter on the entity's Query the
' first time a column property is read, and keeps it until that clause is reset. LoadAll reads the
' whole view with fixed SQL. AddNew(info), Insert and Alter run ValidaDados before handing off to
' SqlClientEntity, while Delete removes the row through the base and then from the loaded set. The
' insert and update commands are built from the ordered parameter list that CreateParameters
' produces, and GetInfoData and AddNew(info) copy values between the current row and a
' VwContab_AdiantamentoRubricaInfo, using IsColumnNull and SetColumnNull for the nullable columns.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports UAUADODB

Imports Talledex.UAU.DAL
''' <summary>
''' Abstract data-access entity over the VwContab_AdiantamentoRubrica view. Its other parts add
''' typed and text column properties, ADO parameters and column-name constants. Every statement it
''' builds targets QuerySource.
''' </summary>
Public MustInherit Class _VwContab_AdiantamentoRubrica
		Inherits SqlClientEntity

		''' <summary>
		''' Holds one Field slot per column. The typed properties pass each slot to GetField
		''' together with the column name.
		''' </summary>
		Private fields As MyFields = New MyFields

		''' <summary>
		''' The body runs after the implicit call to the SqlClientEntity constructor, so QuerySource
		''' is set before any caller can reach Where, Aggregate, LoadAll or the command builders on
		''' this instance.
		''' </summary>
		Public Sub New()
			' LoadAll, the INSERT and DELETE texts and every where parameter all use QuerySource,
			' so this one string decides which object the generated SQL touches.
			Me.QuerySource = "VwContab_AdiantamentoRubrica"
		End Sub

		''' <summary>
		''' Declared Overloads Overrides so it can stand next to AddNew(info) below. It only calls
		''' the base AddNew and runs no validation.
		''' </summary>
		Public Overloads Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' The SQL text is fixed, so conditions collected through Where or Aggregate never appear
		''' in it; a filtered load has to go through another loading path.
		''' </summary>
		Public Function LoadAll() As Boolean
			' An unfiltered read needs no parameters, so Nothing is passed as the list.
			Dim listaParametros As ListDictionary = Nothing
			' Loads every row of the view with no WHERE and returns the base result. On a large
			' view everything is read into this entity.
			Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
		End Function

		''' <summary>
		''' Hands COM clients an object of column names, because the ColumnNames class is hidden
		''' from COM and its members are constants.
		''' </summary>
		Public Function ColumnNamesCOM() As VwContab_AdiantamentoRubricaColumnNames
			' A Static local in an instance method keeps one wrapper per entity object. It is
			' built on the first call and the same object is returned afterwards.
			Static objColumnNames As VwContab_AdiantamentoRubricaColumnNames
			' Only the first call on a given entity finds the local empty; every later call goes
			' straight to the return.
			If objColumnNames Is Nothing Then
				objColumnNames = New VwContab_AdiantamentoRubricaColumnNames
			End If
			' Every caller on the same entity receives this same object, whose properties only
			' return the ColumnNames constants.
			Return objColumnNames
		End Function

#Region "Where Clause"
		''' <summary>
		''' Collects equality filters for this entity's Query. It is hidden from COM, as are the
		''' other nested helper classes.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class WhereClause

#Region "TearOff's"
			''' <summary>
			''' Each getter here builds a new WhereParameter and registers it on the entity's Query
			''' straight away. Reading the same property twice therefore adds two conditions; the
			''' cached properties of WhereClause are there to avoid that.
			''' </summary>
			<System.Runtime.InteropServices.ComVisible(False)> _
			Public class TearOffWhereParameter

				''' <summary>
				''' The tear-off keeps the clause rather than the entity and reaches Query through
				''' _clause._entity in every getter, so all its parameters land on the entity that
				''' owns the clause.
				''' </summary>
				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
	
		
				Public ReadOnly Property Liquido() As WhereParameter
					Get
						' Equal is the operand given to every column, whether text, date or
						' number.
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Liquido, Parameters.Liquido, WhereParameter.Operand.Equal)
						' Registration happens inside the getter, so merely reading the property
						' changes the query.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						' The object returned is the one just passed to AddWhereParemeter, so a
						' value the caller sets on it afterwards is set on the condition the Query
						' already holds.
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property EmpresaLot() As WhereParameter
					Get
						' EmpresaLot pairs its column constant with the SmallInt parameter from
						' Parameters, so the value compared is a Short.
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot, WhereParameter.Operand.Equal)
						' QuerySource is the view name set in the constructor, so every condition
						' from this tear-off is tied to VwContab_AdiantamentoRubrica.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property EmpresaContab() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property EmpresaPagamento() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property EmpresaProc() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property ObraLot() As WhereParameter
					Get
						' ObraLot's parameter is VarChar of length 5, the same as the other three
						' Obra filters.
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ObraLot, Parameters.ObraLot, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property ObraContab() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ObraContab, Parameters.ObraContab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property ObraPagamento() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property ObraProc() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ObraProc, Parameters.ObraProc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property DataFolha() As WhereParameter
					Get
						' DataFolha uses a DateTime parameter, so Equal matches one exact date and
						' time value, not a whole day.
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataFolha, Parameters.DataFolha, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property TipoFolha() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoFolha, Parameters.TipoFolha, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property Valor() As WhereParameter
					Get
						' Valor is compared through the adDouble parameter, so Equal tests for an
						' exact floating-point match.
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Valor, Parameters.Valor, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property Valor_Pag() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property CAP() As WhereParameter
					Get
						' CAP uses a VarChar parameter of length 30.
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CAP, Parameters.CAP, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property Tipo_PD() As WhereParameter
					Get
						' Tipo_PD's parameter has length 1, so its filter value is a single
						' character.
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property Retencao_PD() As WhereParameter
					Get
						' Retencao_PD is a Bit parameter, so this filter compares a Boolean value.
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property CodProvDesc() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property NumProc() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumProc, Parameters.NumProc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property NumProcPDC() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumProcPDC, Parameters.NumProcPDC, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property Cod_pes() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Cod_pes, Parameters.Cod_pes, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property Nome_pes() As WhereParameter
					Get
						' Nome_pes carries the longest text parameter, VarChar of length 150.
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Nome_pes, Parameters.Nome_pes, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property Reintegrado() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Reintegrado, Parameters.Reintegrado, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property Tipo() As WhereParameter
					Get
						' Tipo uses VarChar of length 36.
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Tipo, Parameters.Tipo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property Ord() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Ord, Parameters.Ord, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property DescCap() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DescCap, Parameters.DescCap, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property DataPgto() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataPgto, Parameters.DataPgto, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property NumCapRH() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumCapRH, Parameters.NumCapRH, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property NumResFer() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumResFer, Parameters.NumResFer, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property DataAnoAqFerias() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property DataRetorno() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataRetorno, Parameters.DataRetorno, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property NumReintegracao() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property DataRescisao() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataRescisao, Parameters.DataRescisao, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter
					Get
						' ContabilizaPagadora_CapEmp is the second Bit column, after Retencao_PD.
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property Tipo_RatRes() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	
				Public ReadOnly Property Complementar_Res() As WhereParameter
					Get
						' Complementar_Res is the last getter and, like the rest, adds a fresh
						' condition on each read.
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property
	

				''' <summary>
				''' Back-reference to the owning clause, used to reach the entity's Query.
				''' </summary>
				Private _clause as WhereClause
			End Class
#End Region	

			''' <summary>
			''' The first read creates and registers the parameter through TearOff. Later reads
			''' return that same object, so the condition is added only once until WhereClauseReset
			''' clears the cache.
			''' </summary>
			Public ReadOnly Property Liquido() As WhereParameter 
				Get
					' Nothing in the cache field signals that Liquido has no condition yet; any
					' other value is returned without touching the Query.
					If _Liquido_W Is Nothing Then
						' Reading TearOff may create the tear-off itself, so this one line can
						' allocate it, build the parameter and register it on the Query.
						_Liquido_W = TearOff.Liquido
					End If
					' Every later read returns this same instance, so values set on it by one
					' caller are seen by the next.
					Return _Liquido_W
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As WhereParameter 
				Get
					If _EmpresaLot_W Is Nothing Then
						' The first read of EmpresaLot registers its condition; a second read of
						' Where.EmpresaLot adds nothing.
						_EmpresaLot_W = TearOff.EmpresaLot
					End If
					Return _EmpresaLot_W
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As WhereParameter 
				Get
					If _EmpresaContab_W Is Nothing Then
						_EmpresaContab_W = TearOff.EmpresaContab
					End If
					Return _EmpresaContab_W
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As WhereParameter 
				Get
					If _EmpresaPagamento_W Is Nothing Then
						_EmpresaPagamento_W = TearOff.EmpresaPagamento
					End If
					Return _EmpresaPagamento_W
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As WhereParameter 
				Get
					If _EmpresaProc_W Is Nothing Then
						_EmpresaProc_W = TearOff.EmpresaProc
					End If
					Return _EmpresaProc_W
				End Get
			End Property

			Public ReadOnly Property ObraLot() As WhereParameter 
				Get
					If _ObraLot_W Is Nothing Then
						_ObraLot_W = TearOff.ObraLot
					End If
					Return _ObraLot_W
				End Get
			End Property

			Public ReadOnly Property ObraContab() As WhereParameter 
				Get
					If _ObraContab_W Is Nothing Then
						_ObraContab_W = TearOff.ObraContab
					End If
					Return _ObraContab_W
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As WhereParameter 
				Get
					If _ObraPagamento_W Is Nothing Then
						_ObraPagamento_W = TearOff.ObraPagamento
					End If
					Return _ObraPagamento_W
				End Get
			End Property

			Public ReadOnly Property ObraProc() As WhereParameter 
				Get
					If _ObraProc_W Is Nothing Then
						_ObraProc_W = TearOff.ObraProc
					End If
					Return _ObraProc_W
				End Get
			End Property

			Public ReadOnly Property DataFolha() As WhereParameter 
				Get
					If _DataFolha_W Is Nothing Then
						' DataFolha follows the same pattern: this TearOff call is the only place
						' its condition is registered until the cache is cleared.
						_DataFolha_W = TearOff.DataFolha
					End If
					Return _DataFolha_W
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As WhereParameter 
				Get
					If _TipoFolha_W Is Nothing Then
						_TipoFolha_W = TearOff.TipoFolha
					End If
					Return _TipoFolha_W
				End Get
			End Property

			''' <summary>
			''' Same caching rule as Liquido. Once Valor has been read, it keeps returning its first
			''' parameter until the reset.
			''' </summary>
			Public ReadOnly Property Valor() As WhereParameter 
				Get
					If _Valor_W Is Nothing Then
						_Valor_W = TearOff.Valor
					End If
					Return _Valor_W
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As WhereParameter 
				Get
					If _Valor_Pag_W Is Nothing Then
						_Valor_Pag_W = TearOff.Valor_Pag
					End If
					Return _Valor_Pag_W
				End Get
			End Property

			Public ReadOnly Property CAP() As WhereParameter 
				Get
					If _CAP_W Is Nothing Then
						' Reading Where.CAP and then Where.TearOff.CAP registers CAP twice, once
						' cached and once not.
						_CAP_W = TearOff.CAP
					End If
					Return _CAP_W
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As WhereParameter 
				Get
					If _Tipo_PD_W Is Nothing Then
						_Tipo_PD_W = TearOff.Tipo_PD
					End If
					Return _Tipo_PD_W
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As WhereParameter 
				Get
					If _Retencao_PD_W Is Nothing Then
						_Retencao_PD_W = TearOff.Retencao_PD
					End If
					Return _Retencao_PD_W
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As WhereParameter 
				Get
					If _CodProvDesc_W Is Nothing Then
						_CodProvDesc_W = TearOff.CodProvDesc
					End If
					Return _CodProvDesc_W
				End Get
			End Property

			Public ReadOnly Property NumProc() As WhereParameter 
				Get
					If _NumProc_W Is Nothing Then
						_NumProc_W = TearOff.NumProc
					End If
					Return _NumProc_W
				End Get
			End Property

			Public ReadOnly Property NumProcPDC() As WhereParameter 
				Get
					If _NumProcPDC_W Is Nothing Then
						_NumProcPDC_W = TearOff.NumProcPDC
					End If
					Return _NumProcPDC_W
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As WhereParameter 
				Get
					If _Cod_pes_W Is Nothing Then
						' Cod_pes is cached in _Cod_pes_W, which WhereClauseReset clears along
						' with the other fields.
						_Cod_pes_W = TearOff.Cod_pes
					End If
					Return _Cod_pes_W
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As WhereParameter 
				Get
					If _Nome_pes_W Is Nothing Then
						_Nome_pes_W = TearOff.Nome_pes
					End If
					Return _Nome_pes_W
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As WhereParameter 
				Get
					If _Reintegrado_W Is Nothing Then
						_Reintegrado_W = TearOff.Reintegrado
					End If
					Return _Reintegrado_W
				End Get
			End Property

			Public ReadOnly Property Tipo() As WhereParameter 
				Get
					If _Tipo_W Is Nothing Then
						' Tipo is cached the same way, and the tear-off getter is reached only
						' while _Tipo_W is Nothing.
						_Tipo_W = TearOff.Tipo
					End If
					Return _Tipo_W
				End Get
			End Property

			Public ReadOnly Property Ord() As WhereParameter 
				Get
					If _Ord_W Is Nothing Then
						_Ord_W = TearOff.Ord
					End If
					Return _Ord_W
				End Get
			End Property

			Public ReadOnly Property DescCap() As WhereParameter 
				Get
					If _DescCap_W Is Nothing Then
						_DescCap_W = TearOff.DescCap
					End If
					Return _DescCap_W
				End Get
			End Property

			Public ReadOnly Property DataPgto() As WhereParameter 
				Get
					If _DataPgto_W Is Nothing Then
						_DataPgto_W = TearOff.DataPgto
					End If
					Return _DataPgto_W
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As WhereParameter 
				Get
					If _NumCapRH_W Is Nothing Then
						_NumCapRH_W = TearOff.NumCapRH
					End If
					Return _NumCapRH_W
				End Get
			End Property

			Public ReadOnly Property NumResFer() As WhereParameter 
				Get
					If _NumResFer_W Is Nothing Then
						_NumResFer_W = TearOff.NumResFer
					End If
					Return _NumResFer_W
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFerias() As WhereParameter 
				Get
					If _DataAnoAqFerias_W Is Nothing Then
						_DataAnoAqFerias_W = TearOff.DataAnoAqFerias
					End If
					Return _DataAnoAqFerias_W
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As WhereParameter 
				Get
					If _DataRetorno_W Is Nothing Then
						_DataRetorno_W = TearOff.DataRetorno
					End If
					Return _DataRetorno_W
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As WhereParameter 
				Get
					If _NumReintegracao_W Is Nothing Then
						_NumReintegracao_W = TearOff.NumReintegracao
					End If
					Return _NumReintegracao_W
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As WhereParameter 
				Get
					If _DataRescisao_W Is Nothing Then
						_DataRescisao_W = TearOff.DataRescisao
					End If
					Return _DataRescisao_W
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter 
				Get
					If _ContabilizaPagadora_CapEmp_W Is Nothing Then
						_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
					End If
					Return _ContabilizaPagadora_CapEmp_W
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As WhereParameter 
				Get
					If _Tipo_RatRes_W Is Nothing Then
						_Tipo_RatRes_W = TearOff.Tipo_RatRes
					End If
					Return _Tipo_RatRes_W
				End Get
			End Property

			Public ReadOnly Property Complementar_Res() As WhereParameter 
				Get
					If _Complementar_Res_W Is Nothing Then
						' Complementar_Res is the last cached where property; each of the 35 has a
						' matching field below and a line in WhereClauseReset.
						_Complementar_Res_W = TearOff.Complementar_Res
					End If
					Return _Complementar_Res_W
				End Get
			End Property

			''' <summary>
			''' Cached parameters backing the properties above. Nothing means that column has no
			''' condition yet.
			''' </summary>
			Private _Liquido_W As WhereParameter = Nothing
			''' <summary>
			''' Between resets, each field holds at most one parameter for its column.
			''' </summary>
			Private _EmpresaLot_W As WhereParameter = Nothing
			Private _EmpresaContab_W As WhereParameter = Nothing
			Private _EmpresaPagamento_W As WhereParameter = Nothing
			Private _EmpresaProc_W As WhereParameter = Nothing
			Private _ObraLot_W As WhereParameter = Nothing
			Private _ObraContab_W As WhereParameter = Nothing
			Private _ObraPagamento_W As WhereParameter = Nothing
			Private _ObraProc_W As WhereParameter = Nothing
			Private _DataFolha_W As WhereParameter = Nothing
			Private _TipoFolha_W As WhereParameter = Nothing
			Private _Valor_W As WhereParameter = Nothing
			Private _Valor_Pag_W As WhereParameter = Nothing
			Private _CAP_W As WhereParameter = Nothing
			Private _Tipo_PD_W As WhereParameter = Nothing
			Private _Retencao_PD_W As WhereParameter = Nothing
			Private _CodProvDesc_W As WhereParameter = Nothing
			Private _NumProc_W As WhereParameter = Nothing
			Private _NumProcPDC_W As WhereParameter = Nothing
			Private _Cod_pes_W As WhereParameter = Nothing
			Private _Nome_pes_W As WhereParameter = Nothing
			Private _Reintegrado_W As WhereParameter = Nothing
			Private _Tipo_W As WhereParameter = Nothing
			Private _Ord_W As WhereParameter = Nothing
			Private _DescCap_W As WhereParameter = Nothing
			Private _DataPgto_W As WhereParameter = Nothing
			Private _NumCapRH_W As WhereParameter = Nothing
			Private _NumResFer_W As WhereParameter = Nothing
			Private _DataAnoAqFerias_W As WhereParameter = Nothing
			Private _DataRetorno_W As WhereParameter = Nothing
			Private _NumReintegracao_W As WhereParameter = Nothing
			Private _DataRescisao_W As WhereParameter = Nothing
			Private _ContabilizaPagadora_CapEmp_W As WhereParameter = Nothing
			Private _Tipo_RatRes_W As WhereParameter = Nothing
			Private _Complementar_Res_W As WhereParameter = Nothing

			''' <summary>
			''' Clears both the cached parameters and the Query's where list. Flushing only the
			''' query would leave the properties handing back objects the query no longer holds.
			''' Clearing only the cache would leave the old conditions in the query.
			''' </summary>
			Public Sub WhereClauseReset()

			' The 35 assignments can run in any order, but all must come before the flush below; a
			' column added to the clause needs a line here or its old parameter keeps being
			' returned.
			_Liquido_W = Nothing
			_EmpresaLot_W = Nothing
			_EmpresaContab_W = Nothing
			_EmpresaPagamento_W = Nothing
			_EmpresaProc_W = Nothing
			_ObraLot_W = Nothing
			_ObraContab_W = Nothing
			_ObraPagamento_W = Nothing
			_ObraProc_W = Nothing
			_DataFolha_W = Nothing
			_TipoFolha_W = Nothing
			_Valor_W = Nothing
			_Valor_Pag_W = Nothing
			_CAP_W = Nothing
			_Tipo_PD_W = Nothing
			_Retencao_PD_W = Nothing
			_CodProvDesc_W = Nothing
			_NumProc_W = Nothing
			_NumProcPDC_W = Nothing
			_Cod_pes_W = Nothing
			_Nome_pes_W = Nothing
			_Reintegrado_W = Nothing
			_Tipo_W = Nothing
			_Ord_W = Nothing
			_DescCap_W = Nothing
			_DataPgto_W = Nothing
			_NumCapRH_W = Nothing
			_NumResFer_W = Nothing
			_DataAnoAqFerias_W = Nothing
			_DataRetorno_W = Nothing
			_NumReintegracao_W = Nothing
			_DataRescisao_W = Nothing
			_ContabilizaPagadora_CapEmp_W = Nothing
			_Tipo_RatRes_W = Nothing
			_Complementar_Res_W = Nothing
				' Runs after the cache is cleared, so the next property read registers a fresh
				' parameter on an empty list.
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
			''' <summary>
			''' Created on first use and kept for the life of this clause, sharing its entity.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					' The tear-off is built once per clause and passed Me, so it shares this
					' clause's _entity.
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					' The same object comes back on every read. It caches no parameters of its own
					' and holds only the back-reference.
					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffWhereParameter
			''' <summary>
			''' The entity whose Query receives every parameter registered through this clause.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				' The Where property passes Me, so this is the owning entity; it is stored once
				' and never replaced.
				Me._entity = entity
			End Sub
		
	
			''' <summary>
			''' Because the field is typed as BusinessEntity, the clause uses only members that type
			''' exposes, here Query and QuerySource.
			''' </summary>
			Private _entity As BusinessEntity
		End Class

		''' <summary>
		''' One WhereClause per entity, created on first access. Conditions accumulate on it across
		''' calls until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				' Lazy creation means an entity that never filters never allocates the clause or
				' its 35 cache fields.
				If _whereClause Is Nothing Then
					_whereClause = new WhereClause(Me)
				End If
	
				' Every access returns the same clause, so Where.Liquido read in two places refers
				' to one cached parameter.
				Return _whereClause
			End Get
		End Property
	
		''' <summary>
		''' Starts as Nothing, and only the Where property assigns it.
		''' </summary>
		Private _whereClause As WhereClause = Nothing					
#End Region	

#Region "Aggregate Clause"
		''' <summary>
		''' Aggregate counterpart of WhereClause, with the same caching and reset rules. Its
		''' parameters go to the Query's aggregate list and carry no operand.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' As with the where tear-off, each getter creates and registers a new AggregateParameter,
		''' so repeated reads add repeated aggregates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			''' <summary>
			''' Stores the aggregate clause so that each getter can reach the entity's Query through
			''' _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Liquido() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Liquido, Parameters.Liquido)
				' Added without QuerySource, unlike the where parameters.
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				' Only the column name and parameter go to the AggregateParameter constructor, so
				' no aggregate function is fixed here; the object returned is the one the Query
				' holds.
				Return parametro
			End Get
		End Property

		Public ReadOnly Property EmpresaLot() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property EmpresaContab() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property EmpresaPagamento() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property EmpresaProc() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ObraLot() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ObraLot, Parameters.ObraLot)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ObraContab() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ObraContab, Parameters.ObraContab)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ObraPagamento() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ObraProc() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc, Parameters.ObraProc)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property DataFolha() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha, Parameters.DataFolha)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property TipoFolha() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoFolha, Parameters.TipoFolha)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Valor() As AggregateParameter
			Get
				' Valor's aggregate uses the adDouble parameter defined in Parameters.
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Valor, Parameters.Valor)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Valor_Pag() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property CAP() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CAP, Parameters.CAP)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Tipo_PD() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Retencao_PD() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property CodProvDesc() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property NumProc() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumProc, Parameters.NumProc)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property NumProcPDC() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumProcPDC, Parameters.NumProcPDC)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Cod_pes() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pes, Parameters.Cod_pes)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Nome_pes() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Nome_pes, Parameters.Nome_pes)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Reintegrado() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Reintegrado, Parameters.Reintegrado)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Tipo() As AggregateParameter
			Get
				' Tipo's aggregate carries the VarChar parameter of length 36.
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Tipo, Parameters.Tipo)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Ord() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Ord, Parameters.Ord)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property DescCap() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DescCap, Parameters.DescCap)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property DataPgto() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto, Parameters.DataPgto)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property NumCapRH() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH, Parameters.NumCapRH)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property NumResFer() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumResFer, Parameters.NumResFer)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFerias() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property DataRetorno() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataRetorno, Parameters.DataRetorno)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property NumReintegracao() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property DataRescisao() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataRescisao, Parameters.DataRescisao)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Tipo_RatRes() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Complementar_Res() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res)
				' Complementar_Res is the last aggregate getter and, like the others, registers a
				' new parameter on every read.
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property


			''' <summary>
			''' Set only by the constructor above, and all 35 getters depend on it.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached like the WhereClause properties: registered on first read and reused afterwards.
		''' </summary>
		Public ReadOnly Property Liquido() As AggregateParameter 
			Get
				' The same Nothing test as the where cache, applied to the aggregate list instead.
				If _Liquido_W Is Nothing Then
					' TearOff here is the aggregate tear-off, so this registers through
					' AddAggregateParameter with no QuerySource.
					_Liquido_W = TearOff.Liquido
				End If
				Return _Liquido_W
			End Get
		End Property

		Public ReadOnly Property EmpresaLot() As AggregateParameter 
			Get
				If _EmpresaLot_W Is Nothing Then
					_EmpresaLot_W = TearOff.EmpresaLot
				End If
				Return _EmpresaLot_W
			End Get
		End Property

		Public ReadOnly Property EmpresaContab() As AggregateParameter 
			Get
				If _EmpresaContab_W Is Nothing Then
					_EmpresaContab_W = TearOff.EmpresaContab
				End If
				Return _EmpresaContab_W
			End Get
		End Property

		Public ReadOnly Property EmpresaPagamento() As AggregateParameter 
			Get
				If _EmpresaPagamento_W Is Nothing Then
					_EmpresaPagamento_W = TearOff.EmpresaPagamento
				End If
				Return _EmpresaPagamento_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc() As AggregateParameter 
			Get
				If _EmpresaProc_W Is Nothing Then
					_EmpresaProc_W = TearOff.EmpresaProc
				End If
				Return _EmpresaProc_W
			End Get
		End Property

		Public ReadOnly Property ObraLot() As AggregateParameter 
			Get
				If _ObraLot_W Is Nothing Then
					_ObraLot_W = TearOff.ObraLot
				End If
				Return _ObraLot_W
			End Get
		End Property

		Public ReadOnly Property ObraContab() As AggregateParameter 
			Get
				If _ObraContab_W Is Nothing Then
					_ObraContab_W = TearOff.ObraContab
				End If
				Return _ObraContab_W
			End Get
		End Property

		Public ReadOnly Property ObraPagamento() As AggregateParameter 
			Get
				If _ObraPagamento_W Is Nothing Then
					_ObraPagamento_W = TearOff.ObraPagamento
				End If
				Return _ObraPagamento_W
			End Get
		End Property

		Public ReadOnly Property ObraProc() As AggregateParameter 
			Get
				If _ObraProc_W Is Nothing Then
					_ObraProc_W = TearOff.ObraProc
				End If
				Return _ObraProc_W
			End Get
		End Property

		Public ReadOnly Property DataFolha() As AggregateParameter 
			Get
				If _DataFolha_W Is Nothing Then
					_DataFolha_W = TearOff.DataFolha
				End If
				Return _DataFolha_W
			End Get
		End Property

		Public ReadOnly Property TipoFolha() As AggregateParameter 
			Get
				If _TipoFolha_W Is Nothing Then
					_TipoFolha_W = TearOff.TipoFolha
				End If
				Return _TipoFolha_W
			End Get
		End Property

		Public ReadOnly Property Valor() As AggregateParameter 
			Get
				If _Valor_W Is Nothing Then
					' Valor's aggregate is registered on the first read and reused afterwards.
					_Valor_W = TearOff.Valor
				End If
				Return _Valor_W
			End Get
		End Property

		Public ReadOnly Property Valor_Pag() As AggregateParameter 
			Get
				If _Valor_Pag_W Is Nothing Then
					_Valor_Pag_W = TearOff.Valor_Pag
				End If
				Return _Valor_Pag_W
			End Get
		End Property

		Public ReadOnly Property CAP() As AggregateParameter 
			Get
				If _CAP_W Is Nothing Then
					_CAP_W = TearOff.CAP
				End If
				Return _CAP_W
			End Get
		End Property

		Public ReadOnly Property Tipo_PD() As AggregateParameter 
			Get
				If _Tipo_PD_W Is Nothing Then
					_Tipo_PD_W = TearOff.Tipo_PD
				End If
				Return _Tipo_PD_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PD() As AggregateParameter 
			Get
				If _Retencao_PD_W Is Nothing Then
					_Retencao_PD_W = TearOff.Retencao_PD
				End If
				Return _Retencao_PD_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc() As AggregateParameter 
			Get
				If _CodProvDesc_W Is Nothing Then
					_CodProvDesc_W = TearOff.CodProvDesc
				End If
				Return _CodProvDesc_W
			End Get
		End Property

		Public ReadOnly Property NumProc() As AggregateParameter 
			Get
				If _NumProc_W Is Nothing Then
					_NumProc_W = TearOff.NumProc
				End If
				Return _NumProc_W
			End Get
		End Property

		Public ReadOnly Property NumProcPDC() As AggregateParameter 
			Get
				If _NumProcPDC_W Is Nothing Then
					_NumProcPDC_W = TearOff.NumProcPDC
				End If
				Return _NumProcPDC_W
			End Get
		End Property

		Public ReadOnly Property Cod_pes() As AggregateParameter 
			Get
				If _Cod_pes_W Is Nothing Then
					_Cod_pes_W = TearOff.Cod_pes
				End If
				Return _Cod_pes_W
			End Get
		End Property

		Public ReadOnly Property Nome_pes() As AggregateParameter 
			Get
				If _Nome_pes_W Is Nothing Then
					_Nome_pes_W = TearOff.Nome_pes
				End If
				Return _Nome_pes_W
			End Get
		End Property

		Public ReadOnly Property Reintegrado() As AggregateParameter 
			Get
				If _Reintegrado_W Is Nothing Then
					_Reintegrado_W = TearOff.Reintegrado
				End If
				Return _Reintegrado_W
			End Get
		End Property

		Public ReadOnly Property Tipo() As AggregateParameter 
			Get
				If _Tipo_W Is Nothing Then
					' Tipo's aggregate cache works the same way.
					_Tipo_W = TearOff.Tipo
				End If
				Return _Tipo_W
			End Get
		End Property

		Public ReadOnly Property Ord() As AggregateParameter 
			Get
				If _Ord_W Is Nothing Then
					_Ord_W = TearOff.Ord
				End If
				Return _Ord_W
			End Get
		End Property

		Public ReadOnly Property DescCap() As AggregateParameter 
			Get
				If _DescCap_W Is Nothing Then
					_DescCap_W = TearOff.DescCap
				End If
				Return _DescCap_W
			End Get
		End Property

		Public ReadOnly Property DataPgto() As AggregateParameter 
			Get
				If _DataPgto_W Is Nothing Then
					_DataPgto_W = TearOff.DataPgto
				End If
				Return _DataPgto_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH() As AggregateParameter 
			Get
				If _NumCapRH_W Is Nothing Then
					_NumCapRH_W = TearOff.NumCapRH
				End If
				Return _NumCapRH_W
			End Get
		End Property

		Public ReadOnly Property NumResFer() As AggregateParameter 
			Get
				If _NumResFer_W Is Nothing Then
					_NumResFer_W = TearOff.NumResFer
				End If
				Return _NumResFer_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFerias() As AggregateParameter 
			Get
				If _DataAnoAqFerias_W Is Nothing Then
					_DataAnoAqFerias_W = TearOff.DataAnoAqFerias
				End If
				Return _DataAnoAqFerias_W
			End Get
		End Property

		Public ReadOnly Property DataRetorno() As AggregateParameter 
			Get
				If _DataRetorno_W Is Nothing Then
					_DataRetorno_W = TearOff.DataRetorno
				End If
				Return _DataRetorno_W
			End Get
		End Property

		Public ReadOnly Property NumReintegracao() As AggregateParameter 
			Get
				If _NumReintegracao_W Is Nothing Then
					_NumReintegracao_W = TearOff.NumReintegracao
				End If
				Return _NumReintegracao_W
			End Get
		End Property

		Public ReadOnly Property DataRescisao() As AggregateParameter 
			Get
				If _DataRescisao_W Is Nothing Then
					_DataRescisao_W = TearOff.DataRescisao
				End If
				Return _DataRescisao_W
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter 
			Get
				If _ContabilizaPagadora_CapEmp_W Is Nothing Then
					_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
				End If
				Return _ContabilizaPagadora_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property Tipo_RatRes() As AggregateParameter 
			Get
				If _Tipo_RatRes_W Is Nothing Then
					_Tipo_RatRes_W = TearOff.Tipo_RatRes
				End If
				Return _Tipo_RatRes_W
			End Get
		End Property

		Public ReadOnly Property Complementar_Res() As AggregateParameter 
			Get
				If _Complementar_Res_W Is Nothing Then
					' Complementar_Res is the last cached aggregate property.
					_Complementar_Res_W = TearOff.Complementar_Res
				End If
				Return _Complementar_Res_W
			End Get
		End Property


			''' <summary>
			''' Nothing means no aggregate has been requested for that column yet.
			''' </summary>
			Private _Liquido_W As AggregateParameter = Nothing
			''' <summary>
			''' These fields share names with the WhereClause fields but belong to AggregateClause,
			''' so clearing one set leaves the other alone.
			''' </summary>
			Private _EmpresaLot_W As AggregateParameter = Nothing
			Private _EmpresaContab_W As AggregateParameter = Nothing
			Private _EmpresaPagamento_W As AggregateParameter = Nothing
			Private _EmpresaProc_W As AggregateParameter = Nothing
			Private _ObraLot_W As AggregateParameter = Nothing
			Private _ObraContab_W As AggregateParameter = Nothing
			Private _ObraPagamento_W As AggregateParameter = Nothing
			Private _ObraProc_W As AggregateParameter = Nothing
			Private _DataFolha_W As AggregateParameter = Nothing
			Private _TipoFolha_W As AggregateParameter = Nothing
			Private _Valor_W As AggregateParameter = Nothing
			Private _Valor_Pag_W As AggregateParameter = Nothing
			Private _CAP_W As AggregateParameter = Nothing
			Private _Tipo_PD_W As AggregateParameter = Nothing
			Private _Retencao_PD_W As AggregateParameter = Nothing
			Private _CodProvDesc_W As AggregateParameter = Nothing
			Private _NumProc_W As AggregateParameter = Nothing
			Private _NumProcPDC_W As AggregateParameter = Nothing
			Private _Cod_pes_W As AggregateParameter = Nothing
			Private _Nome_pes_W As AggregateParameter = Nothing
			Private _Reintegrado_W As AggregateParameter = Nothing
			Private _Tipo_W As AggregateParameter = Nothing
			Private _Ord_W As AggregateParameter = Nothing
			Private _DescCap_W As AggregateParameter = Nothing
			Private _DataPgto_W As AggregateParameter = Nothing
			Private _NumCapRH_W As AggregateParameter = Nothing
			Private _NumResFer_W As AggregateParameter = Nothing
			Private _DataAnoAqFerias_W As AggregateParameter = Nothing
			Private _DataRetorno_W As AggregateParameter = Nothing
			Private _NumReintegracao_W As AggregateParameter = Nothing
			Private _DataRescisao_W As AggregateParameter = Nothing
			Private _ContabilizaPagadora_CapEmp_W As AggregateParameter = Nothing
			Private _Tipo_RatRes_W As AggregateParameter = Nothing
			Private _Complementar_Res_W As AggregateParameter = Nothing

			''' <summary>
			''' Same pairing as WhereClauseReset. The cached parameters and the Query's aggregate
			''' list are cleared together, or later reads would return parameters the query no
			''' longer holds.
			''' </summary>
			Public Sub AggregateClauseReset()

		' All 35 aggregate caches are cleared before the aggregate list is flushed; the where
		' caches and the where list are left alone.
		_Liquido_W = Nothing
		_EmpresaLot_W = Nothing
		_EmpresaContab_W = Nothing
		_EmpresaPagamento_W = Nothing
		_EmpresaProc_W = Nothing
		_ObraLot_W = Nothing
		_ObraContab_W = Nothing
		_ObraPagamento_W = Nothing
		_ObraProc_W = Nothing
		_DataFolha_W = Nothing
		_TipoFolha_W = Nothing
		_Valor_W = Nothing
		_Valor_Pag_W = Nothing
		_CAP_W = Nothing
		_Tipo_PD_W = Nothing
		_Retencao_PD_W = Nothing
		_CodProvDesc_W = Nothing
		_NumProc_W = Nothing
		_NumProcPDC_W = Nothing
		_Cod_pes_W = Nothing
		_Nome_pes_W = Nothing
		_Reintegrado_W = Nothing
		_Tipo_W = Nothing
		_Ord_W = Nothing
		_DescCap_W = Nothing
		_DataPgto_W = Nothing
		_NumCapRH_W = Nothing
		_NumResFer_W = Nothing
		_DataAnoAqFerias_W = Nothing
		_DataRetorno_W = Nothing
		_NumReintegracao_W = Nothing
		_DataRescisao_W = Nothing
		_ContabilizaPagadora_CapEmp_W = Nothing
		_Tipo_RatRes_W = Nothing
		_Complementar_Res_W = Nothing
			' Runs after the cache is cleared, so new aggregates start from an empty list.
			Me._entity.Query.FlushAggregateParameters()

			End Sub
	
			''' <summary>
			''' Lazily created, one per AggregateClause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					' Created once per aggregate clause and passed Me, so it reaches the same
					' entity.
					If _tearOff is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffAggregateParameter

			Public Sub New(ByVal entity As BusinessEntity)
				' The Aggregate property passes Me, so the clause serves the entity that owns it.
				Me._entity = entity
			End Sub
		
	
			''' <summary>
			''' Typed as BusinessEntity, and the aggregate code uses only its Query.
			''' </summary>
			Private _entity As BusinessEntity
		End Class

		''' <summary>
		''' One AggregateClause per entity, created on first access and kept until the entity is
		''' gone.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				' Created on first access, so an entity that never aggregates never allocates this
				' clause.
				If _aggregateClause Is Nothing Then
					_aggregateClause = new AggregateClause(Me)
				End If
	
				Return _aggregateClause
			End Get
		End Property

		''' <summary>
		''' Starts as Nothing, and only the Aggregate property assigns it.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing	
#End Region	

		''' <summary>
		''' Builds a positional INSERT. Column names come from the parameter names with "@" removed,
		''' and one "?" is written per parameter in the same loop. Columns, placeholders and
		''' parameter order therefore always line up.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
			' A new Command is built on each call, and CreateParameters fills it with newly
			' created parameters, so no command or parameter is shared between inserts.
			Dim cmd As Command = New Command()

			Dim colunas As New Text.StringBuilder
			Dim [values] As New Text.StringBuilder

			' A text command whose "?" markers are filled by position from cmd.Parameters, in the
			' order they were appended.
			cmd.CommandType = CommandTypeEnum.adCmdText

			' This call must come before the loop, because the loop reads cmd.Parameters to build
			' the text.
			CreateParameters(cmd)
			Dim nextParameters As Parameter

			' Walks the ADO Parameters collection in append order, which CreateParameters fixes.
			For Each nextParameters In cmd.Parameters
				' Example: "@Liquido" becomes "[Liquido],". Replace drops every "@", so a
				' parameter name must be "@" plus the exact column name.
				colunas.Append("[" & nextParameters.Name.Replace("@", "") & "],")
				' A placeholder carries no name, so binding depends only on its position matching
				' the column written in the same pass.
				[values].Append("?,")
			Next
			
			' ToString(0, Length - 1) cuts off the trailing comma. With the 35 parameters from
			' CreateParameters, the text is "INSERT INTO [VwContab_AdiantamentoRubrica]
			' ([Liquido],...,[Complementar_Res]) VALUES (?,...,?)" with 35 placeholders. An empty
			' parameter list would give a length of -1 and throw.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), [values].ToString(0, [values].Length - 1))

			Return cmd
		End Function

		''' <summary>
		''' The update text comes from GetSQLUpdate over the same parameter list, so it sees the
		''' same columns in the same order as the insert.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command
			' A separate Command from the insert, filled with its own new set of parameters.
			Dim cmd As Command = New Command()
			cmd.CommandType = CommandTypeEnum.adCmdText

			CreateParameters(cmd)

			' GetSQLUpdate receives the whole collection of 35 parameters, not only the columns
			' that changed.
			cmd.CommandText = GetSQLUpdate(cmd.Parameters)

			Return cmd
		End Function	

		''' <summary>
		''' The text starts with what CriaDeclaracaoParametros returns for this command, and the
		''' DELETE is appended after it. GetWherePrimaryKey chooses the row.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command
			Dim whereSQL As New Text.StringBuilder
			Dim cmd As Command = New Command()
			cmd.CommandType = CommandTypeEnum.adCmdText
			' Called while cmd has no parameters appended; the text it returns goes ahead of the
			' DELETE statement.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			' QuerySource is bracketed so the view name is quoted as one identifier, and
			' GetWherePrimaryKey supplies the whole condition after WHERE.
			cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

			Return cmd
		End Function

		''' <summary>
		''' The append order is the column order of the INSERT and the order of its "?"
		''' placeholders, so a column moved here moves in both. Each Parameters property calls
		''' CriaADODBAParameter again on every read rather than returning a stored object.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)
			' Liquido is appended first, so it is the first column and the first "?" in the INSERT
			' text.
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.Liquido)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.EmpresaLot)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.EmpresaContab)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.EmpresaPagamento)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.EmpresaProc)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.ObraLot)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.ObraContab)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.ObraPagamento)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.ObraProc)
			' DataFolha is the tenth parameter, and therefore the tenth column and placeholder.
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.DataFolha)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.TipoFolha)
			' Valor is the twelfth parameter and Valor_Pag the thirteenth; both come from the
			' adDouble overload.
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.Valor)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.Valor_Pag)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.CAP)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.Tipo_PD)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.Retencao_PD)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.CodProvDesc)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.NumProc)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.NumProcPDC)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.Cod_pes)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.Nome_pes)
			' Reintegrado is at position 22, between Nome_pes and Tipo.
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.Reintegrado)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.Tipo)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.Ord)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.DescCap)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.DataPgto)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.NumCapRH)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.NumResFer)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.DataAnoAqFerias)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.DataRetorno)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.NumReintegracao)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.DataRescisao)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.ContabilizaPagadora_CapEmp)
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.Tipo_RatRes)
			' Complementar_Res is appended last, so it is the 35th column and the last
			' placeholder.
			cmd.Parameters.Append(VwContab_AdiantamentoRubrica.Parameters.Complementar_Res)
			
		End Sub
	
#Region "MoveTo"
		''' <summary>
		''' Moves to a zero-based row by rewinding and stepping forward, so the cost grows with
		''' Index. Example: Index 3 rewinds and calls MoveNext three times.
		''' </summary>
		Public Overloads Sub Item(ByVal Index As Integer)
			Dim i As Integer
			' An Index at or past RowCount steps through every row and leaves the cursor on the
			' last row, rather than raising an error.
			If Index >= Me.RowCount Then
				' Rewinding first makes the number of steps independent of where the cursor was.
				Me.Rewind()

				' The loop runs RowCount - 1 times. With RowCount 5 it takes i = 0 to 3, four
				' MoveNext calls, and ends on the fifth and last row. With RowCount 0 the range 0
				' To -2 is empty, so only the rewind runs.
				For i = 0 To Me.RowCount - 2
					Me.MoveNext()
				Next

				' Returning here keeps the later branches from running for an out-of-range Index.
				Return
			End If

			' Zero and negative values both land on the first row.
			If Index <= 0 Then
				' Example: Index -2 rewinds and stops, the same as Index 0.
				Me.Rewind()
				Return
			End If

			Me.Rewind()
			' The upper bound Index - 1 makes exactly Index steps: Index 2 runs i = 0 and 1 and
			' reaches the third row.
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End Sub
#End Region

		''' <summary>
		''' Runs the not-null check. Throw without an argument keeps the original stack trace.
		''' </summary>
		Private Sub ValidaDados(ByVal objVwContab_AdiantamentoRubricaInfo as VwContab_AdiantamentoRubricaInfo)
			' The Try only rethrows, so any exception from ValidaDadosNotNull reaches the caller
			' as it was raised.
			Try
				
				'chama metodo de validação de campos Not Null
				ValidaDadosNotNull(objVwContab_AdiantamentoRubricaInfo)
				
			Catch ex As Exception
				Throw
			End Try		
		End Sub
		
		
		''' <summary>
		''' Gathers the name of every missing required field before throwing, so one exception
		''' reports them all. Example: with ObraLot and CAP missing, the text passed is
		''' "ObraLot,CAP," including the trailing comma.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objVwContab_AdiantamentoRubricaInfo as VwContab_AdiantamentoRubricaInfo)
		
			' Names are appended in check order (ObraLot, DataFolha, TipoFolha, CAP, Tipo_PD,
			' Tipo), so the message lists them in that order.
			Dim erro As String = ""
			
			Try
    			
				' String fields are tested with Is Nothing only, so an empty string passes.
				If objVwContab_AdiantamentoRubricaInfo.ObraLot Is Nothing Then
					' Only Nothing counts as missing for ObraLot, which AddNew(info) later copies
					' onto the row without a null check.
					erro += "ObraLot,"
				End If
    			
				' DataFolha is a DateTime and cannot be Nothing, so it is compared with a fixed
				' literal instead.
				If objVwContab_AdiantamentoRubricaInfo.DataFolha = "#12:00:00 AM#" Then
					' DataFolha is checked second, so with only DataFolha and Tipo missing the
					' text is "DataFolha,Tipo,".
					erro += "DataFolha,"
				End If
    			
				' TipoFolha, like the other string fields, fails only when it is Nothing.
				If objVwContab_AdiantamentoRubricaInfo.TipoFolha Is Nothing Then
					erro += "TipoFolha,"
				End If
    			
				If objVwContab_AdiantamentoRubricaInfo.CAP Is Nothing Then
					erro += "CAP,"
				End If
    			
				' Tipo_PD must be present even though its parameter holds a single character.
				If objVwContab_AdiantamentoRubricaInfo.Tipo_PD Is Nothing Then
					erro += "Tipo_PD,"
				End If
    			
				' Tipo is the last check, so when it is missing its name ends the list.
				If objVwContab_AdiantamentoRubricaInfo.Tipo Is Nothing Then
					erro += "Tipo,"
				End If
    			
				' Nothing is thrown when all six required fields are present: ObraLot, DataFolha,
				' TipoFolha, CAP, Tipo_PD and Tipo.
				If erro <> "" Then
					' The first argument is an empty string and the second is the list of names;
					' the Catch below rethrows this exception unchanged.
					Throw New ExceptionValoresInvalidos("", erro)
				End If
    			
			Catch ex As Exception
				Throw
			End Try
			
		End Sub

        ''' <summary>
        ''' Validates first, so invalid info leaves the row set untouched. It then reuses the row
        ''' with the same primary key, or adds a new one, and copies every column from the info onto
        ''' it.
        ''' </summary>
        Public Overloads Sub AddNew(ByVal objVwContab_AdiantamentoRubricaInfo as VwContab_AdiantamentoRubricaInfo)
			
			' Validation, search and copy all sit inside one Try whose Catch only rethrows.
			Try
				
				'chama metodo de validação de campos
				ValidaDados(objVwContab_AdiantamentoRubricaInfo)
				
				'Verificar se a chave primaria já exite para fazer somente o update	
				'e não um insert 
				If Me.RowCount <> 0 Then
					' When a matching row is found, the cursor stays on it and the assignments
					' below overwrite it, which turns this call into an update.
					Me.FindByPrimaryKey(objVwContab_AdiantamentoRubricaInfo)
					'se não existe um registro então adiciona
					If Me.DefaultView.EOF = True Then
						' MyBase.AddNew is used rather than Me.AddNew, so an override of the
						' no-argument AddNew in a subclass is bypassed here.
						MyBase.AddNew()
					End If
				Else
					' An empty set cannot hold a match, so a row is added without searching.
					MyBase.AddNew()
				End If
    			
				' Columns without an IsColumnNull check are copied directly. Only the nullable
				' columns below keep a null as null.
				Liquido = objVwContab_AdiantamentoRubricaInfo.Liquido
				' Liquido and EmpresaLot are copied as plain values, with no IsColumnNull test.
				EmpresaLot = objVwContab_AdiantamentoRubricaInfo.EmpresaLot
			' A null in the info becomes SetColumnNull on this row instead of a copied default
			' value.
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().EmpresaContab) Then
				' The column name comes from the info's ColumnNames(), which must name the same
				' column on this entity.
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().EmpresaContab)
			Else
				EmpresaContab = objVwContab_AdiantamentoRubricaInfo.EmpresaContab
			End If
    			
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().EmpresaPagamento) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().EmpresaPagamento)
			Else
				EmpresaPagamento = objVwContab_AdiantamentoRubricaInfo.EmpresaPagamento
			End If
    			
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().EmpresaProc) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().EmpresaProc)
			Else
				EmpresaProc = objVwContab_AdiantamentoRubricaInfo.EmpresaProc
			End If
    			
				' ObraLot passed ValidaDadosNotNull, so it is not Nothing when copied here.
				ObraLot = objVwContab_AdiantamentoRubricaInfo.ObraLot
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().ObraContab) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().ObraContab)
			Else
				ObraContab = objVwContab_AdiantamentoRubricaInfo.ObraContab
			End If
    			
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().ObraPagamento) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().ObraPagamento)
			Else
				ObraPagamento = objVwContab_AdiantamentoRubricaInfo.ObraPagamento
			End If
    			
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().ObraProc) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().ObraProc)
			Else
				ObraProc = objVwContab_AdiantamentoRubricaInfo.ObraProc
			End If
    			
			' DataFolha and TipoFolha are required by ValidaDadosNotNull and are copied without a
			' null check.
			DataFolha = objVwContab_AdiantamentoRubricaInfo.DataFolha
			' TipoFolha is also required and is copied as it stands.
			TipoFolha = objVwContab_AdiantamentoRubricaInfo.TipoFolha
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().Valor) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().Valor)
			Else
				' Valor is copied only when the info holds a value; otherwise the row's Valor is
				' set to null.
				Valor = objVwContab_AdiantamentoRubricaInfo.Valor
			End If
    			
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().Valor_Pag) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().Valor_Pag)
			Else
				Valor_Pag = objVwContab_AdiantamentoRubricaInfo.Valor_Pag
			End If
    			
				' CAP and Tipo_PD are required. Retencao_PD and CodProvDesc are copied as they
				' stand.
				CAP = objVwContab_AdiantamentoRubricaInfo.CAP
				Tipo_PD = objVwContab_AdiantamentoRubricaInfo.Tipo_PD
				' Retencao_PD is a Boolean copied without a null test, so the row receives
				' whatever the info holds.
				Retencao_PD = objVwContab_AdiantamentoRubricaInfo.Retencao_PD
				CodProvDesc = objVwContab_AdiantamentoRubricaInfo.CodProvDesc
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().NumProc) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().NumProc)
			Else
				NumProc = objVwContab_AdiantamentoRubricaInfo.NumProc
			End If
    			
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().NumProcPDC) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().NumProcPDC)
			Else
				NumProcPDC = objVwContab_AdiantamentoRubricaInfo.NumProcPDC
			End If
    			
				' Cod_pes is copied without a null test, unlike its neighbours NumProcPDC and
				' Nome_pes.
				Cod_pes = objVwContab_AdiantamentoRubricaInfo.Cod_pes
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().Nome_pes) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().Nome_pes)
			Else
				Nome_pes = objVwContab_AdiantamentoRubricaInfo.Nome_pes
			End If
    			
				' Tipo is required. Reintegrado and Ord are copied as they stand.
				Reintegrado = objVwContab_AdiantamentoRubricaInfo.Reintegrado
				' Tipo passed validation, so the copied value is not Nothing.
				Tipo = objVwContab_AdiantamentoRubricaInfo.Tipo
				Ord = objVwContab_AdiantamentoRubricaInfo.Ord
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().DescCap) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().DescCap)
			Else
				DescCap = objVwContab_AdiantamentoRubricaInfo.DescCap
			End If
    			
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().DataPgto) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().DataPgto)
			Else
				DataPgto = objVwContab_AdiantamentoRubricaInfo.DataPgto
			End If
    			
				' NumCapRH and NumResFer are copied directly, while DataAnoAqFerias next keeps
				' nulls.
				NumCapRH = objVwContab_AdiantamentoRubricaInfo.NumCapRH
				NumResFer = objVwContab_AdiantamentoRubricaInfo.NumResFer
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().DataAnoAqFerias) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().DataAnoAqFerias)
			Else
				DataAnoAqFerias = objVwContab_AdiantamentoRubricaInfo.DataAnoAqFerias
			End If
    			
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().DataRetorno) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().DataRetorno)
			Else
				DataRetorno = objVwContab_AdiantamentoRubricaInfo.DataRetorno
			End If
    			
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().NumReintegracao) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().NumReintegracao)
			Else
				NumReintegracao = objVwContab_AdiantamentoRubricaInfo.NumReintegracao
			End If
    			
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().DataRescisao) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().DataRescisao)
			Else
				DataRescisao = objVwContab_AdiantamentoRubricaInfo.DataRescisao
			End If
    			
				' ContabilizaPagadora_CapEmp, the second Boolean, is copied directly like
				' Retencao_PD.
				ContabilizaPagadora_CapEmp = objVwContab_AdiantamentoRubricaInfo.ContabilizaPagadora_CapEmp
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().Tipo_RatRes) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().Tipo_RatRes)
			Else
				Tipo_RatRes = objVwContab_AdiantamentoRubricaInfo.Tipo_RatRes
			End If
    			
			If objVwContab_AdiantamentoRubricaInfo.IsColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().Complementar_Res) Then
				SetColumnNull(objVwContab_AdiantamentoRubricaInfo.ColumnNames().Complementar_Res)
			Else
				' Complementar_Res is the last column copied; after it the row holds every column
				' from the info.
				Complementar_Res = objVwContab_AdiantamentoRubricaInfo.Complementar_Res
			End If
    			
			Catch ex As Exception
				' Rethrows without wrapping, so a validation failure reaches the caller as
				' ExceptionValoresInvalidos.
				Throw
			End Try
			
		End Sub

		''' <summary>
		''' Validates before the base Insert, so a missing required field raises
		''' ExceptionValoresInvalidos before this method writes anything.
		''' </summary>
		Public Overloads Sub Insert(ByVal objVwContab_AdiantamentoRubricaInfo as VwContab_AdiantamentoRubricaInfo)
			
			Try
				
				'chama metodo de validação de campos
				ValidaDados(objVwContab_AdiantamentoRubricaInfo)
    			
				' The base Insert receives the same info object that was validated.
				MyBase.Insert(objVwContab_AdiantamentoRubricaInfo)
    			
			Catch ex As Exception
				Throw
			End Try
		End Sub
		
        ''' <summary>
        ''' Same validation ahead of the base Alter.
        ''' </summary>
        Public Sub Alter(ByVal objVwContab_AdiantamentoRubricaInfo as VwContab_AdiantamentoRubricaInfo)
			
			Try
				
				'chama metodo de validação de campos
				ValidaDados(objVwContab_AdiantamentoRubricaInfo)
    			
				' Reached only when ValidaDados returns, so the base Alter gets the validated
				' info.
				MyBase.Alter(objVwContab_AdiantamentoRubricaInfo)
    			
			Catch ex As Exception
				Throw
			End Try
			
		End Sub
		
		''' <summary>
		''' Passes a snapshot of the current row (GetInfoData) to Delete(info).
		''' </summary>
		Public Overloads Sub Delete()
			Try			
				' When there is no current row, this info holds default values, and those are what
				' Delete receives.
				Dim objVwContab_AdiantamentoRubricaInfo As VwContab_AdiantamentoRubricaInfo = GetInfoData()
    			
				' Calls the overload below, so both the base delete and the local row removal run.
				Delete(objVwContab_AdiantamentoRubricaInfo)                               
    			
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Calls the base Delete, then also removes the matching row from the locally loaded set.
		''' </summary>
		Public Overloads Sub Delete(ByVal objVwContab_AdiantamentoRubricaInfo as VwContab_AdiantamentoRubricaInfo)
			Dim objVwContab_AdiantamentoRubrica As New VwContab_AdiantamentoRubrica
    			
			Try                
				' The base delete runs first, before the loaded rows are searched; if it throws,
				' this method leaves the local set untouched.
				MyBase.Delete(objVwContab_AdiantamentoRubricaInfo)
    			
				'Verificar se veio sua ultima instrucao , isto eh, um 'FIND'			
				'Caso positivo sera' verificada a existencia do mesmo. Se existente sera' o mesmo deletado
				'Com isto garantimos a sua existencia antes do delete
				If Not Me.RowCount = 0 Then						
					' Saves the cursor and filter because FindByPrimaryKey repositions the cursor.
					Me.ArmazenarPosicaoEFiltro()
					Dim objInfo As VwContab_AdiantamentoRubricaInfo = objVwContab_AdiantamentoRubricaInfo
					' FindByPrimaryKey is given the info passed in, whose key names the row.
					Me.FindByPrimaryKey(objInfo)
    							
					' EOF means no matching row is loaded, so nothing is removed locally.
					If Not Me.DefaultView.EOF Then
						' Deletes the row that FindByPrimaryKey has just moved to.
						Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
						' adAffectCurrent limits the delete and AcceptChanges to the current row,
						' so other pending changes in the set are left alone.
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
					End If				
					' Puts back the position and filter saved above.
					Me.RestaurarPosicaoFiltro()                    
				End If
			Catch ex As Exception				
				Throw
			End Try
		End Sub

		''' <summary>
		''' Copies the current row into a new info object and returns it.
		''' </summary>
		Public Function GetInfoData() as VwContab_AdiantamentoRubricaInfo
			Dim objVwContab_AdiantamentoRubricaInfo as new VwContab_AdiantamentoRubricaInfo
    		
			' The test fails when EOF or BOF is set, that is, when there is no current row. The
			' info is then returned with its default values.
			If not Me.DefaultView.EOF = True AndAlso not Me.DefaultView.BOF = True Then
				' Liquido and EmpresaLot are copied without a null test.
				objVwContab_AdiantamentoRubricaInfo.Liquido = Liquido
				objVwContab_AdiantamentoRubricaInfo.EmpresaLot = EmpresaLot
			' For a null column the info property is left unset.
			If Not IsColumnNull("EmpresaContab") Then
				objVwContab_AdiantamentoRubricaInfo.EmpresaContab = EmpresaContab
			End If
    		
			If Not IsColumnNull("EmpresaPagamento") Then
				objVwContab_AdiantamentoRubricaInfo.EmpresaPagamento = EmpresaPagamento
			End If
    		
			If Not IsColumnNull("EmpresaProc") Then
				objVwContab_AdiantamentoRubricaInfo.EmpresaProc = EmpresaProc
			End If
    		
				' ObraLot is read with no null test, so a null row value arrives as whatever
				' ObraLot returns for it.
				objVwContab_AdiantamentoRubricaInfo.ObraLot = ObraLot
			If Not IsColumnNull("ObraContab") Then
				objVwContab_AdiantamentoRubricaInfo.ObraContab = ObraContab
			End If
    		
			If Not IsColumnNull("ObraPagamento") Then
				objVwContab_AdiantamentoRubricaInfo.ObraPagamento = ObraPagamento
			End If
    		
			If Not IsColumnNull("ObraProc") Then
				objVwContab_AdiantamentoRubricaInfo.ObraProc = ObraProc
			End If
    		
				' Columns without a null check are read straight from the typed getters.
				objVwContab_AdiantamentoRubricaInfo.DataFolha = DataFolha
				objVwContab_AdiantamentoRubricaInfo.TipoFolha = TipoFolha
			If Not IsColumnNull("Valor") Then
				objVwContab_AdiantamentoRubricaInfo.Valor = Valor
			End If
    		
			If Not IsColumnNull("Valor_Pag") Then
				objVwContab_AdiantamentoRubricaInfo.Valor_Pag = Valor_Pag
			End If
    		
				' CAP, Tipo_PD, Retencao_PD and CodProvDesc are copied straight from the row.
				objVwContab_AdiantamentoRubricaInfo.CAP = CAP
				objVwContab_AdiantamentoRubricaInfo.Tipo_PD = Tipo_PD
				objVwContab_AdiantamentoRubricaInfo.Retencao_PD = Retencao_PD
				objVwContab_AdiantamentoRubricaInfo.CodProvDesc = CodProvDesc
			If Not IsColumnNull("NumProc") Then
				objVwContab_AdiantamentoRubricaInfo.NumProc = NumProc
			End If
    		
			If Not IsColumnNull("NumProcPDC") Then
				objVwContab_AdiantamentoRubricaInfo.NumProcPDC = NumProcPDC
			End If
    		
				objVwContab_AdiantamentoRubricaInfo.Cod_pes = Cod_pes
			If Not IsColumnNull("Nome_pes") Then
				objVwContab_AdiantamentoRubricaInfo.Nome_pes = Nome_pes
			End If
    		
				' Reintegrado, Tipo and Ord are read directly, matching the way AddNew(info)
				' writes them.
				objVwContab_AdiantamentoRubricaInfo.Reintegrado = Reintegrado
				objVwContab_AdiantamentoRubricaInfo.Tipo = Tipo
				objVwContab_AdiantamentoRubricaInfo.Ord = Ord
			If Not IsColumnNull("DescCap") Then
				objVwContab_AdiantamentoRubricaInfo.DescCap = DescCap
			End If
    		
			If Not IsColumnNull("DataPgto") Then
				objVwContab_AdiantamentoRubricaInfo.DataPgto = DataPgto
			End If
    		
				' NumCapRH and NumResFer are read without a null test, while DataAnoAqFerias after
				' them is guarded.
				objVwContab_AdiantamentoRubricaInfo.NumCapRH = NumCapRH
				objVwContab_AdiantamentoRubricaInfo.NumResFer = NumResFer
			If Not IsColumnNull("DataAnoAqFerias") Then
				objVwContab_AdiantamentoRubricaInfo.DataAnoAqFerias = DataAnoAqFerias
			End If
    		
			If Not IsColumnNull("DataRetorno") Then
				objVwContab_AdiantamentoRubricaInfo.DataRetorno = DataRetorno
			End If
    		
			If Not IsColumnNull("NumReintegracao") Then
				objVwContab_AdiantamentoRubricaInfo.NumReintegracao = NumReintegracao
			End If
    		
			If Not IsColumnNull("DataRescisao") Then
				objVwContab_AdiantamentoRubricaInfo.DataRescisao = DataRescisao
			End If
    		
				' ContabilizaPagadora_CapEmp is read directly, like Retencao_PD.
				objVwContab_AdiantamentoRubricaInfo.ContabilizaPagadora_CapEmp = ContabilizaPagadora_CapEmp
			If Not IsColumnNull("Tipo_RatRes") Then
				objVwContab_AdiantamentoRubricaInfo.Tipo_RatRes = Tipo_RatRes
			End If
    		
			If Not IsColumnNull("Complementar_Res") Then
				objVwContab_AdiantamentoRubricaInfo.Complementar_Res = Complementar_Res
			End If
    		
			End If

			' Each call returns a new info object with values copied out of the row, so it is not
			' tied to the cursor afterwards.
			Return objVwContab_AdiantamentoRubricaInfo
		End Function
		
	End Class
