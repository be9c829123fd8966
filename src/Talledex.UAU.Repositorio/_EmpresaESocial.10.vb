' Builds and hands out join conditions for the EmpresaESocial columns, and is compiled only when
' the Conditional_Compilation_Statement symbol is not defined. TearOffJoinParameter wraps one
' JoinParameter. Each of its column properties either returns the JoinCondition already filed
' under the column name in that parameter's JoinConditions, or creates one with the Equal operand,
' registers it through AddJoinCondition and returns it. The public properties of JoinClause sit on
' top: each reads its tear-off counterpart once and keeps the result in a private field, so later
' reads skip the tear-off. Because reading a property can add a condition, which conditions the
' JoinParameter holds depends on which properties have been read.
#If Not Conditional_Compilation_Statement Then
Partial Public MustInherit Class _EmpresaESocial
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "JoinClause_Gen"
	Partial Public Class JoinClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' The single JoinParameter this tear-off serves. Every property looks up its condition
			''' in this clause's JoinConditions and, when the condition is absent, adds the new one
			''' here, so all conditions created through one tear-off end up in the same clause.
			''' </summary>
			Private _clause As Talledex.UAU.DAL.JoinParameter

			''' <summary>
			''' Keeps the clause without checking it. A Nothing argument is accepted here and fails
			''' only later, as a NullReferenceException, on the first property read that reaches
			''' _clause.JoinConditions.
			''' </summary>
			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Obtem referência a propriedade Empresa_empes
			''' </summary>
			Public ReadOnly Property Empresa_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' Exactly one of the two branches below assigns this variable, so it always
					' holds a value by the time of the Return.
					Dim where As DAL.JoinCondition

					' Looks for a condition already filed under the column name before building
					' one, so repeated reads return the stored object instead of adding another.
					' This holds as long as AddJoinCondition files new conditions under the name
					' passed to the JoinCondition constructor.
					If Me._clause.JoinConditions.ContainsKey("Empresa_empes") = True Then
						' An existing entry is returned unchanged, even if other code put it there
						' with different arguments. Nothing on this path rebuilds it or checks its
						' operand or its parameter.
						where = Me._clause.JoinConditions("Empresa_empes")
					Else
						' The new condition takes the column name, its Parameters member, an empty
						' string, the Equal operand, False, Nothing and the literal
						' "EmpresaESocial". Every property of this tear-off uses this argument
						' list and changes only the name and the Parameters member.
						where = New Talledex.UAU.DAL.JoinCondition("Empresa_empes", Parameters.Empresa_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						' Registering here means that a ReadOnly property read changes the clause.
						' Once this line has run, the clause holds a condition for the column
						' whether or not the caller goes on to use the returned object.
						Me._clause.AddJoinCondition(where)
					End If

					' On the hit path the caller gets the instance taken from the dictionary; on
					' the miss path it gets the one just built and registered.
					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade CodSoftwareHouse_empes
			''' </summary>
			Public ReadOnly Property CodSoftwareHouse_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' The key in ContainsKey, the key in the indexer and the constructor's name
					' argument are the same literal. When copying or renaming a property, keep all
					' three in step; otherwise the lookup could miss the condition this getter
					' adds, and every read would add another.
					If Me._clause.JoinConditions.ContainsKey("CodSoftwareHouse_empes") = True Then
						where = Me._clause.JoinConditions("CodSoftwareHouse_empes")
					Else
						' Parameters.CodSoftwareHouse_empes is read only on this creation path.
						' Once a condition exists for the column, later reads return it without
						' touching Parameters again.
						where = New Talledex.UAU.DAL.JoinCondition("CodSoftwareHouse_empes", Parameters.CodSoftwareHouse_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade CodClasTributaria_empes
			''' </summary>
			Public ReadOnly Property CodClasTributaria_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' JoinClause.CodClasTributaria_empes calls this getter only while its own
					' cached field is Nothing, so through that route this lookup runs once per
					' JoinClause for this column between resets.
					If Me._clause.JoinConditions.ContainsKey("CodClasTributaria_empes") = True Then
						where = Me._clause.JoinConditions("CodClasTributaria_empes")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CodClasTributaria_empes", Parameters.CodClasTributaria_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade TipoClasTributaria_empes
			''' </summary>
			Public ReadOnly Property TipoClasTributaria_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' Example: on a clause with no conditions, the first read of
					' JoinClause.TipoClasTributaria_empes reaches here and ContainsKey returns
					' False. The Else branch then creates and adds the condition, and JoinClause
					' caches it. A later direct read of this tear-off property takes the True
					' branch and returns the entry filed under that key.
					If Me._clause.JoinConditions.ContainsKey("TipoClasTributaria_empes") = True Then
						where = Me._clause.JoinConditions("TipoClasTributaria_empes")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("TipoClasTributaria_empes", Parameters.TipoClasTributaria_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade IndCooperativa_empes
			''' </summary>
			Public ReadOnly Property IndCooperativa_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' Count example: on an empty clause, reading IndCooperativa_empes,
					' IndConstrutora_empes and IndDadosIsencao_empes once each leaves three
					' conditions in the clause. Reading IndCooperativa_empes a second time adds
					' none, because this test now finds its key.
					If Me._clause.JoinConditions.ContainsKey("IndCooperativa_empes") = True Then
						where = Me._clause.JoinConditions("IndCooperativa_empes")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("IndCooperativa_empes", Parameters.IndCooperativa_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade IndConstrutora_empes
			''' </summary>
			Public ReadOnly Property IndConstrutora_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' Each property tests only its own key, so an entry for IndCooperativa_empes
					' does not stop this getter from creating the IndConstrutora_empes condition,
					' and the reverse holds as well.
					If Me._clause.JoinConditions.ContainsKey("IndConstrutora_empes") = True Then
						where = Me._clause.JoinConditions("IndConstrutora_empes")
					Else
						' Parameters.IndConstrutora_empes is consulted only at creation. After
						' that, the stored condition is what every read returns, whatever that
						' Parameters member later refers to.
						where = New Talledex.UAU.DAL.JoinCondition("IndConstrutora_empes", Parameters.IndConstrutora_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade IndDadosIsencao_empes
			''' </summary>
			Public ReadOnly Property IndDadosIsencao_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' On a hit, ContainsKey followed by the indexer searches the dictionary twice.
					' Both use the same literal, so the indexer finds the entry that ContainsKey
					' reported unless the dictionary changes between the two calls.
					If Me._clause.JoinConditions.ContainsKey("IndDadosIsencao_empes") = True Then
						where = Me._clause.JoinConditions("IndDadosIsencao_empes")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("IndDadosIsencao_empes", Parameters.IndDadosIsencao_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade SiglaMinisterio_empes
			''' </summary>
			Public ReadOnly Property SiglaMinisterio_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' A miss is the only path that creates or registers anything; a hit leaves the
					' clause exactly as it was.
					If Me._clause.JoinConditions.ContainsKey("SiglaMinisterio_empes") = True Then
						where = Me._clause.JoinConditions("SiglaMinisterio_empes")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("SiglaMinisterio_empes", Parameters.SiglaMinisterio_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade NumCertificado_empes
			''' </summary>
			Public ReadOnly Property NumCertificado_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("NumCertificado_empes") = True Then
						where = Me._clause.JoinConditions("NumCertificado_empes")
					Else
						' Nothing in this call varies from one read to the next. Whenever a
						' condition for NumCertificado_empes has to be created, it is built from
						' these same constructor arguments.
						where = New Talledex.UAU.DAL.JoinCondition("NumCertificado_empes", Parameters.NumCertificado_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade DataEmissaoCert_empes
			''' </summary>
			Public ReadOnly Property DataEmissaoCert_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("DataEmissaoCert_empes") = True Then
						where = Me._clause.JoinConditions("DataEmissaoCert_empes")
					Else
						' Date columns are handled here exactly like text and indicator columns:
						' the same Equal operand and the same empty string, False and Nothing
						' arguments.
						where = New Talledex.UAU.DAL.JoinCondition("DataEmissaoCert_empes", Parameters.DataEmissaoCert_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade DataVenctoCert_empes
			''' </summary>
			Public ReadOnly Property DataVenctoCert_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' The order of reads decides the order of AddJoinCondition calls. Whichever of
					' these properties is read first is added first, regardless of the order in
					' which the properties are declared in this class.
					If Me._clause.JoinConditions.ContainsKey("DataVenctoCert_empes") = True Then
						where = Me._clause.JoinConditions("DataVenctoCert_empes")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataVenctoCert_empes", Parameters.DataVenctoCert_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade NumProtRenovacao_empes
			''' </summary>
			Public ReadOnly Property NumProtRenovacao_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' Only the presence of the key is tested. If the key is present but its stored
					' value is Nothing, the True branch returns Nothing and no condition is
					' created.
					If Me._clause.JoinConditions.ContainsKey("NumProtRenovacao_empes") = True Then
						where = Me._clause.JoinConditions("NumProtRenovacao_empes")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("NumProtRenovacao_empes", Parameters.NumProtRenovacao_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade DataProtRenovacao_empes
			''' </summary>
			Public ReadOnly Property DataProtRenovacao_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' The getter takes no argument and keeps no state of its own. Everything it
					' relies on between calls is held in _clause.JoinConditions.
					If Me._clause.JoinConditions.ContainsKey("DataProtRenovacao_empes") = True Then
						where = Me._clause.JoinConditions("DataProtRenovacao_empes")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataProtRenovacao_empes", Parameters.DataProtRenovacao_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade DataDOU_empes
			''' </summary>
			Public ReadOnly Property DataDOU_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' Two tear-offs built on the same JoinParameter read the same JoinConditions,
					' so each one's lookup sees the entries added through the other.
					If Me._clause.JoinConditions.ContainsKey("DataDOU_empes") = True Then
						where = Me._clause.JoinConditions("DataDOU_empes")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataDOU_empes", Parameters.DataDOU_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade NumPagDOU_empes
			''' </summary>
			Public ReadOnly Property NumPagDOU_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' The result for this column does not depend on which other properties were
					' read before; it depends only on whether this key is already in the
					' dictionary.
					If Me._clause.JoinConditions.ContainsKey("NumPagDOU_empes") = True Then
						where = Me._clause.JoinConditions("NumPagDOU_empes")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("NumPagDOU_empes", Parameters.NumPagDOU_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade IndInfoFGTS_empes
			''' </summary>
			Public ReadOnly Property IndInfoFGTS_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' The allowed values described on JoinClause.IndInfoFGTS_empes are not checked
					' or restricted here; this getter only finds or creates the condition object.
					If Me._clause.JoinConditions.ContainsKey("IndInfoFGTS_empes") = True Then
						where = Me._clause.JoinConditions("IndInfoFGTS_empes")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("IndInfoFGTS_empes", Parameters.IndInfoFGTS_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade FinanciamentoFGTS_empes
			''' </summary>
			Public ReadOnly Property FinanciamentoFGTS_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' On a hit, the Else branch is skipped completely, so neither the constructor
					' nor AddJoinCondition runs.
					If Me._clause.JoinConditions.ContainsKey("FinanciamentoFGTS_empes") = True Then
						where = Me._clause.JoinConditions("FinanciamentoFGTS_empes")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("FinanciamentoFGTS_empes", Parameters.FinanciamentoFGTS_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade DebitoAutomatico_empes
			''' </summary>
			Public ReadOnly Property DebitoAutomatico_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("DebitoAutomatico_empes") = True Then
						where = Me._clause.JoinConditions("DebitoAutomatico_empes")
					Else
						' If the JoinCondition constructor throws, nothing has been added to the
						' clause, because AddJoinCondition runs only after construction has
						' succeeded.
						where = New Talledex.UAU.DAL.JoinCondition("DebitoAutomatico_empes", Parameters.DebitoAutomatico_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade AvisoSMS_empes
			''' </summary>
			Public ReadOnly Property AvisoSMS_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					' Example: on a clause that already holds conditions for
					' AgendaRecolhimento_empes and DataAlt_empes, reading AvisoSMS_empes still
					' misses here and adds one, taking the count from two to three.
					If Me._clause.JoinConditions.ContainsKey("AvisoSMS_empes") = True Then
						where = Me._clause.JoinConditions("AvisoSMS_empes")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("AvisoSMS_empes", Parameters.AvisoSMS_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade AgendaRecolhimento_empes
			''' </summary>
			Public ReadOnly Property AgendaRecolhimento_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("AgendaRecolhimento_empes") = True Then
						where = Me._clause.JoinConditions("AgendaRecolhimento_empes")
					Else
						' The entity literal "EmpresaESocial" is fixed text and is not derived
						' from the class name at run time, so renaming the class would leave it
						' unchanged.
						where = New Talledex.UAU.DAL.JoinCondition("AgendaRecolhimento_empes", Parameters.AgendaRecolhimento_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade DataAlt_empes
			''' </summary>
			Public ReadOnly Property DataAlt_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("DataAlt_empes") = True Then
						where = Me._clause.JoinConditions("DataAlt_empes")
					Else
						' This column goes through the same find-or-create sequence as the data
						' columns, with no extra arguments or checks.
						where = New Talledex.UAU.DAL.JoinCondition("DataAlt_empes", Parameters.DataAlt_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade UsrAlt_empes
			''' </summary>
			Public ReadOnly Property UsrAlt_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("UsrAlt_empes") = True Then
						where = Me._clause.JoinConditions("UsrAlt_empes")
					Else
						' Parameters.UsrAlt_empes supplies the parameter object for the new
						' condition; on the hit path it is not read at all.
						where = New Talledex.UAU.DAL.JoinCondition("UsrAlt_empes", Parameters.UsrAlt_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade IndAcordoIsencaoMulta_empes
			''' </summary>
			Public ReadOnly Property IndAcordoIsencaoMulta_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("IndAcordoIsencaoMulta_empes") = True Then
						where = Me._clause.JoinConditions("IndAcordoIsencaoMulta_empes")
					Else
						' A long name is used as the key verbatim, and the same text is repeated
						' in ContainsKey, the indexer and the constructor.
						where = New Talledex.UAU.DAL.JoinCondition("IndAcordoIsencaoMulta_empes", Parameters.IndAcordoIsencaoMulta_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Obtem referência a propriedade InfoComplementares_empes
			''' </summary>
			Public ReadOnly Property InfoComplementares_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("InfoComplementares_empes") = True Then
						where = Me._clause.JoinConditions("InfoComplementares_empes")
					Else
						' Like every other property of this tear-off, a read on a miss both builds
						' the condition and registers it before returning, so the caller never
						' receives a condition the clause does not hold.
						where = New Talledex.UAU.DAL.JoinCondition("InfoComplementares_empes", Parameters.InfoComplementares_empes, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

		End Class
#End Region	'TearOff's

#Region "JoinClause Public Properties "
		''' <summary>
		''' CodClasTributaria_empes - 
		''' </summary>
		Public ReadOnly Property CodClasTributaria_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' The result is cached in a field of this JoinClause. After the first read,
				' the tear-off is not consulted again until ClearJoinConditions resets it.
				' If the condition stored in the underlying clause is otherwise replaced,
				' this property still returns the first object it got.
				If Me._CodClasTributaria_empes_J Is Nothing Then
					' The value stored here comes from the tear-off property of the same name,
					' which reaches the clause only on this first read.
					Me._CodClasTributaria_empes_J = TearOff.CodClasTributaria_empes
				End If

				Return Me._CodClasTributaria_empes_J
			End Get

		End Property

		''' <summary>
		''' TipoClasTributaria_empes - Preenchimento de acordo com as Tabelas tab05 a tab11 do e-Social.
		''' </summary>
		Public ReadOnly Property TipoClasTributaria_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' The cache is filled only while the field is Nothing. It never goes back to
				' Nothing inside this property, so the tear-off is reached at most once per
				' JoinClause between calls to ClearJoinConditions.
				If Me._TipoClasTributaria_empes_J Is Nothing Then
					Me._TipoClasTributaria_empes_J = TearOff.TipoClasTributaria_empes
				End If

				Return Me._TipoClasTributaria_empes_J
			End Get

		End Property

		''' <summary>
		''' IndCooperativa_empes - Preencher com 0 (zero) para classificação tributária diferente de 21 (Cooperativa) e de 22 (Cooperativa de trabalho) ou caso o empregador não seja uma cooperativa.
		''' </summary>
		Public ReadOnly Property IndCooperativa_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' Example: the first read finds the field Nothing and calls the tear-off, which
				' finds or creates the condition in the clause. The second and third reads return
				' the field directly, so three reads cost one tear-off call.
				If Me._IndCooperativa_empes_J Is Nothing Then
					' If the tear-off getter throws, the assignment does not happen and the field
					' stays Nothing, so the next read calls the tear-off again.
					Me._IndCooperativa_empes_J = TearOff.IndCooperativa_empes
				End If

				Return Me._IndCooperativa_empes_J
			End Get

		End Property

		''' <summary>
		''' IndConstrutora_empes - 
		''' </summary>
		Public ReadOnly Property IndConstrutora_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' Each column has its own backing field, so caching this condition has no bearing
				' on whether any other column's condition has been created in the clause.
				If Me._IndConstrutora_empes_J Is Nothing Then
					Me._IndConstrutora_empes_J = TearOff.IndConstrutora_empes
				End If

				Return Me._IndConstrutora_empes_J
			End Get

		End Property

		''' <summary>
		''' IndDadosIsencao_empes - 
		''' </summary>
		Public ReadOnly Property IndDadosIsencao_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' The test is against Nothing only. If the tear-off returned Nothing, for instance
				' from a key stored with a Nothing value, the field would stay empty and every
				' read would go back to the tear-off.
				If Me._IndDadosIsencao_empes_J Is Nothing Then
					Me._IndDadosIsencao_empes_J = TearOff.IndDadosIsencao_empes
				End If

				Return Me._IndDadosIsencao_empes_J
			End Get

		End Property

		''' <summary>
		''' SiglaMinisterio_empes - 
		''' </summary>
		Public ReadOnly Property SiglaMinisterio_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._SiglaMinisterio_empes_J Is Nothing Then
					Me._SiglaMinisterio_empes_J = TearOff.SiglaMinisterio_empes
				End If

				Return Me._SiglaMinisterio_empes_J
			End Get

		End Property

		''' <summary>
		''' NumCertificado_empes - 
		''' </summary>
		Public ReadOnly Property NumCertificado_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' Reading this property through JoinClause and reading the tear-off property
				' directly reach the same clause entry; only the JoinClause route keeps its own
				' reference to it.
				If Me._NumCertificado_empes_J Is Nothing Then
					Me._NumCertificado_empes_J = TearOff.NumCertificado_empes
				End If

				Return Me._NumCertificado_empes_J
			End Get

		End Property

		''' <summary>
		''' DataEmissaoCert_empes - 
		''' </summary>
		Public ReadOnly Property DataEmissaoCert_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' Read order across these JoinClause properties sets the order in which their
				' conditions are added to the clause, because each add happens inside the first
				' tear-off read.
				If Me._DataEmissaoCert_empes_J Is Nothing Then
					Me._DataEmissaoCert_empes_J = TearOff.DataEmissaoCert_empes
				End If

				Return Me._DataEmissaoCert_empes_J
			End Get

		End Property

		''' <summary>
		''' DataVenctoCert_empes - 
		''' </summary>
		Public ReadOnly Property DataVenctoCert_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DataVenctoCert_empes_J Is Nothing Then
					Me._DataVenctoCert_empes_J = TearOff.DataVenctoCert_empes
				End If

				Return Me._DataVenctoCert_empes_J
			End Get

		End Property

		''' <summary>
		''' NumProtRenovacao_empes - 
		''' </summary>
		Public ReadOnly Property NumProtRenovacao_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' Between resets, the clause sees at most one lookup for this column through this
				' property; every later read is answered by the field alone.
				If Me._NumProtRenovacao_empes_J Is Nothing Then
					Me._NumProtRenovacao_empes_J = TearOff.NumProtRenovacao_empes
				End If

				Return Me._NumProtRenovacao_empes_J
			End Get

		End Property

		''' <summary>
		''' DataProtRenovacao_empes - 
		''' </summary>
		Public ReadOnly Property DataProtRenovacao_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DataProtRenovacao_empes_J Is Nothing Then
					Me._DataProtRenovacao_empes_J = TearOff.DataProtRenovacao_empes
				End If

				Return Me._DataProtRenovacao_empes_J
			End Get

		End Property

		''' <summary>
		''' DataDOU_empes - 
		''' </summary>
		Public ReadOnly Property DataDOU_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' Example: reading DataDOU_empes three times makes one tear-off call and returns
				' the same object each time.
				If Me._DataDOU_empes_J Is Nothing Then
					Me._DataDOU_empes_J = TearOff.DataDOU_empes
				End If

				Return Me._DataDOU_empes_J
			End Get

		End Property

		''' <summary>
		''' NumPagDOU_empes - 
		''' </summary>
		Public ReadOnly Property NumPagDOU_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumPagDOU_empes_J Is Nothing Then
					Me._NumPagDOU_empes_J = TearOff.NumPagDOU_empes
				End If

				Return Me._NumPagDOU_empes_J
			End Get

		End Property

		''' <summary>
		''' IndInfoFGTS_empes - Preencher com 1 para informar os dados de recolhimento do FGTS por conta própria, 2 para informar os dados de recolhimento do FGTS por diligência ou 3 para não informar os dados de recolhimento do FGTS.
		''' </summary>
		Public ReadOnly Property IndInfoFGTS_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' The allowed values listed in the summary are not checked here; this getter
				' returns the condition object and leaves its use to the caller.
				If Me._IndInfoFGTS_empes_J Is Nothing Then
					Me._IndInfoFGTS_empes_J = TearOff.IndInfoFGTS_empes
				End If

				Return Me._IndInfoFGTS_empes_J
			End Get

		End Property

		''' <summary>
		''' FinanciamentoFGTS_empes - Preencher com "S" para se enquadrar na regra de financiamento de benefícios por incapacidade relacionado ao trabalho ou preencher com um (N) (CF/88, art. 201, § 10).
		''' </summary>
		Public ReadOnly Property FinanciamentoFGTS_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' The "S"/"N" rule in the summary is not enforced by this property; it only caches
				' and returns the condition.
				If Me._FinanciamentoFGTS_empes_J Is Nothing Then
					Me._FinanciamentoFGTS_empes_J = TearOff.FinanciamentoFGTS_empes
				End If

				Return Me._FinanciamentoFGTS_empes_J
			End Get

		End Property

		''' <summary>
		''' DebitoAutomatico_empes - 
		''' </summary>
		Public ReadOnly Property DebitoAutomatico_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DebitoAutomatico_empes_J Is Nothing Then
					Me._DebitoAutomatico_empes_J = TearOff.DebitoAutomatico_empes
				End If

				Return Me._DebitoAutomatico_empes_J
			End Get

		End Property

		''' <summary>
		''' AvisoSMS_empes - 
		''' </summary>
		Public ReadOnly Property AvisoSMS_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._AvisoSMS_empes_J Is Nothing Then
					Me._AvisoSMS_empes_J = TearOff.AvisoSMS_empes
				End If

				Return Me._AvisoSMS_empes_J
			End Get

		End Property

		''' <summary>
		''' AgendaRecolhimento_empes - 
		''' </summary>
		Public ReadOnly Property AgendaRecolhimento_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' The cache is keyed by field, not by name, so this property never consults the
				' clause's dictionary itself; only the tear-off does.
				If Me._AgendaRecolhimento_empes_J Is Nothing Then
					Me._AgendaRecolhimento_empes_J = TearOff.AgendaRecolhimento_empes
				End If

				Return Me._AgendaRecolhimento_empes_J
			End Get

		End Property

		''' <summary>
		''' DataAlt_empes - 
		''' </summary>
		Public ReadOnly Property DataAlt_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DataAlt_empes_J Is Nothing Then
					Me._DataAlt_empes_J = TearOff.DataAlt_empes
				End If

				Return Me._DataAlt_empes_J
			End Get

		End Property

		''' <summary>
		''' UsrAlt_empes - 
		''' </summary>
		Public ReadOnly Property UsrAlt_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._UsrAlt_empes_J Is Nothing Then
					Me._UsrAlt_empes_J = TearOff.UsrAlt_empes
				End If

				Return Me._UsrAlt_empes_J
			End Get

		End Property

		''' <summary>
		''' IndAcordoIsencaoMulta_empes - 
		''' </summary>
		Public ReadOnly Property IndAcordoIsencaoMulta_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._IndAcordoIsencaoMulta_empes_J Is Nothing Then
					Me._IndAcordoIsencaoMulta_empes_J = TearOff.IndAcordoIsencaoMulta_empes
				End If

				Return Me._IndAcordoIsencaoMulta_empes_J
			End Get

		End Property

		''' <summary>
		''' InfoComplementares_empes - 
		''' </summary>
		Public ReadOnly Property InfoComplementares_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._InfoComplementares_empes_J Is Nothing Then
					Me._InfoComplementares_empes_J = TearOff.InfoComplementares_empes
				End If

				Return Me._InfoComplementares_empes_J
			End Get

		End Property

		''' <summary>
		''' IndSocioOstensivo_empes - 
		''' </summary>
		Public ReadOnly Property IndSocioOstensivo_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' This getter relies on TearOff exposing a property with the same name, and sets
				' the cached field from it on the first read only.
				If Me._IndSocioOstensivo_empes_J Is Nothing Then
					Me._IndSocioOstensivo_empes_J = TearOff.IndSocioOstensivo_empes
				End If

				Return Me._IndSocioOstensivo_empes_J
			End Get

		End Property

		''' <summary>
		''' IndSituacaoEspecial_empes - 
		''' </summary>
		Public ReadOnly Property IndSituacaoEspecial_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._IndSituacaoEspecial_empes_J Is Nothing Then
					Me._IndSituacaoEspecial_empes_J = TearOff.IndSituacaoEspecial_empes
				End If

				Return Me._IndSituacaoEspecial_empes_J
			End Get

		End Property

		''' <summary>
		''' IndSitucaoPesFis_empes - 
		''' </summary>
		Public ReadOnly Property IndSitucaoPesFis_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._IndSitucaoPesFis_empes_J Is Nothing Then
					Me._IndSitucaoPesFis_empes_J = TearOff.IndSitucaoPesFis_empes
				End If

				Return Me._IndSitucaoPesFis_empes_J
			End Get

		End Property

		''' <summary>
		''' ProcMenorAprendiz_empes - 
		''' </summary>
		Public ReadOnly Property ProcMenorAprendiz_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ProcMenorAprendiz_empes_J Is Nothing Then
					Me._ProcMenorAprendiz_empes_J = TearOff.ProcMenorAprendiz_empes
				End If

				Return Me._ProcMenorAprendiz_empes_J
			End Get

		End Property

		''' <summary>
		''' ProcJudTerceiro_empes - 
		''' </summary>
		Public ReadOnly Property ProcJudTerceiro_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' On the first read, the clause gains a condition for this column unless the
				' tear-off finds one already filed under its key.
				If Me._ProcJudTerceiro_empes_J Is Nothing Then
					Me._ProcJudTerceiro_empes_J = TearOff.ProcJudTerceiro_empes
				End If

				Return Me._ProcJudTerceiro_empes_J
			End Get

		End Property

		''' <summary>
		''' RegistroPonto_empes - 
		''' </summary>
		Public ReadOnly Property RegistroPonto_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._RegistroPonto_empes_J Is Nothing Then
					Me._RegistroPonto_empes_J = TearOff.RegistroPonto_empes
				End If

				Return Me._RegistroPonto_empes_J
			End Get

		End Property

		''' <summary>
		''' IndContratoAprendiz_empes - 
		''' </summary>
		Public ReadOnly Property IndContratoAprendiz_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._IndContratoAprendiz_empes_J Is Nothing Then
					Me._IndContratoAprendiz_empes_J = TearOff.IndContratoAprendiz_empes
				End If

				Return Me._IndContratoAprendiz_empes_J
			End Get

		End Property

		''' <summary>
		''' IndEntidadeEducativa_empes - 
		''' </summary>
		Public ReadOnly Property IndEntidadeEducativa_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._IndEntidadeEducativa_empes_J Is Nothing Then
					Me._IndEntidadeEducativa_empes_J = TearOff.IndEntidadeEducativa_empes
				End If

				Return Me._IndEntidadeEducativa_empes_J
			End Get

		End Property

		''' <summary>
		''' IndContDeficiencia_empes - 
		''' </summary>
		Public ReadOnly Property IndContDeficiencia_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._IndContDeficiencia_empes_J Is Nothing Then
					Me._IndContDeficiencia_empes_J = TearOff.IndContDeficiencia_empes
				End If

				Return Me._IndContDeficiencia_empes_J
			End Get

		End Property

		''' <summary>
		''' IndTrabalhoTemporario_empes - 
		''' </summary>
		Public ReadOnly Property IndTrabalhoTemporario_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' Example: reading IndTrabalhoTemporario_empes and then
				' NumRegTrabalhoTemporario_empes makes two tear-off calls and fills two separate
				' fields.
				If Me._IndTrabalhoTemporario_empes_J Is Nothing Then
					Me._IndTrabalhoTemporario_empes_J = TearOff.IndTrabalhoTemporario_empes
				End If

				Return Me._IndTrabalhoTemporario_empes_J
			End Get

		End Property

		''' <summary>
		''' NumRegTrabalhoTemporario_empes - 
		''' </summary>
		Public ReadOnly Property NumRegTrabalhoTemporario_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumRegTrabalhoTemporario_empes_J Is Nothing Then
					Me._NumRegTrabalhoTemporario_empes_J = TearOff.NumRegTrabalhoTemporario_empes
				End If

				Return Me._NumRegTrabalhoTemporario_empes_J
			End Get

		End Property

		''' <summary>
		''' NumProcDeficiencia_empes - 
		''' </summary>
		Public ReadOnly Property NumProcDeficiencia_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumProcDeficiencia_empes_J Is Nothing Then
					Me._NumProcDeficiencia_empes_J = TearOff.NumProcDeficiencia_empes
				End If

				Return Me._NumProcDeficiencia_empes_J
			End Get

		End Property

		''' <summary>
		''' IndContrSubstituida_empes - 
		''' </summary>
		Public ReadOnly Property IndContrSubstituida_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._IndContrSubstituida_empes_J Is Nothing Then
					Me._IndContrSubstituida_empes_J = TearOff.IndContrSubstituida_empes
				End If

				Return Me._IndContrSubstituida_empes_J
			End Get

		End Property

		''' <summary>
		''' IndDesFolha_empes - 
		''' </summary>
		Public ReadOnly Property IndDesFolha_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._IndDesFolha_empes_J Is Nothing Then
					Me._IndDesFolha_empes_J = TearOff.IndDesFolha_empes
				End If

				Return Me._IndDesFolha_empes_J
			End Get

		End Property

		''' <summary>
		''' DtInicioF1_empes - 
		''' </summary>
		Public ReadOnly Property DtInicioF1_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' The four DtInicioF/TipoAmbF pairs each have independent fields; reading
				' DtInicioF1_empes does not create or cache anything for TipoAmbF1_empes.
				If Me._DtInicioF1_empes_J Is Nothing Then
					Me._DtInicioF1_empes_J = TearOff.DtInicioF1_empes
				End If

				Return Me._DtInicioF1_empes_J
			End Get

		End Property

		''' <summary>
		''' TipoAmbF1_empes - 
		''' </summary>
		Public ReadOnly Property TipoAmbF1_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._TipoAmbF1_empes_J Is Nothing Then
					Me._TipoAmbF1_empes_J = TearOff.TipoAmbF1_empes
				End If

				Return Me._TipoAmbF1_empes_J
			End Get

		End Property

		''' <summary>
		''' DtInicioF2_empes - 
		''' </summary>
		Public ReadOnly Property DtInicioF2_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DtInicioF2_empes_J Is Nothing Then
					Me._DtInicioF2_empes_J = TearOff.DtInicioF2_empes
				End If

				Return Me._DtInicioF2_empes_J
			End Get

		End Property

		''' <summary>
		''' TipoAmbF2_empes - 
		''' </summary>
		Public ReadOnly Property TipoAmbF2_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._TipoAmbF2_empes_J Is Nothing Then
					Me._TipoAmbF2_empes_J = TearOff.TipoAmbF2_empes
				End If

				Return Me._TipoAmbF2_empes_J
			End Get

		End Property

		''' <summary>
		''' DtInicioF3_empes - 
		''' </summary>
		Public ReadOnly Property DtInicioF3_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DtInicioF3_empes_J Is Nothing Then
					Me._DtInicioF3_empes_J = TearOff.DtInicioF3_empes
				End If

				Return Me._DtInicioF3_empes_J
			End Get

		End Property

		''' <summary>
		''' TipoAmbF3_empes - 
		''' </summary>
		Public ReadOnly Property TipoAmbF3_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._TipoAmbF3_empes_J Is Nothing Then
					Me._TipoAmbF3_empes_J = TearOff.TipoAmbF3_empes
				End If

				Return Me._TipoAmbF3_empes_J
			End Get

		End Property

		''' <summary>
		''' DtInicioF4_empes - 
		''' </summary>
		Public ReadOnly Property DtInicioF4_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DtInicioF4_empes_J Is Nothing Then
					Me._DtInicioF4_empes_J = TearOff.DtInicioF4_empes
				End If

				Return Me._DtInicioF4_empes_J
			End Get

		End Property

		''' <summary>
		''' TipoAmbF4_empes - 
		''' </summary>
		Public ReadOnly Property TipoAmbF4_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._TipoAmbF4_empes_J Is Nothing Then
					Me._TipoAmbF4_empes_J = TearOff.TipoAmbF4_empes
				End If

				Return Me._TipoAmbF4_empes_J
			End Get

		End Property

		''' <summary>
		''' DtSEFIPAlocacao_empes - 
		''' </summary>
		Public ReadOnly Property DtSEFIPAlocacao_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				' The first read fills the field from the tear-off; after that, this property
				' answers without touching TearOff or the clause.
				If Me._DtSEFIPAlocacao_empes_J Is Nothing Then
					Me._DtSEFIPAlocacao_empes_J = TearOff.DtSEFIPAlocacao_empes
				End If

				Return Me._DtSEFIPAlocacao_empes_J
			End Get

		End Property

		''' <summary>
		''' IndOptRegEletron_empes - 
		''' </summary>
		Public ReadOnly Property IndOptRegEletron_empes() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._IndOptRegEletron_empes_J Is Nothing Then
					Me._IndOptRegEletron_empes_J = TearOff.IndOptRegEletron_empes
				End If

				' Once the field is set, no further read of this property changes the clause until
				' a reset clears the field.
				Return Me._IndOptRegEletron_empes_J
			End Get

		End Property

#End Region 'JoinClause Public Properties

	End Class
#End Region	'JoinClause_Gen

End Class
#End If
