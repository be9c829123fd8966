' Builds equality join conditions on the CampanhaDesconto table's columns for the joins of a
' dynamic query. JoinsProxy looks up a joined alias in the query's join list and wraps that entry
' in a new JoinClause. Each JoinClause getter fetches its column's condition from TearOff once and
' keeps it in a private field. TearOffJoinParameter, whose properties carry the same column names,
' works directly on a JoinParameter: each property looks its column up in JoinConditions and, on a
' miss, creates the condition and registers it with AddJoinCondition. The shared state is that
' JoinConditions dictionary, so the usual order is alias lookup, then column read, then changes to
' the returned condition.
Imports Talledex.UAU.DAL


''' <summary>
''' Esta é a classe base que trabalha com a tabela 'CampanhaDesconto'
''' </summary>
Partial Public MustInherit Class _CampanhaDesconto
	Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region "TearOff's"
	Partial Public Class JoinClause

''' <summary>
''' Each getter in this class keeps its condition in the matching private field, so the TearOff
''' member is read only once per JoinClause instance. Later reads return that same object, and
''' anything set on it stays in effect for as long as this instance is used.
''' </summary>
Public ReadOnly Property DataInicioVenda_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' The field is Nothing until the first read. If TearOff returns Nothing, the field
		' stays Nothing and the next read asks TearOff again.
		If Me._DataInicioVenda_cd_J Is Nothing Then
			' This runs only while the field is Nothing, so once a non-Nothing condition is
			' stored, no later read replaces it with another TearOff result.
			Me._DataInicioVenda_cd_J = TearOff.DataInicioVenda_cd
		End If
		' Example: two reads of DataInicioVenda_cd on one JoinClause return one object, so a
		' change made through the first read is visible through the second.
		Return Me._DataInicioVenda_cd_J
	End Get
End Property

''' <summary>
''' Same caching as DataInicioVenda_cd. The getters differ only in field and TearOff member, so
''' a new column needs its own field and a getter that uses that name in both places.
''' </summary>
Public ReadOnly Property DataTerminoVenda_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' The test is on this instance's field, so a second JoinClause built for the same alias
		' starts with its own empty field and reads TearOff again.
		If Me._DataTerminoVenda_cd_J Is Nothing Then
			' The field and the TearOff member must name the same column. Pairing this field with
			' another member would cache the wrong column under DataTerminoVenda_cd without
			' raising any error.
			Me._DataTerminoVenda_cd_J = TearOff.DataTerminoVenda_cd
		End If
		Return Me._DataTerminoVenda_cd_J
	End Get
End Property

Public ReadOnly Property QtdeParcelasRec_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' A first read goes like this: the field is Nothing, TearOff.QtdeParcelasRec_cd is stored,
		' and the stored value is returned. Every later read goes straight to the Return.
		If Me._QtdeParcelasRec_cd_J Is Nothing Then
			Me._QtdeParcelasRec_cd_J = TearOff.QtdeParcelasRec_cd
		End If
		Return Me._QtdeParcelasRec_cd_J
	End Get
End Property

''' <summary>
''' The getter takes no arguments and only tests one field once it is filled, so repeated reads of
''' ValMinimoRecebimento_cd cost one Nothing comparison each.
''' </summary>
Public ReadOnly Property ValMinimoRecebimento_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' Only whether the field is set is checked, not the condition's contents, so a fetched
		' condition comes back unchanged in whatever state earlier callers left it.
		If Me._ValMinimoRecebimento_cd_J Is Nothing Then
			Me._ValMinimoRecebimento_cd_J = TearOff.ValMinimoRecebimento_cd
		End If
		Return Me._ValMinimoRecebimento_cd_J
	End Get
End Property

''' <summary>
''' InadimplenciaInicial_cd and InadimplenciaFinal_cd are cached in separate fields, so reading one
''' never fetches or alters the other.
''' </summary>
Public ReadOnly Property InadimplenciaInicial_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		If Me._InadimplenciaInicial_cd_J Is Nothing Then
			Me._InadimplenciaInicial_cd_J = TearOff.InadimplenciaInicial_cd
		End If
		Return Me._InadimplenciaInicial_cd_J
	End Get
End Property

Public ReadOnly Property InadimplenciaFinal_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' As with InadimplenciaInicial_cd, the fetch happens on the first read of this property
		' alone, independently of its paired column.
		If Me._InadimplenciaFinal_cd_J Is Nothing Then
			Me._InadimplenciaFinal_cd_J = TearOff.InadimplenciaFinal_cd
		End If
		Return Me._InadimplenciaFinal_cd_J
	End Get
End Property

Public ReadOnly Property TipoFaixa_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' TearOff is touched for TipoFaixa_cd only when this property is first read. A JoinClause
		' whose TipoFaixa_cd is never read never asks TearOff for it.
		If Me._TipoFaixa_cd_J Is Nothing Then
			Me._TipoFaixa_cd_J = TearOff.TipoFaixa_cd
		End If
		Return Me._TipoFaixa_cd_J
	End Get
End Property

Public ReadOnly Property PontuaSemAntecipacao_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' PontuaSemAntecipacao_cd and PontuaAtrasadas_cd below each keep their own cached field,
		' so configuring one leaves the other untouched.
		If Me._PontuaSemAntecipacao_cd_J Is Nothing Then
			Me._PontuaSemAntecipacao_cd_J = TearOff.PontuaSemAntecipacao_cd
		End If
		Return Me._PontuaSemAntecipacao_cd_J
	End Get
End Property

Public ReadOnly Property PontuaAtrasadas_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' The same field is tested and then assigned, so PontuaAtrasadas_cd must appear
		' identically in the field name on both lines.
		If Me._PontuaAtrasadas_cd_J Is Nothing Then
			Me._PontuaAtrasadas_cd_J = TearOff.PontuaAtrasadas_cd
		End If
		Return Me._PontuaAtrasadas_cd_J
	End Get
End Property

Public ReadOnly Property PorcentagemDesconto_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' The cached object itself is returned, so changing its operand through this property
		' affects every later read of PorcentagemDesconto_cd on this JoinClause.
		If Me._PorcentagemDesconto_cd_J Is Nothing Then
			Me._PorcentagemDesconto_cd_J = TearOff.PorcentagemDesconto_cd
		End If
		Return Me._PorcentagemDesconto_cd_J
	End Get
End Property

Public ReadOnly Property DescontarQualParcela_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' DescontarQualParcela_cd follows the same first-read fetch. A Nothing from TearOff leaves
		' the field empty and is returned to the caller as Nothing.
		If Me._DescontarQualParcela_cd_J Is Nothing Then
			Me._DescontarQualParcela_cd_J = TearOff.DescontarQualParcela_cd
		End If
		Return Me._DescontarQualParcela_cd_J
	End Get
End Property

Public ReadOnly Property VencimentoParcelaInicio_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' VencimentoParcelaInicio_cd and VencimentoParcelaFim_cd below form a start/end pair held
		' in two separate fields, each filled on its own first read.
		If Me._VencimentoParcelaInicio_cd_J Is Nothing Then
			Me._VencimentoParcelaInicio_cd_J = TearOff.VencimentoParcelaInicio_cd
		End If
		Return Me._VencimentoParcelaInicio_cd_J
	End Get
End Property

Public ReadOnly Property VencimentoParcelaFim_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' The end column of the pair is cached independently, so reading only
		' VencimentoParcelaInicio_cd never fills this field.
		If Me._VencimentoParcelaFim_cd_J Is Nothing Then
			Me._VencimentoParcelaFim_cd_J = TearOff.VencimentoParcelaFim_cd
		End If
		Return Me._VencimentoParcelaFim_cd_J
	End Get
End Property

Public ReadOnly Property DiasDeAdimplenciaInicio_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' DiasDeAdimplenciaInicio_cd and DiasDeAdimplenciaFim_cd below are another start/end pair,
		' each with its own field and TearOff member.
		If Me._DiasDeAdimplenciaInicio_cd_J Is Nothing Then
			Me._DiasDeAdimplenciaInicio_cd_J = TearOff.DiasDeAdimplenciaInicio_cd
		End If
		Return Me._DiasDeAdimplenciaInicio_cd_J
	End Get
End Property

Public ReadOnly Property DiasDeAdimplenciaFim_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' Filled on the first read of DiasDeAdimplenciaFim_cd only, regardless of whether the
		' Inicio column of the pair was read.
		If Me._DiasDeAdimplenciaFim_cd_J Is Nothing Then
			Me._DiasDeAdimplenciaFim_cd_J = TearOff.DiasDeAdimplenciaFim_cd
		End If
		Return Me._DiasDeAdimplenciaFim_cd_J
	End Get
End Property

Public ReadOnly Property AdimplenciaSoEmParcDaCampanha_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' This long name must match exactly across the field and the TearOff member, or the getter
		' caches a different condition or fails to compile.
		If Me._AdimplenciaSoEmParcDaCampanha_cd_J Is Nothing Then
			Me._AdimplenciaSoEmParcDaCampanha_cd_J = TearOff.AdimplenciaSoEmParcDaCampanha_cd
		End If
		Return Me._AdimplenciaSoEmParcDaCampanha_cd_J
	End Get
End Property

Public ReadOnly Property QtdParcInadimplenteInicio_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' QtdParcInadimplenteInicio_cd and QtdParcInadimplenteFim_cd below follow the same
		' start/end split as the other pairs in this class.
		If Me._QtdParcInadimplenteInicio_cd_J Is Nothing Then
			Me._QtdParcInadimplenteInicio_cd_J = TearOff.QtdParcInadimplenteInicio_cd
		End If
		Return Me._QtdParcInadimplenteInicio_cd_J
	End Get
End Property

Public ReadOnly Property QtdParcInadimplenteFim_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		If Me._QtdParcInadimplenteFim_cd_J Is Nothing Then
			Me._QtdParcInadimplenteFim_cd_J = TearOff.QtdParcInadimplenteFim_cd
		End If
		Return Me._QtdParcInadimplenteFim_cd_J
	End Get
End Property

Public ReadOnly Property InadimplenciaSoEmParcDaCampanha_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' InadimplenciaSoEmParcDaCampanha_cd parallels AdimplenciaSoEmParcDaCampanha_cd above, but
		' has its own field and TearOff member.
		If Me._InadimplenciaSoEmParcDaCampanha_cd_J Is Nothing Then
			Me._InadimplenciaSoEmParcDaCampanha_cd_J = TearOff.InadimplenciaSoEmParcDaCampanha_cd
		End If
		Return Me._InadimplenciaSoEmParcDaCampanha_cd_J
	End Get
End Property

Public ReadOnly Property PendAprov_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' PendAprov_cd is the last cached column. Like every getter here, it writes only its own
		' field, so the getters can be read in any order.
		If Me._PendAprov_cd_J Is Nothing Then
			Me._PendAprov_cd_J = TearOff.PendAprov_cd
		End If
		Return Me._PendAprov_cd_J
	End Get
End Property

	''' <summary>
	''' Wraps one JoinParameter and exposes a get-or-create join condition for each
	''' CampanhaDesconto column. ComVisible(false) hides this nested type from COM clients even
	''' when the assembly itself is COM-visible.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class TearOffJoinParameter

		''' <summary>
		''' The JoinParameter that owns the conditions. The wrapper holds no state of its own,
		''' so any number of wrappers over the same JoinParameter share the same conditions.
		''' </summary>
		Private _clause as Talledex.UAU.DAL.JoinParameter

		''' <summary>
		''' The clause is not checked. Passing Nothing makes every property below throw a
		''' NullReferenceException on its first read.
		''' </summary>
		Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
			' Every property reads and writes JoinConditions through this field, so conditions
			' created here land on the clause the caller passed in.
			Me._clause = clause
		End Sub

''' <summary>
''' The first read adds a condition to the wrapped clause, and later reads return the stored
''' one. Reading a property therefore changes JoinConditions even when the caller only meant to
''' inspect it.
''' </summary>
Public ReadOnly Property Num_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' The lookup key and the first JoinCondition argument are the same literal. The lookup
		' finds the stored condition again only if AddJoinCondition files it under that name,
		' so both strings must change together.
		IF Me._clause.JoinConditions.ContainsKey("Num_cd") then
			' The indexer is reached only after ContainsKey has found the key. The stored object
			' is returned as it is, with whatever operand or value an earlier caller gave it.
			Return Me._clause.JoinConditions("Num_cd")
		ELSE
			' A new condition starts as an Equal comparison on the CampanhaDesconto table,
			' tied to the matching entry in _CampanhaDesconto.Parameters.
			Dim jc As JoinCondition = New JoinCondition("Num_cd", _CampanhaDesconto.Parameters.Num_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			' The condition is stored before it is returned, so the caller's object and the
			' entry in JoinConditions are the same instance. Any change made to it is seen by
			' later reads.
			Me._clause.AddJoinCondition(jc)
			' This is reached only after AddJoinCondition returns. If that call throws, the
			' property throws and no condition is handed back.
			Return jc
		END IF
	End Get
End Property

''' <summary>
''' Same get-or-create pattern as Num_cd. Every property below follows it with its own column
''' name in both places.
''' </summary>
Public ReadOnly Property Descr_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' Example with an empty JoinConditions: reading Num_cd and then Descr_cd leaves two
		' entries. Reading Descr_cd again finds the key and adds nothing, so the count stays at
		' two.
		IF Me._clause.JoinConditions.ContainsKey("Descr_cd") then
			Return Me._clause.JoinConditions("Descr_cd")
		ELSE
			' Parameters.Descr_cd ties the new condition to this column's parameter. The key, the
			' first argument and this member must all name the same column.
			Dim jc As JoinCondition = New JoinCondition("Descr_cd", _CampanhaDesconto.Parameters.Descr_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

''' <summary>
''' This name ends in _dc instead of _cd. The key, the first argument and the Parameters member all
''' use that spelling, so lookups must use it exactly.
''' </summary>
Public ReadOnly Property ConfiguracaoPorEmpresa_dc() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("ConfiguracaoPorEmpresa_dc") then
			Return Me._clause.JoinConditions("ConfiguracaoPorEmpresa_dc")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("ConfiguracaoPorEmpresa_dc", _CampanhaDesconto.Parameters.ConfiguracaoPorEmpresa_dc, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property DataInicio_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' DataInicio_cd and DataInicioVenda_cd are different keys, so each creates its own entry
		' in JoinConditions.
		IF Me._clause.JoinConditions.ContainsKey("DataInicio_cd") then
			Return Me._clause.JoinConditions("DataInicio_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("DataInicio_cd", _CampanhaDesconto.Parameters.DataInicio_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property DataTermino_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' DataTermino_cd and DataTerminoVenda_cd are likewise kept apart, one entry per key.
		IF Me._clause.JoinConditions.ContainsKey("DataTermino_cd") then
			Return Me._clause.JoinConditions("DataTermino_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("DataTermino_cd", _CampanhaDesconto.Parameters.DataTermino_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property DataCad_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("DataCad_cd") then
			' A found condition is returned without checking that its operand is still Equal, so
			' whatever an earlier caller set on DataCad_cd stays in place.
			Return Me._clause.JoinConditions("DataCad_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("DataCad_cd", _CampanhaDesconto.Parameters.DataCad_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property UsrCad_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("UsrCad_cd") then
			Return Me._clause.JoinConditions("UsrCad_cd")
		ELSE
			' Only the column name and its Parameters member vary between properties. The other
			' five arguments are the same literals in every property of this class.
			Dim jc As JoinCondition = New JoinCondition("UsrCad_cd", _CampanhaDesconto.Parameters.UsrCad_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property AtInat_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("AtInat_cd") then
			Return Me._clause.JoinConditions("AtInat_cd")
		ELSE
			' Every new condition names the table CampanhaDesconto, the same literal used by all
			' properties here.
			Dim jc As JoinCondition = New JoinCondition("AtInat_cd", _CampanhaDesconto.Parameters.AtInat_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property TipoDesconto_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' Two lookups run on a hit, ContainsKey and then the indexer, both with the same literal
		' key.
		IF Me._clause.JoinConditions.ContainsKey("TipoDesconto_cd") then
			Return Me._clause.JoinConditions("TipoDesconto_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("TipoDesconto_cd", _CampanhaDesconto.Parameters.TipoDesconto_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property QtdeParcelasSemAtraso_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("QtdeParcelasSemAtraso_cd") then
			' On the first read of QtdeParcelasSemAtraso_cd the ELSE branch runs. After that this
			' branch returns the stored entry.
			Return Me._clause.JoinConditions("QtdeParcelasSemAtraso_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("QtdeParcelasSemAtraso_cd", _CampanhaDesconto.Parameters.QtdeParcelasSemAtraso_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property Anexos_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("Anexos_cd") then
			Return Me._clause.JoinConditions("Anexos_cd")
		ELSE
			' Anexos_cd is created like every other column, as an Equal condition on
			' CampanhaDesconto.
			Dim jc As JoinCondition = New JoinCondition("Anexos_cd", _CampanhaDesconto.Parameters.Anexos_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property DataInicioVenda_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' Unlike the JoinClause getter of the same name, this one checks JoinConditions on every
		' read. It therefore also finds a condition that another wrapper over the same clause
		' added.
		IF Me._clause.JoinConditions.ContainsKey("DataInicioVenda_cd") then
			Return Me._clause.JoinConditions("DataInicioVenda_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("DataInicioVenda_cd", _CampanhaDesconto.Parameters.DataInicioVenda_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property DataTerminoVenda_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		' The same lookup-first rule applies to DataTerminoVenda_cd: an existing key is never
		' overwritten by a new condition.
		IF Me._clause.JoinConditions.ContainsKey("DataTerminoVenda_cd") then
			Return Me._clause.JoinConditions("DataTerminoVenda_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("DataTerminoVenda_cd", _CampanhaDesconto.Parameters.DataTerminoVenda_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property QtdeParcelasRec_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("QtdeParcelasRec_cd") then
			Return Me._clause.JoinConditions("QtdeParcelasRec_cd")
		ELSE
			' The new condition is built before it is added. Nothing reaches JoinConditions unless
			' the constructor returns.
			Dim jc As JoinCondition = New JoinCondition("QtdeParcelasRec_cd", _CampanhaDesconto.Parameters.QtdeParcelasRec_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property ValMinimoRecebimento_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("ValMinimoRecebimento_cd") then
			Return Me._clause.JoinConditions("ValMinimoRecebimento_cd")
		ELSE
			' The starting operand is Equal here as for every other column. No column gets a
			' different starting operand from its type.
			Dim jc As JoinCondition = New JoinCondition("ValMinimoRecebimento_cd", _CampanhaDesconto.Parameters.ValMinimoRecebimento_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property InadimplenciaInicial_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("InadimplenciaInicial_cd") then
			Return Me._clause.JoinConditions("InadimplenciaInicial_cd")
		ELSE
			' InadimplenciaInicial_cd and InadimplenciaFinal_cd below are separate keys, so
			' setting one does not affect the other's entry.
			Dim jc As JoinCondition = New JoinCondition("InadimplenciaInicial_cd", _CampanhaDesconto.Parameters.InadimplenciaInicial_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property InadimplenciaFinal_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("InadimplenciaFinal_cd") then
			Return Me._clause.JoinConditions("InadimplenciaFinal_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("InadimplenciaFinal_cd", _CampanhaDesconto.Parameters.InadimplenciaFinal_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property TipoFaixa_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("TipoFaixa_cd") then
			' A hit returns the stored entry directly. For TipoFaixa_cd, the condition's operand
			' is not reset to Equal on later reads.
			Return Me._clause.JoinConditions("TipoFaixa_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("TipoFaixa_cd", _CampanhaDesconto.Parameters.TipoFaixa_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property PontuaSemAntecipacao_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("PontuaSemAntecipacao_cd") then
			Return Me._clause.JoinConditions("PontuaSemAntecipacao_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("PontuaSemAntecipacao_cd", _CampanhaDesconto.Parameters.PontuaSemAntecipacao_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			' AddJoinCondition runs only in the ELSE branch, so each key is added at most once
			' through these properties for a given clause.
			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property PontuaAtrasadas_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("PontuaAtrasadas_cd") then
			Return Me._clause.JoinConditions("PontuaAtrasadas_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("PontuaAtrasadas_cd", _CampanhaDesconto.Parameters.PontuaAtrasadas_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			' PontuaAtrasadas_cd follows the same create-then-register order: the condition exists
			' on the clause before the caller sees it.
			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property PorcentagemDesconto_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("PorcentagemDesconto_cd") then
			Return Me._clause.JoinConditions("PorcentagemDesconto_cd")
		ELSE
			' To compare PorcentagemDesconto_cd with anything other than Equal, the caller must
			' change the returned condition, because the getter sets Equal only when it creates
			' it.
			Dim jc As JoinCondition = New JoinCondition("PorcentagemDesconto_cd", _CampanhaDesconto.Parameters.PorcentagemDesconto_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property DescontarQualParcela_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("DescontarQualParcela_cd") then
			Return Me._clause.JoinConditions("DescontarQualParcela_cd")
		ELSE
			' The literal DescontarQualParcela_cd is passed as the first argument here, under the
			' same name ContainsKey tested above.
			Dim jc As JoinCondition = New JoinCondition("DescontarQualParcela_cd", _CampanhaDesconto.Parameters.DescontarQualParcela_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property VencimentoParcelaInicio_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("VencimentoParcelaInicio_cd") then
			Return Me._clause.JoinConditions("VencimentoParcelaInicio_cd")
		ELSE
			' VencimentoParcelaInicio_cd and VencimentoParcelaFim_cd below produce two independent
			' entries, one per end of the pair.
			Dim jc As JoinCondition = New JoinCondition("VencimentoParcelaInicio_cd", _CampanhaDesconto.Parameters.VencimentoParcelaInicio_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property VencimentoParcelaFim_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("VencimentoParcelaFim_cd") then
			Return Me._clause.JoinConditions("VencimentoParcelaFim_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("VencimentoParcelaFim_cd", _CampanhaDesconto.Parameters.VencimentoParcelaFim_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property DiasDeAdimplenciaInicio_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("DiasDeAdimplenciaInicio_cd") then
			Return Me._clause.JoinConditions("DiasDeAdimplenciaInicio_cd")
		ELSE
			' DiasDeAdimplenciaInicio_cd and DiasDeAdimplenciaFim_cd below likewise create one
			' entry each on their own first read.
			Dim jc As JoinCondition = New JoinCondition("DiasDeAdimplenciaInicio_cd", _CampanhaDesconto.Parameters.DiasDeAdimplenciaInicio_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property DiasDeAdimplenciaFim_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("DiasDeAdimplenciaFim_cd") then
			Return Me._clause.JoinConditions("DiasDeAdimplenciaFim_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("DiasDeAdimplenciaFim_cd", _CampanhaDesconto.Parameters.DiasDeAdimplenciaFim_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property AdimplenciaSoEmParcDaCampanha_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("AdimplenciaSoEmParcDaCampanha_cd") then
			Return Me._clause.JoinConditions("AdimplenciaSoEmParcDaCampanha_cd")
		ELSE
			' The key and the Parameters member use the identical long name, so renaming the
			' column means editing all three occurrences on these lines.
			Dim jc As JoinCondition = New JoinCondition("AdimplenciaSoEmParcDaCampanha_cd", _CampanhaDesconto.Parameters.AdimplenciaSoEmParcDaCampanha_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property QtdParcInadimplenteInicio_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("QtdParcInadimplenteInicio_cd") then
			Return Me._clause.JoinConditions("QtdParcInadimplenteInicio_cd")
		ELSE
			' QtdParcInadimplenteInicio_cd and QtdParcInadimplenteFim_cd below are stored under
			' separate keys, one condition per end.
			Dim jc As JoinCondition = New JoinCondition("QtdParcInadimplenteInicio_cd", _CampanhaDesconto.Parameters.QtdParcInadimplenteInicio_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property QtdParcInadimplenteFim_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("QtdParcInadimplenteFim_cd") then
			Return Me._clause.JoinConditions("QtdParcInadimplenteFim_cd")
		ELSE
			Dim jc As JoinCondition = New JoinCondition("QtdParcInadimplenteFim_cd", _CampanhaDesconto.Parameters.QtdParcInadimplenteFim_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property InadimplenciaSoEmParcDaCampanha_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("InadimplenciaSoEmParcDaCampanha_cd") then
			Return Me._clause.JoinConditions("InadimplenciaSoEmParcDaCampanha_cd")
		ELSE
			' InadimplenciaSoEmParcDaCampanha_cd gets its own key, distinct from
			' AdimplenciaSoEmParcDaCampanha_cd above.
			Dim jc As JoinCondition = New JoinCondition("InadimplenciaSoEmParcDaCampanha_cd", _CampanhaDesconto.Parameters.InadimplenciaSoEmParcDaCampanha_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

Public ReadOnly Property PendAprov_cd() As Talledex.UAU.DAL.JoinCondition
	Get
		IF Me._clause.JoinConditions.ContainsKey("PendAprov_cd") then
			Return Me._clause.JoinConditions("PendAprov_cd")
		ELSE
			' PendAprov_cd is created like every other column, as an Equal condition on
			' CampanhaDesconto tied to its Parameters member.
			Dim jc As JoinCondition = New JoinCondition("PendAprov_cd", _CampanhaDesconto.Parameters.PendAprov_cd, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDesconto")

			' After this call, ContainsKey("PendAprov_cd") finds the entry on later reads, and the
			' stored condition is returned instead of a new one.
			Me._clause.AddJoinCondition(jc)
			Return jc
		END IF
	End Get
End Property

	End Class

	End Class

	#End Region

	#Region "JoinsProxy"

	''' <summary>
	''' Typed view over the joins list of the dynamic query that hands back a JoinClause for a
	''' joined alias. ComVisible(false) keeps it hidden from COM clients.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' An unknown alias returns Nothing instead of throwing, so callers must test the
		''' result before reading a column from it.
		''' </summary>
		Public Default ReadOnly Property Item(JoinedAlias as String) as JoinClause
			Get
				' Contains is checked first so that the base indexer is only called for an
				' alias that is present.
				If Me.Contains(JoinedAlias) then
					' A new JoinClause is built on every read, so its cached fields do not
					' carry over to the next read of the same alias. Keep the returned
					' instance to reuse them.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' Example: Item("x") on a list without "x" returns Nothing, and reading
					' TipoFaixa_cd on that result would throw a NullReferenceException.
					Return nothing
				End If
			End Get
		End Property

	End Class

	#End Region

End Class
