' Builds aggregate parameters for the columns of a sales history entity and registers each one
' with that entity's query. TearOffAggregateParameter creates and registers a new
' AggregateParameter on every property read. The AggregateClause properties read the same-named
' TearOff member once and keep the result in a per-column field, so later reads hand back that
' object. AggregateClauseReset clears those fields and then flushes the query's aggregate list, so
' the cache and the query start over together. Mixing tear-off reads with cached reads for one
' column can leave more than one parameter for it until that reset runs.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaHist
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

#Region "Teaoff"
	<System.Runtime.InteropServices.ComVisible(false)> _
	Partial Public Class TearOffAggregateParameter

		''' <summary>
		''' Stores the clause so every property here can reach the entity's query through it. A
		''' Nothing clause is not rejected here; the first property read then fails with a
		''' NullReferenceException.
		''' </summary>
		Public Sub New(ByVal clause As AggregateClause)
			' Only a reference to the clause is stored, since AggregateClause is a class. A later
			' flush of that clause's entity query therefore also affects what reads through this
			' object have registered.
			Me._clause = clause
		End Sub
	
	''' <summary>
	''' Nothing in this class is cached. Every read builds a new AggregateParameter and adds it to
	''' the query right away. Reading Empresa_vhist twice therefore registers two parameters for the
	''' same column. To get one parameter per column, use the caching properties of AggregateClause
	''' instead.
	''' </summary>
	Public ReadOnly Property Empresa_vhist() As AggregateParameter
		Get
			' The column name string and the matching Parameters entry are passed as a pair. When
			' a column is added or renamed, keep both in step, because the string is written out
			' literally in each property.
			Dim where As AggregateParameter = New AggregateParameter("Empresa_vhist", Parameters.Empresa_vhist)
			' Registration happens on every read, before the parameter is returned. Reading the
			' property without using the result still adds an entry to the query.
			Me._clause._entity.Query.AddAggregateParameter(where)
			' The caller gets the same instance that was passed to AddAggregateParameter, not a
			' second object built only for the return.
			Return where
		End Get
	End Property

	''' <summary>
	''' Same pattern as Empresa_vhist: no field and no Nothing check, so every read is one more
	''' registration for Obra_vhist.
	''' </summary>
	Public ReadOnly Property Obra_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Obra_vhist", Parameters.Obra_vhist)
			' Query is looked up through _clause._entity on every read rather than kept in a
			' field. Each registration goes to whatever Query returns at the moment of the read.
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Reading this after a cached AggregateClause property has already registered the same column
	''' adds a second entry. The tear-off never looks at the clause's cached fields.
	''' </summary>
	Public ReadOnly Property NumVend_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("NumVend_vhist", Parameters.NumVend_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Num_vhist and NumVend_vhist differ only in the middle of the name. The string literal must
	''' match its column exactly, because nothing here checks it against the Parameters member
	''' passed beside it.
	''' </summary>
	Public ReadOnly Property Num_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Num_vhist", Parameters.Num_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' The getter passes the same two kinds of argument for every column, a name string and a
	''' Parameters member. Nothing here varies by the column's kind of data.
	''' </summary>
	Public ReadOnly Property UsrCad_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("UsrCad_vhist", Parameters.UsrCad_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataCad_vhist", Parameters.DataCad_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Example: a loop that reads TipoMnt_vhist five times to apply five aggregate settings
	''' registers five separate parameters. Read it once into a local and work on that instead.
	''' </summary>
	Public ReadOnly Property TipoMnt_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("TipoMnt_vhist", Parameters.TipoMnt_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' NumNovaVend_vhist and NumVend_vhist are separate columns. Reading one never registers the
	''' other.
	''' </summary>
	Public ReadOnly Property NumNovaVend_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("NumNovaVend_vhist", Parameters.NumNovaVend_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Because each read changes the query, evaluating this property in a debugger watch or a log
	''' line also adds a Juros_vhist parameter. Keep such reads out of diagnostic code.
	''' </summary>
	Public ReadOnly Property Juros_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Juros_vhist", Parameters.Juros_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Multa_vhist() As AggregateParameter
		Get
			' Multa_vhist, like Juros_vhist above it, registers on each read. Two reads in one
			' expression give two entries.
			Dim where As AggregateParameter = New AggregateParameter("Multa_vhist", Parameters.Multa_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Columns that share a prefix, such as CarenciaAtraso_vhist here and
	''' CarenciaAtrasoCorrecao_vhist further down, are independent properties. Each read registers
	''' only its own column.
	''' </summary>
	Public ReadOnly Property CarenciaAtraso_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CarenciaAtraso_vhist", Parameters.CarenciaAtraso_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property RetroagirIdx_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("RetroagirIdx_vhist", Parameters.RetroagirIdx_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataBaseResiduo_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataBaseResiduo_vhist", Parameters.DataBaseResiduo_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' JurContrato_vhist and Juros_vhist name different columns even though both start with Jur.
	''' Keep the literal and the Parameters member paired to the same one.
	''' </summary>
	Public ReadOnly Property JurContrato_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("JurContrato_vhist", Parameters.JurContrato_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property GerarResiduo_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("GerarResiduo_vhist", Parameters.GerarResiduo_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ReajusteAnual_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ReajusteAnual_vhist", Parameters.ReajusteAnual_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CorrecaoProRata_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CorrecaoProRata_vhist", Parameters.CorrecaoProRata_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CorrecaoAtr_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CorrecaoAtr_vhist", Parameters.CorrecaoAtr_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' The parameter is created before it is registered, so if AddAggregateParameter throws, the
	''' query gains nothing and no object is returned.
	''' </summary>
	Public ReadOnly Property AniversarioContr_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("AniversarioContr_vhist", Parameters.AniversarioContr_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property PlanoIndexador_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("PlanoIndexador_vhist", Parameters.PlanoIndexador_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' The longer CarenciaAtrasoCorrecao_vhist name is repeated in full in both arguments. A rename
	''' must change both the string and the Parameters member.
	''' </summary>
	Public ReadOnly Property CarenciaAtrasoCorrecao_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CarenciaAtrasoCorrecao_vhist", Parameters.CarenciaAtrasoCorrecao_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property AntecipaCorrecao_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("AntecipaCorrecao_vhist", Parameters.AntecipaCorrecao_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Last tear-off property. Its field, _CobrarJurosRecPosChave_vhist_W, is also the last of the
	''' matching block at the top of AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property CobrarJurosRecPosChave_vhist() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CobrarJurosRecPosChave_vhist", Parameters.CobrarJurosRecPosChave_vhist)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


			''' <summary>
			''' Set in the constructor. Every tear-off property reaches the entity's query through
			''' this field.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' This is the cached form of the tear-off property. The first read creates and registers
		''' the parameter, and later reads return the same object without adding to the query again.
		''' For example, reading DiaRepasse_vhist three times leaves one DiaRepasse_vhist parameter
		''' in the query, not three.
		''' </summary>
		Public ReadOnly Property DiaRepasse_vhist() As AggregateParameter 
			Get
				' This Nothing check is the whole cache. Once AggregateClauseReset clears the
				' field, the check passes again, so the next read registers a new parameter with
				' the emptied query.
				If _DiaRepasse_vhist_W Is Nothing Then
					' The TearOff read is the only place this getter touches the query. That
					' happens just when the field is Nothing, so one fill of the cache means one
					' registration, however many reads follow.
					_DiaRepasse_vhist_W = TearOff.DiaRepasse_vhist
				End If
				' The cached object is returned as is. It stays part of the query only as long as
				' the query's aggregate list is not emptied without this field also being cleared.
				Return _DiaRepasse_vhist_W
			End Get
		End Property

		''' <summary>
		''' Each cached property repeats the three steps of DiaRepasse_vhist. Only the field and the
		''' TearOff member change, and both must name the same column, or the property returns
		''' another column's parameter.
		''' </summary>
		Public ReadOnly Property ValProvisaoCurto_vhist() As AggregateParameter 
			Get
				If _ValProvisaoCurto_vhist_W Is Nothing Then
					_ValProvisaoCurto_vhist_W = TearOff.ValProvisaoCurto_vhist
				End If
				Return _ValProvisaoCurto_vhist_W
			End Get
		End Property

		''' <summary>
		''' Curto and Longo are separate columns with separate fields. Filling the
		''' ValProvisaoCurto_vhist cache does not fill this one.
		''' </summary>
		Public ReadOnly Property ValProvisaoLongo_vhist() As AggregateParameter 
			Get
				If _ValProvisaoLongo_vhist_W Is Nothing Then
					_ValProvisaoLongo_vhist_W = TearOff.ValProvisaoLongo_vhist
				End If
				Return _ValProvisaoLongo_vhist_W
			End Get
		End Property

		Public ReadOnly Property CapProvisaoCurto_vhist() As AggregateParameter 
			Get
				If _CapProvisaoCurto_vhist_W Is Nothing Then
					_CapProvisaoCurto_vhist_W = TearOff.CapProvisaoCurto_vhist
				End If
				Return _CapProvisaoCurto_vhist_W
			End Get
		End Property

		Public ReadOnly Property CapProvisaoLongo_vhist() As AggregateParameter 
			Get
				If _CapProvisaoLongo_vhist_W Is Nothing Then
					_CapProvisaoLongo_vhist_W = TearOff.CapProvisaoLongo_vhist
				End If
				Return _CapProvisaoLongo_vhist_W
			End Get
		End Property

		''' <summary>
		''' Example: reading DataIniContrato_vhist twice and DataFimContrato_vhist once leaves two
		''' parameters in the query, one for each column.
		''' </summary>
		Public ReadOnly Property DataIniContrato_vhist() As AggregateParameter 
			Get
				If _DataIniContrato_vhist_W Is Nothing Then
					_DataIniContrato_vhist_W = TearOff.DataIniContrato_vhist
				End If
				Return _DataIniContrato_vhist_W
			End Get
		End Property

		Public ReadOnly Property DataFimContrato_vhist() As AggregateParameter 
			Get
				If _DataFimContrato_vhist_W Is Nothing Then
					_DataFimContrato_vhist_W = TearOff.DataFimContrato_vhist
				End If
				Return _DataFimContrato_vhist_W
			End Get
		End Property

		''' <summary>
		''' The cache is per clause, because the field belongs to this AggregateClause instance.
		''' Another clause keeps its own TipoFianca_vhist field and registers with its own entity's
		''' query.
		''' </summary>
		Public ReadOnly Property TipoFianca_vhist() As AggregateParameter 
			Get
				If _TipoFianca_vhist_W Is Nothing Then
					_TipoFianca_vhist_W = TearOff.TipoFianca_vhist
				End If
				Return _TipoFianca_vhist_W
			End Get
		End Property

		''' <summary>
		''' Txt1, Txt2 and Txt3 each have their own field. Pointing two of these properties at one
		''' field would make the second read return the first column's parameter without registering
		''' its own.
		''' </summary>
		Public ReadOnly Property Txt1Fianca_vhist() As AggregateParameter 
			Get
				If _Txt1Fianca_vhist_W Is Nothing Then
					_Txt1Fianca_vhist_W = TearOff.Txt1Fianca_vhist
				End If
				Return _Txt1Fianca_vhist_W
			End Get
		End Property

		Public ReadOnly Property Txt2Fianca_vhist() As AggregateParameter 
			Get
				If _Txt2Fianca_vhist_W Is Nothing Then
					_Txt2Fianca_vhist_W = TearOff.Txt2Fianca_vhist
				End If
				Return _Txt2Fianca_vhist_W
			End Get
		End Property

		Public ReadOnly Property Txt3Fianca_vhist() As AggregateParameter 
			Get
				If _Txt3Fianca_vhist_W Is Nothing Then
					_Txt3Fianca_vhist_W = TearOff.Txt3Fianca_vhist
				End If
				Return _Txt3Fianca_vhist_W
			End Get
		End Property

		''' <summary>
		''' When a column is added, the new property, its field and its reset line travel together.
		''' Missing the reset line is the case described at the top of AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property DataFianca_vhist() As AggregateParameter 
			Get
				If _DataFianca_vhist_W Is Nothing Then
					_DataFianca_vhist_W = TearOff.DataFianca_vhist
				End If
				Return _DataFianca_vhist_W
			End Get
		End Property

		Public ReadOnly Property ValFianca_vhist() As AggregateParameter 
			Get
				If _ValFianca_vhist_W Is Nothing Then
					_ValFianca_vhist_W = TearOff.ValFianca_vhist
				End If
				Return _ValFianca_vhist_W
			End Get
		End Property

		''' <summary>
		''' NomeSegIncendio_vhist, ApoliceSegIncendio_vhist, ValSegIncendio_vhist and
		''' DataVencSegIncendio_vhist are four columns, each filled and cached on its own.
		''' </summary>
		Public ReadOnly Property NomeSegIncendio_vhist() As AggregateParameter 
			Get
				If _NomeSegIncendio_vhist_W Is Nothing Then
					_NomeSegIncendio_vhist_W = TearOff.NomeSegIncendio_vhist
				End If
				Return _NomeSegIncendio_vhist_W
			End Get
		End Property

		Public ReadOnly Property ApoliceSegIncendio_vhist() As AggregateParameter 
			Get
				If _ApoliceSegIncendio_vhist_W Is Nothing Then
					_ApoliceSegIncendio_vhist_W = TearOff.ApoliceSegIncendio_vhist
				End If
				Return _ApoliceSegIncendio_vhist_W
			End Get
		End Property

		Public ReadOnly Property ValSegIncendio_vhist() As AggregateParameter 
			Get
				If _ValSegIncendio_vhist_W Is Nothing Then
					_ValSegIncendio_vhist_W = TearOff.ValSegIncendio_vhist
				End If
				Return _ValSegIncendio_vhist_W
			End Get
		End Property

		Public ReadOnly Property DataVencSegIncendio_vhist() As AggregateParameter 
			Get
				If _DataVencSegIncendio_vhist_W Is Nothing Then
					_DataVencSegIncendio_vhist_W = TearOff.DataVencSegIncendio_vhist
				End If
				Return _DataVencSegIncendio_vhist_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoImposto_vhist() As AggregateParameter 
			Get
				If _ValDescontoImposto_vhist_W Is Nothing Then
					_ValDescontoImposto_vhist_W = TearOff.ValDescontoImposto_vhist
				End If
				Return _ValDescontoImposto_vhist_W
			End Get
		End Property

		''' <summary>
		''' DataAprovacao_vhist and UsrAprovacao_vhist are cached apart. Reading both leaves two
		''' entries, one per column.
		''' </summary>
		Public ReadOnly Property DataAprovacao_vhist() As AggregateParameter 
			Get
				If _DataAprovacao_vhist_W Is Nothing Then
					_DataAprovacao_vhist_W = TearOff.DataAprovacao_vhist
				End If
				Return _DataAprovacao_vhist_W
			End Get
		End Property

		Public ReadOnly Property UsrAprovacao_vhist() As AggregateParameter 
			Get
				If _UsrAprovacao_vhist_W Is Nothing Then
					_UsrAprovacao_vhist_W = TearOff.UsrAprovacao_vhist
				End If
				Return _UsrAprovacao_vhist_W
			End Get
		End Property

		''' <summary>
		''' HistLanc_vhist, HistLancRec_vhist, HistLancJurosCorrecao_vhist and
		''' HistLancBaixaProvisao_vhist are four distinct columns. Reading HistLanc_vhist does not
		''' register any of the longer-named ones.
		''' </summary>
		Public ReadOnly Property HistLanc_vhist() As AggregateParameter 
			Get
				If _HistLanc_vhist_W Is Nothing Then
					_HistLanc_vhist_W = TearOff.HistLanc_vhist
				End If
				Return _HistLanc_vhist_W
			End Get
		End Property

		Public ReadOnly Property HistLancRec_vhist() As AggregateParameter 
			Get
				If _HistLancRec_vhist_W Is Nothing Then
					_HistLancRec_vhist_W = TearOff.HistLancRec_vhist
				End If
				Return _HistLancRec_vhist_W
			End Get
		End Property

		Public ReadOnly Property HistLancJurosCorrecao_vhist() As AggregateParameter 
			Get
				If _HistLancJurosCorrecao_vhist_W Is Nothing Then
					_HistLancJurosCorrecao_vhist_W = TearOff.HistLancJurosCorrecao_vhist
				End If
				Return _HistLancJurosCorrecao_vhist_W
			End Get
		End Property

		Public ReadOnly Property ZerarCorrecaoNegativa_vhist() As AggregateParameter 
			Get
				If _ZerarCorrecaoNegativa_vhist_W Is Nothing Then
					_ZerarCorrecaoNegativa_vhist_W = TearOff.ZerarCorrecaoNegativa_vhist
				End If
				Return _ZerarCorrecaoNegativa_vhist_W
			End Get
		End Property

		Public ReadOnly Property JuroAtrasoMensal_vhist() As AggregateParameter 
			Get
				If _JuroAtrasoMensal_vhist_W Is Nothing Then
					_JuroAtrasoMensal_vhist_W = TearOff.JuroAtrasoMensal_vhist
				End If
				Return _JuroAtrasoMensal_vhist_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoCrescente_vhist() As AggregateParameter 
			Get
				If _CorrecaoCrescente_vhist_W Is Nothing Then
					_CorrecaoCrescente_vhist_W = TearOff.CorrecaoCrescente_vhist
				End If
				Return _CorrecaoCrescente_vhist_W
			End Get
		End Property

		''' <summary>
		''' Names are used as they stand, capitals included. Each field is the property name with a
		''' leading underscore and a _W suffix, and AggregateClauseReset lists the fields by that
		''' same pattern.
		''' </summary>
		Public ReadOnly Property SPEDPisCofins_vhist() As AggregateParameter 
			Get
				If _SPEDPisCofins_vhist_W Is Nothing Then
					_SPEDPisCofins_vhist_W = TearOff.SPEDPisCofins_vhist
				End If
				Return _SPEDPisCofins_vhist_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoAtrasoPerson_vhist() As AggregateParameter 
			Get
				If _CorrecaoAtrasoPerson_vhist_W Is Nothing Then
					_CorrecaoAtrasoPerson_vhist_W = TearOff.CorrecaoAtrasoPerson_vhist
				End If
				Return _CorrecaoAtrasoPerson_vhist_W
			End Get
		End Property

		''' <summary>
		''' If TearOff returned Nothing here, the check would pass again on the next read and call
		''' TearOff once more. The cache holds only non-Nothing results.
		''' </summary>
		Public ReadOnly Property ContratoCEF_vhist() As AggregateParameter 
			Get
				If _ContratoCEF_vhist_W Is Nothing Then
					_ContratoCEF_vhist_W = TearOff.ContratoCEF_vhist
				End If
				Return _ContratoCEF_vhist_W
			End Get
		End Property

		Public ReadOnly Property Atividade_vhist() As AggregateParameter 
			Get
				If _Atividade_vhist_W Is Nothing Then
					_Atividade_vhist_W = TearOff.Atividade_vhist
				End If
				Return _Atividade_vhist_W
			End Get
		End Property

		''' <summary>
		''' The Baixa and Cessao variants are separate columns, each with its own cached field. A
		''' new property of this kind needs its own field and its own line in AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property ValProvisaoCurtoBaixa_vhist() As AggregateParameter 
			Get
				If _ValProvisaoCurtoBaixa_vhist_W Is Nothing Then
					_ValProvisaoCurtoBaixa_vhist_W = TearOff.ValProvisaoCurtoBaixa_vhist
				End If
				Return _ValProvisaoCurtoBaixa_vhist_W
			End Get
		End Property

		Public ReadOnly Property ValProvisaoLongoBaixa_vhist() As AggregateParameter 
			Get
				If _ValProvisaoLongoBaixa_vhist_W Is Nothing Then
					_ValProvisaoLongoBaixa_vhist_W = TearOff.ValProvisaoLongoBaixa_vhist
				End If
				Return _ValProvisaoLongoBaixa_vhist_W
			End Get
		End Property

		Public ReadOnly Property ValProvisaoCurtoCessao_vhist() As AggregateParameter 
			Get
				If _ValProvisaoCurtoCessao_vhist_W Is Nothing Then
					_ValProvisaoCurtoCessao_vhist_W = TearOff.ValProvisaoCurtoCessao_vhist
				End If
				Return _ValProvisaoCurtoCessao_vhist_W
			End Get
		End Property

		Public ReadOnly Property ValProvisaoLongoCessao_vhist() As AggregateParameter 
			Get
				If _ValProvisaoLongoCessao_vhist_W Is Nothing Then
					_ValProvisaoLongoCessao_vhist_W = TearOff.ValProvisaoLongoCessao_vhist
				End If
				Return _ValProvisaoLongoCessao_vhist_W
			End Get
		End Property

		''' <summary>
		''' CapProvisaoCurtoBaixa_vhist and ValProvisaoCurtoBaixa_vhist differ only in the first
		''' word. Each keeps its own field, so confusing them in a copy would cache the wrong
		''' column.
		''' </summary>
		Public ReadOnly Property CapProvisaoCurtoBaixa_vhist() As AggregateParameter 
			Get
				If _CapProvisaoCurtoBaixa_vhist_W Is Nothing Then
					_CapProvisaoCurtoBaixa_vhist_W = TearOff.CapProvisaoCurtoBaixa_vhist
				End If
				Return _CapProvisaoCurtoBaixa_vhist_W
			End Get
		End Property

		Public ReadOnly Property CapProvisaoLongoBaixa_vhist() As AggregateParameter 
			Get
				If _CapProvisaoLongoBaixa_vhist_W Is Nothing Then
					_CapProvisaoLongoBaixa_vhist_W = TearOff.CapProvisaoLongoBaixa_vhist
				End If
				Return _CapProvisaoLongoBaixa_vhist_W
			End Get
		End Property

		Public ReadOnly Property HistLancBaixaProvisao_vhist() As AggregateParameter 
			Get
				If _HistLancBaixaProvisao_vhist_W Is Nothing Then
					_HistLancBaixaProvisao_vhist_W = TearOff.HistLancBaixaProvisao_vhist
				End If
				Return _HistLancBaixaProvisao_vhist_W
			End Get
		End Property

		''' <summary>
		''' Validador_vhist follows the same cache rule: one registration until AggregateClauseReset
		''' clears _Validador_vhist_W.
		''' </summary>
		Public ReadOnly Property Validador_vhist() As AggregateParameter 
			Get
				If _Validador_vhist_W Is Nothing Then
					_Validador_vhist_W = TearOff.Validador_vhist
				End If
				Return _Validador_vhist_W
			End Get
		End Property

		Public ReadOnly Property JurosAnual_vhist() As AggregateParameter 
			Get
				If _JurosAnual_vhist_W Is Nothing Then
					_JurosAnual_vhist_W = TearOff.JurosAnual_vhist
				End If
				Return _JurosAnual_vhist_W
			End Get
		End Property

		Public ReadOnly Property PeriodoMesJuros_vhist() As AggregateParameter 
			Get
				If _PeriodoMesJuros_vhist_W Is Nothing Then
					_PeriodoMesJuros_vhist_W = TearOff.PeriodoMesJuros_vhist
				End If
				Return _PeriodoMesJuros_vhist_W
			End Get
		End Property

		Public ReadOnly Property ValPrestServico_vhist() As AggregateParameter 
			Get
				If _ValPrestServico_vhist_W Is Nothing Then
					_ValPrestServico_vhist_W = TearOff.ValPrestServico_vhist
				End If
				Return _ValPrestServico_vhist_W
			End Get
		End Property

		Public ReadOnly Property AnteciparCorrecaoProxPer_vhist() As AggregateParameter 
			Get
				If _AnteciparCorrecaoProxPer_vhist_W Is Nothing Then
					_AnteciparCorrecaoProxPer_vhist_W = TearOff.AnteciparCorrecaoProxPer_vhist
				End If
				Return _AnteciparCorrecaoProxPer_vhist_W
			End Get
		End Property

		''' <summary>
		''' ValDescontoReneg_vhist, ValAcrescimoReneg_vhist and ValRenegociado_vhist are three
		''' columns. Reading all three once registers three parameters, and repeated reads add none.
		''' </summary>
		Public ReadOnly Property ValDescontoReneg_vhist() As AggregateParameter 
			Get
				If _ValDescontoReneg_vhist_W Is Nothing Then
					_ValDescontoReneg_vhist_W = TearOff.ValDescontoReneg_vhist
				End If
				Return _ValDescontoReneg_vhist_W
			End Get
		End Property

		Public ReadOnly Property ValAcrescimoReneg_vhist() As AggregateParameter 
			Get
				If _ValAcrescimoReneg_vhist_W Is Nothing Then
					_ValAcrescimoReneg_vhist_W = TearOff.ValAcrescimoReneg_vhist
				End If
				Return _ValAcrescimoReneg_vhist_W
			End Get
		End Property

		Public ReadOnly Property ValRenegociado_vhist() As AggregateParameter 
			Get
				If _ValRenegociado_vhist_W Is Nothing Then
					_ValRenegociado_vhist_W = TearOff.ValRenegociado_vhist
				End If
				Return _ValRenegociado_vhist_W
			End Get
		End Property

		Public ReadOnly Property PendenteValidarAlcada_vhist() As AggregateParameter 
			Get
				If _PendenteValidarAlcada_vhist_W Is Nothing Then
					_PendenteValidarAlcada_vhist_W = TearOff.PendenteValidarAlcada_vhist
				End If
				Return _PendenteValidarAlcada_vhist_W
			End Get
		End Property

		''' <summary>
		''' RET_vhist and NumRet_vhist are separate properties with separate fields, despite the
		''' shared letters.
		''' </summary>
		Public ReadOnly Property RET_vhist() As AggregateParameter 
			Get
				If _RET_vhist_W Is Nothing Then
					_RET_vhist_W = TearOff.RET_vhist
				End If
				Return _RET_vhist_W
			End Get
		End Property

		Public ReadOnly Property NumRet_vhist() As AggregateParameter 
			Get
				If _NumRet_vhist_W Is Nothing Then
					_NumRet_vhist_W = TearOff.NumRet_vhist
				End If
				Return _NumRet_vhist_W
			End Get
		End Property

		Public ReadOnly Property NumCsf_vhist() As AggregateParameter 
			Get
				If _NumCsf_vhist_W Is Nothing Then
					_NumCsf_vhist_W = TearOff.NumCsf_vhist
				End If
				Return _NumCsf_vhist_W
			End Get
		End Property

		Public ReadOnly Property UtilizarDescUltimaParc_vhist() As AggregateParameter 
			Get
				If _UtilizarDescUltimaParc_vhist_W Is Nothing Then
					_UtilizarDescUltimaParc_vhist_W = TearOff.UtilizarDescUltimaParc_vhist
				End If
				Return _UtilizarDescUltimaParc_vhist_W
			End Get
		End Property

		''' <summary>
		''' Last cached property. Its field is also the last line cleared in AggregateClauseReset,
		''' which keeps the two lists easy to compare when a column is added.
		''' </summary>
		Public ReadOnly Property DataAssinaturaCessao_vhist() As AggregateParameter 
			Get
				If _DataAssinaturaCessao_vhist_W Is Nothing Then
					_DataAssinaturaCessao_vhist_W = TearOff.DataAssinaturaCessao_vhist
				End If
				Return _DataAssinaturaCessao_vhist_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached parameter field, then empties the query's aggregate list, so the
		''' clause and the query start over together. After a reset, a single read of
		''' DiaRepasse_vhist again leaves exactly one parameter for that column in the query.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Every cached field must be listed here. A field left out would keep returning its old
		' parameter after the flush below. That parameter would no longer be re-added to the
		' query, because the Nothing check in its property never passes again.
		_Empresa_vhist_W = Nothing
		' Setting a field to Nothing does not take its parameter out of the query. That is left to
		' the flush at the end of this method.
		_Obra_vhist_W = Nothing
		_NumVend_vhist_W = Nothing
		_Num_vhist_W = Nothing
		_UsrCad_vhist_W = Nothing
		_DataCad_vhist_W = Nothing
		_TipoMnt_vhist_W = Nothing
		_NumNovaVend_vhist_W = Nothing
		_Juros_vhist_W = Nothing
		_Multa_vhist_W = Nothing
		_CarenciaAtraso_vhist_W = Nothing
		_RetroagirIdx_vhist_W = Nothing
		_DataBaseResiduo_vhist_W = Nothing
		_JurContrato_vhist_W = Nothing
		_GerarResiduo_vhist_W = Nothing
		_ReajusteAnual_vhist_W = Nothing
		_CorrecaoProRata_vhist_W = Nothing
		_CorrecaoAtr_vhist_W = Nothing
		_AniversarioContr_vhist_W = Nothing
		_PlanoIndexador_vhist_W = Nothing
		_CarenciaAtrasoCorrecao_vhist_W = Nothing
		_AntecipaCorrecao_vhist_W = Nothing
		_CobrarJurosRecPosChave_vhist_W = Nothing
		' The fields in this block follow the same column order as the tear-off properties at the
		' top of the class.
		_DataMnt_vhist_W = Nothing
		_ObraFiscal_vhist_W = Nothing
		_MultaFracionada_vhist_W = Nothing
		_AntecipaJurosLinear_vhist_W = Nothing
		_PeriodoMesReajuste_vhist_W = Nothing
		_Contrato_vhist_W = Nothing
		_Vendedor_vhist_W = Nothing
		_Cliente_vhist_W = Nothing
		_ValorTot_vhist_W = Nothing
		_ValDesconto_vhist_W = Nothing
		_UsrCadVen_vhist_W = Nothing
		_UsrStatus_vhist_W = Nothing
		_IntExt_vhist_W = Nothing
		_DataVen_vhist_W = Nothing
		_StatusVen_vhist_W = Nothing
		_ValAcrescimo_vhist_W = Nothing
		_Adiantamento_vhist_W = Nothing
		_StatusEscritura_vhist_W = Nothing
		_StatusCobranca_vhist_W = Nothing
		_ValCorretagem_vhist_W = Nothing
		_ValLiberarCorretor_vhist_W = Nothing
		_Anexos_vhist_W = Nothing
		_DataCessao_vhist_W = Nothing
		_DataCancel_vhist_W = Nothing
		_CodDvg_vhist_W = Nothing
		_NumFin_vhist_W = Nothing
		_CobrarTaxaBol_vhist_W = Nothing
		_DataCadVen_vhist_W = Nothing
		_AlmoxCentral_vhist_W = Nothing
		_TipoVenda_vhist_W = Nothing
		' From here to the end, the fields follow the order of the cached properties above, from
		' _DiaRepasse_vhist_W to _DataAssinaturaCessao_vhist_W.
		_DiaRepasse_vhist_W = Nothing
		_ValProvisaoCurto_vhist_W = Nothing
		_ValProvisaoLongo_vhist_W = Nothing
		_CapProvisaoCurto_vhist_W = Nothing
		_CapProvisaoLongo_vhist_W = Nothing
		_DataIniContrato_vhist_W = Nothing
		_DataFimContrato_vhist_W = Nothing
		_TipoFianca_vhist_W = Nothing
		_Txt1Fianca_vhist_W = Nothing
		_Txt2Fianca_vhist_W = Nothing
		_Txt3Fianca_vhist_W = Nothing
		_DataFianca_vhist_W = Nothing
		_ValFianca_vhist_W = Nothing
		_NomeSegIncendio_vhist_W = Nothing
		_ApoliceSegIncendio_vhist_W = Nothing
		_ValSegIncendio_vhist_W = Nothing
		_DataVencSegIncendio_vhist_W = Nothing
		_ValDescontoImposto_vhist_W = Nothing
		_DataAprovacao_vhist_W = Nothing
		_UsrAprovacao_vhist_W = Nothing
		_HistLanc_vhist_W = Nothing
		_HistLancRec_vhist_W = Nothing
		_HistLancJurosCorrecao_vhist_W = Nothing
		_ZerarCorrecaoNegativa_vhist_W = Nothing
		_JuroAtrasoMensal_vhist_W = Nothing
		_CorrecaoCrescente_vhist_W = Nothing
		_SPEDPisCofins_vhist_W = Nothing
		_CorrecaoAtrasoPerson_vhist_W = Nothing
		_ContratoCEF_vhist_W = Nothing
		_Atividade_vhist_W = Nothing
		' Example: ValProvisaoCurtoBaixa_vhist is read once before a reset and once after. The
		' query ends with one entry for that column, the one added after the flush.
		_ValProvisaoCurtoBaixa_vhist_W = Nothing
		_ValProvisaoLongoBaixa_vhist_W = Nothing
		_ValProvisaoCurtoCessao_vhist_W = Nothing
		_ValProvisaoLongoCessao_vhist_W = Nothing
		_CapProvisaoCurtoBaixa_vhist_W = Nothing
		_CapProvisaoLongoBaixa_vhist_W = Nothing
		_HistLancBaixaProvisao_vhist_W = Nothing
		_Validador_vhist_W = Nothing
		_JurosAnual_vhist_W = Nothing
		_PeriodoMesJuros_vhist_W = Nothing
		_ValPrestServico_vhist_W = Nothing
		_AnteciparCorrecaoProxPer_vhist_W = Nothing
		_ValDescontoReneg_vhist_W = Nothing
		_ValAcrescimoReneg_vhist_W = Nothing
		_ValRenegociado_vhist_W = Nothing
		_PendenteValidarAlcada_vhist_W = Nothing
		_RET_vhist_W = Nothing
		_NumRet_vhist_W = Nothing
		_NumCsf_vhist_W = Nothing
		_UtilizarDescUltimaParc_vhist_W = Nothing
		' No assignment here reads the query, and the flush below reads no field. The field
		' clearing and the flush could swap places with the same end state, provided both run.
		_DataAssinaturaCessao_vhist_W = Nothing

			' Both steps are needed. Flushing alone would leave cached parameters that the query
			' no longer holds. Clearing the fields alone would leave the old parameters in the
			' query while the next reads add new ones beside them, giving two entries for
			' DiaRepasse_vhist. Parameters added directly through the tear-off are held in no
			' field, so this flush is the only step here that reaches them.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class
	#End Region	

End Class
