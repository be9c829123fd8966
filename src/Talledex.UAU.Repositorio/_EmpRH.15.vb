' Adds typed accessors that build equality join conditions on this entity's columns, and an
' indexer that looks up join clauses by alias. Each property of TearOffJoinParameter does a
' get-or-create on the JoinConditions dictionary of the clause it reaches through _clause. The
' first read builds a condition for its column with the Equal operand and registers it. Later
' reads return that same registered object. Because the getters register as they read, a clause's
' conditions grow with the properties callers touch. JoinsProxy wraps entries of the inherited
' join list in JoinClause objects on demand and returns Nothing when the alias is absent.
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _EmpRH
	Inherits SqlClientEntity

#Region "JoinClause, JoinsProxy"

	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Reading this property changes state: on first access it adds a condition to the
			''' clause. Merely evaluating the getter, even just to inspect it, leaves that condition
			''' registered. Every other property in this class repeats the same get-or-create steps
			''' under its own column name.
			''' </summary>
			Public ReadOnly Property CodNatJur_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					' Both branches below assign where, so the Nothing initializer is never what
					' gets returned.
					Dim where As JoinCondition = Nothing
					' The existence check stops a second read from building and adding a duplicate
					' condition for the same column.
					If Not Me._clause.JoinConditions.ContainsKey("CodNatJur_erh") Then
						' The arguments are the column name literal, the matching member of
						' Parameters, an empty string, the Equal operand, False, Nothing and the
						' literal "EmpRH". Only the name and the Parameters member differ between
						' properties.
						where = New JoinCondition("CodNatJur_erh", Parameters.CodNatJur_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						' Registering before returning is what sends the next read of this
						' property to the Else branch instead of building a new condition.
						Me._clause.AddJoinCondition(where)
					Else
						' The caller gets the object already stored, so any change it made to the
						' condition on an earlier read is still visible here.
						where = Me._clause.JoinConditions("CodNatJur_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' The column literal appears three times in each getter. If the ContainsKey key and
			''' the indexer key drifted apart, the Else branch could look up a key the check never
			''' confirmed.
			''' </summary>
			Public ReadOnly Property CodAtvEco_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("CodAtvEco_erh") Then
						' Each property passes the Parameters member of the same name, so adding a
						' column here also needs a matching member in Parameters.
						where = New JoinCondition("CodAtvEco_erh", Parameters.CodAtvEco_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodAtvEco_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Trace for two reads of this property on a fresh clause: first read, ContainsKey is
			''' false, so a condition is built, added and returned. Second read, ContainsKey is
			''' true, so the stored condition is returned. Result: one entry and the same object
			''' both times.
			''' </summary>
			Public ReadOnly Property EmpresaMatriz_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("EmpresaMatriz_erh") Then
						where = New JoinCondition("EmpresaMatriz_erh", Parameters.EmpresaMatriz_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("EmpresaMatriz_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Properties are keyed independently, so they can be read in any order. Reading
			''' Tipo_erh before or after TipoContabil_erh adds the same two entries.
			''' </summary>
			Public ReadOnly Property Tipo_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("Tipo_erh") Then
						where = New JoinCondition("Tipo_erh", Parameters.Tipo_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("Tipo_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Only the key and the Parameters member set this property apart from Tipo_erh. Its
			''' name is a separate dictionary key, so each registers its own condition.
			''' </summary>
			Public ReadOnly Property TipoContabil_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("TipoContabil_erh") Then
						where = New JoinCondition("TipoContabil_erh", Parameters.TipoContabil_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("TipoContabil_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' A getter that is never read adds nothing to the clause. An untouched FGTS column
			''' like this one contributes no join condition.
			''' </summary>
			Public ReadOnly Property NomeAgFGTS_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("NomeAgFGTS_erh") Then
						where = New JoinCondition("NomeAgFGTS_erh", Parameters.NomeAgFGTS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NomeAgFGTS_erh")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumEndFGTS_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("NumEndFGTS_erh") Then
						where = New JoinCondition("NumEndFGTS_erh", Parameters.NumEndFGTS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NumEndFGTS_erh")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumBrrFGTS_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("NumBrrFGTS_erh") Then
						where = New JoinCondition("NumBrrFGTS_erh", Parameters.NumBrrFGTS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NumBrrFGTS_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Like the other three FGTS address properties above, this keeps its own dictionary
			''' entry; reading all four registers four conditions.
			''' </summary>
			Public ReadOnly Property NumLogrFGTS_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("NumLogrFGTS_erh") Then
						where = New JoinCondition("NumLogrFGTS_erh", Parameters.NumLogrFGTS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NumLogrFGTS_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Every condition created in this class starts with WhereParameter.Operand.Equal. The
			''' getters take no argument that could choose another operator.
			''' </summary>
			Public ReadOnly Property NatDeclarante_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("NatDeclarante_erh") Then
						where = New JoinCondition("NatDeclarante_erh", Parameters.NatDeclarante_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NatDeclarante_erh")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesRespFolha_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("CodPesRespFolha_erh") Then
						where = New JoinCondition("CodPesRespFolha_erh", Parameters.CodPesRespFolha_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodPesRespFolha_erh")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CentralizarFGTS_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("CentralizarFGTS_erh") Then
						where = New JoinCondition("CentralizarFGTS_erh", Parameters.CentralizarFGTS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CentralizarFGTS_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Nothing here branches on column type. Date columns such as this one go through the
			''' same path, and any type difference comes only from Parameters.DataMesFolha_erh.
			''' </summary>
			Public ReadOnly Property DataMesFolha_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("DataMesFolha_erh") Then
						where = New JoinCondition("DataMesFolha_erh", Parameters.DataMesFolha_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DataMesFolha_erh")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataUltMes_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("DataUltMes_erh") Then
						where = New JoinCondition("DataUltMes_erh", Parameters.DataUltMes_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DataUltMes_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' A repeated read returns the registered object rather than a copy, so two callers
			''' reading this property share one condition.
			''' </summary>
			Public ReadOnly Property UsrAprovMesFolha_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("UsrAprovMesFolha_erh") Then
						where = New JoinCondition("UsrAprovMesFolha_erh", Parameters.UsrAprovMesFolha_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("UsrAprovMesFolha_erh")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprovMesFolha_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("DataAprovMesFolha_erh") Then
						where = New JoinCondition("DataAprovMesFolha_erh", Parameters.DataAprovMesFolha_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DataAprovMesFolha_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' The percentage column is handled exactly like the text and date columns. The
			''' arguments after the Parameters member are the same fixed values everywhere.
			''' </summary>
			Public ReadOnly Property PorcFAP_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("PorcFAP_erh") Then
						where = New JoinCondition("PorcFAP_erh", Parameters.PorcFAP_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("PorcFAP_erh")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcFAP_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("NumProcFAP_erh") Then
						where = New JoinCondition("NumProcFAP_erh", Parameters.NumProcFAP_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NumProcFAP_erh")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcRAT_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("NumProcRAT_erh") Then
						where = New JoinCondition("NumProcRAT_erh", Parameters.NumProcRAT_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("NumProcRAT_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' The getter never removes an entry. Once registered, the condition stays in
			''' _clause.JoinConditions for the life of that clause.
			''' </summary>
			Public ReadOnly Property CodTercsSusp_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("CodTercsSusp_erh") Then
						where = New JoinCondition("CodTercsSusp_erh", Parameters.CodTercsSusp_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("CodTercsSusp_erh")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property IndContribuicao_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("IndContribuicao_erh") Then
						where = New JoinCondition("IndContribuicao_erh", Parameters.IndContribuicao_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("IndContribuicao_erh")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TipoLotacaoTrib_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("TipoLotacaoTrib_erh") Then
						where = New JoinCondition("TipoLotacaoTrib_erh", Parameters.TipoLotacaoTrib_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("TipoLotacaoTrib_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' The key must match the property name character for character, including the
			''' lower-case "e" in the middle, because the dictionary lookup uses the exact string.
			''' </summary>
			Public ReadOnly Property DtProducaoeSocial_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("DtProducaoeSocial_erh") Then
						where = New JoinCondition("DtProducaoeSocial_erh", Parameters.DtProducaoeSocial_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DtProducaoeSocial_erh")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property EnviarESocial_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("EnviarESocial_erh") Then
						where = New JoinCondition("EnviarESocial_erh", Parameters.EnviarESocial_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("EnviarESocial_erh")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAmbienteES_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("TipoAmbienteES_erh") Then
						where = New JoinCondition("TipoAmbienteES_erh", Parameters.TipoAmbienteES_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("TipoAmbienteES_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' The default Nothing for where would only reach the caller if neither branch ran,
			''' which the If/Else structure rules out.
			''' </summary>
			Public ReadOnly Property DataInicio_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("DataInicio_erh") Then
						where = New JoinCondition("DataInicio_erh", Parameters.DataInicio_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("DataInicio_erh")
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last column accessor. A new column follows the same pattern: its name in
			''' three places, its Parameters member, and the fixed remaining arguments.
			''' </summary>
			Public ReadOnly Property PorcContribSocialFGTS_erh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("PorcContribSocialFGTS_erh") Then
						where = New JoinCondition("PorcContribSocialFGTS_erh", Parameters.PorcContribSocialFGTS_erh, "", WhereParameter.Operand.Equal, False, Nothing, "EmpRH")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions("PorcContribSocialFGTS_erh")
					End If

					Return where
				End Get
			End Property


		End Class

	End Class

	<ComVisible(False)> _
	Partial Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Only forwards to the ListJoinsParameter constructor; the proxy adds no state of its own.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub
		
		''' <summary>
		''' Overloads the inherited default indexer so that lookups by alias return a typed
		''' JoinClause instead of the base item type.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
					' Testing Contains first means an unknown alias takes the Nothing branch below
					' rather than reaching the base indexer.
					If me.Contains(JoinedAlias) then
					' A new JoinClause wrapper is built on every access around the inherited
					' entry. Two reads with the same alias give different wrapper objects, and any
					' state kept only in a wrapper is not carried between reads.
					Return New JoinClause(MyBase.Item(JoinedAlias))
					else
					' Callers must check for Nothing before using the result, since a missing
					' alias yields Nothing rather than an error.
					return nothing
					End If
			End Get
		End Property
	End Class

#End Region	

End Class
