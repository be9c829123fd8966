' Supplies lazily created, cached join conditions for each column of the ExtratoAuditoria entity,
' plus an indexer that finds a join by alias. Each property on TearOffJoinParameter looks up its
' column name in the JoinConditions collection of the shared _clause and returns that condition if
' it is there. Otherwise it builds a new equality condition, registers it on the clause and
' returns it. JoinsProxy is the entry point: indexing it by alias wraps the stored join in a
' JoinClause. The join conditions are then reached through that clause.
Imports Talledex.UAU.DAL
Imports System

Partial Public MustInherit Class _ExtratoAuditoria
	Inherits SqlClientEntity

	#Region "Where Clause"
		Partial Public Class JoinClause
			
			#Region "TearOff's"
			Partial Public Class TearOffJoinParameter

				''' <summary>
				''' Reading this property changes state. The first read adds a condition to _clause,
				''' so even an inspection in a debugger or a log call will put this column into the
				''' join. Later reads return the same stored instance, so changes made to it carry
				''' over between reads.
				''' </summary>
				Public ReadOnly Property ValSaldoFimUau_exa() As JoinCondition
					Get
						' The lookup key must be the same string that the condition was created
						' with. If the two literals drift apart after a rename, every read misses
						' the cache and registers a new, duplicate condition.
						If Me._clause.JoinConditions.ContainsKey("ValSaldoFimUau_exa") Then
							Return Me._clause.JoinConditions("ValSaldoFimUau_exa")
						Else
							' The comparison starts as Operand.Equal, and the last argument ties
							' the condition to the ExtratoAuditoria entity. Every property in this
							' class passes the same fixed arguments and differs only in the column
							' name and the matching entry from Parameters.
							Dim e As JoinCondition = New JoinCondition("ValSaldoFimUau_exa", Parameters.ValSaldoFimUau_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							' Registering before returning is what makes the next read hit the
							' ContainsKey branch. If this call is dropped, every read hands back a
							' new, unattached condition that plays no part in the join.
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property ValSaldoIniExtrato_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("ValSaldoIniExtrato_exa") Then
							Return Me._clause.JoinConditions("ValSaldoIniExtrato_exa")
						Else
							' The column name and the Parameters entry are paired by hand. Passing
							' the wrong Parameters member would bind this condition to another
							' column's parameter under this column's key.
							Dim e As JoinCondition = New JoinCondition("ValSaldoIniExtrato_exa", Parameters.ValSaldoIniExtrato_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property ValCredEletExtrato_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("ValCredEletExtrato_exa") Then
							Return Me._clause.JoinConditions("ValCredEletExtrato_exa")
						Else
							' This follows the same get-or-create pattern. Two reads of
							' ValCredEletExtrato_exa on one clause give the same object, and the
							' clause ends up with exactly one entry under this name.
							Dim e As JoinCondition = New JoinCondition("ValCredEletExtrato_exa", Parameters.ValCredEletExtrato_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property ValDebEletExtrato_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("ValDebEletExtrato_exa") Then
							Return Me._clause.JoinConditions("ValDebEletExtrato_exa")
						Else
							Dim e As JoinCondition = New JoinCondition("ValDebEletExtrato_exa", Parameters.ValDebEletExtrato_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property ValSaldoFimExtrato_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("ValSaldoFimExtrato_exa") Then
							Return Me._clause.JoinConditions("ValSaldoFimExtrato_exa")
						Else
							' If several column properties are read, each adds its own entry. For
							' example, reading ValSaldoFimExtrato_exa and then ValDifSaldoFim_exa
							' leaves two separate conditions in JoinConditions.
							Dim e As JoinCondition = New JoinCondition("ValSaldoFimExtrato_exa", Parameters.ValSaldoFimExtrato_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property ValDifSaldoIni_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("ValDifSaldoIni_exa") Then
							Return Me._clause.JoinConditions("ValDifSaldoIni_exa")
						Else
							Dim e As JoinCondition = New JoinCondition("ValDifSaldoIni_exa", Parameters.ValDifSaldoIni_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property ValDifCredElet_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("ValDifCredElet_exa") Then
							Return Me._clause.JoinConditions("ValDifCredElet_exa")
						Else
							Dim e As JoinCondition = New JoinCondition("ValDifCredElet_exa", Parameters.ValDifCredElet_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property ValDifDebElet_exa() As JoinCondition
					Get
						' The check and the insert are two separate steps with no lock. The cache
						' only holds as long as a single clause is not filled from several threads
						' at the same moment.
						If Me._clause.JoinConditions.ContainsKey("ValDifDebElet_exa") Then
							Return Me._clause.JoinConditions("ValDifDebElet_exa")
						Else
							Dim e As JoinCondition = New JoinCondition("ValDifDebElet_exa", Parameters.ValDifDebElet_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property ValDifSaldoFim_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("ValDifSaldoFim_exa") Then
							Return Me._clause.JoinConditions("ValDifSaldoFim_exa")
						Else
							Dim e As JoinCondition = New JoinCondition("ValDifSaldoFim_exa", Parameters.ValDifSaldoFim_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				''' <summary>
				''' This getter follows the same create-once behaviour as the value columns. Every
				''' column getter in this class is built the same way, whatever the column's data
				''' type.
				''' </summary>
				Public ReadOnly Property StatusControleFin_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("StatusControleFin_exa") Then
							Return Me._clause.JoinConditions("StatusControleFin_exa")
						Else
							Dim e As JoinCondition = New JoinCondition("StatusControleFin_exa", Parameters.StatusControleFin_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property CodigoCmf_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("CodigoCmf_exa") Then
							Return Me._clause.JoinConditions("CodigoCmf_exa")
						Else
							Dim e As JoinCondition = New JoinCondition("CodigoCmf_exa", Parameters.CodigoCmf_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property ObsValidacao_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("ObsValidacao_exa") Then
							Return Me._clause.JoinConditions("ObsValidacao_exa")
						Else
							Dim e As JoinCondition = New JoinCondition("ObsValidacao_exa", Parameters.ObsValidacao_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property DataValidacao_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("DataValidacao_exa") Then
							Return Me._clause.JoinConditions("DataValidacao_exa")
						Else
							' DataValidacao_exa is also created with Operand.Equal here, so a date
							' column starts as an exact-match comparison unless the returned
							' condition is adjusted.
							Dim e As JoinCondition = New JoinCondition("DataValidacao_exa", Parameters.DataValidacao_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property UsrValidou_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("UsrValidou_exa") Then
							Return Me._clause.JoinConditions("UsrValidou_exa")
						Else
							Dim e As JoinCondition = New JoinCondition("UsrValidou_exa", Parameters.UsrValidou_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property PossuiRetroativo_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("PossuiRetroativo_exa") Then
							Return Me._clause.JoinConditions("PossuiRetroativo_exa")
						Else
							Dim e As JoinCondition = New JoinCondition("PossuiRetroativo_exa", Parameters.PossuiRetroativo_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property DataExtrato_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("DataExtrato_exa") Then
							Return Me._clause.JoinConditions("DataExtrato_exa")
						Else
							' Both DataExtrato_exa and DataValidacao_exa are created here with the
							' same initial equality operand as the other columns. No special
							' handling for dates takes place in this getter.
							Dim e As JoinCondition = New JoinCondition("DataExtrato_exa", Parameters.DataExtrato_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property ArquivoExtrato_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("ArquivoExtrato_exa") Then
							Return Me._clause.JoinConditions("ArquivoExtrato_exa")
						Else
							Dim e As JoinCondition = New JoinCondition("ArquivoExtrato_exa", Parameters.ArquivoExtrato_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property ValSaldoBloqueado24h_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("ValSaldoBloqueado24h_exa") Then
							Return Me._clause.JoinConditions("ValSaldoBloqueado24h_exa")
						Else
							' The cache key is the full name, so ValSaldoBloqueado24h_exa and
							' ValSaldoBloqueadoAcima24h_exa are stored separately even though one
							' name begins with the other.
							Dim e As JoinCondition = New JoinCondition("ValSaldoBloqueado24h_exa", Parameters.ValSaldoBloqueado24h_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property ValSaldoBloqueadoAcima24h_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("ValSaldoBloqueadoAcima24h_exa") Then
							Return Me._clause.JoinConditions("ValSaldoBloqueadoAcima24h_exa")
						Else
							Dim e As JoinCondition = New JoinCondition("ValSaldoBloqueadoAcima24h_exa", Parameters.ValSaldoBloqueadoAcima24h_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property NomeArquivo_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("NomeArquivo_exa") Then
							Return Me._clause.JoinConditions("NomeArquivo_exa")
						Else
							Dim e As JoinCondition = New JoinCondition("NomeArquivo_exa", Parameters.NomeArquivo_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property

				Public ReadOnly Property LocalArquivo_exa() As JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey("LocalArquivo_exa") Then
							Return Me._clause.JoinConditions("LocalArquivo_exa")
						Else
							' This is the last column getter. A new column needs a property copied
							' from this pattern, with the name kept identical in the key check,
							' the lookup and the constructor call.
							Dim e As JoinCondition = New JoinCondition("LocalArquivo_exa", Parameters.LocalArquivo_exa, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoria")
							Me._clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property


			End Class
			#End Region	
		End Class

		''' <summary>
		''' The ComVisible(False) attribute hides this indexer type from COM clients, so it can only
		''' be used from .NET code.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class JoinsProxy
			Inherits DynamicQuery.ListJoinsParameter

			''' <summary>
			''' The constructor does nothing. All joins are held by the inherited ListJoinsParameter
			''' collection that this type indexes.
			''' </summary>
			Public Sub New()
			End Sub
			''' <summary>
			''' Default makes this the indexer, so proxy("alias") returns a typed JoinClause in
			''' place of the base element. Because it is declared Overloads, the base class's own
			''' Item remains reachable through MyBase.
			''' </summary>
			Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					' The alias is checked before the read, so an unknown alias returns Nothing
					' rather than reaching the base indexer. Callers must test the result for
					' Nothing before reading properties on it.
					If Me.Contains(JoinedAlias) Then
						Dim existing = MyBase.Item(JoinedAlias)
						' Each read creates a new JoinClause wrapper around the same stored join.
						' Two reads of one alias therefore give different objects, so compare them
						' by their content rather than by reference.
						Return New JoinClause(existing)
					Else
						Return Nothing
					End If
				End Get
			End Property
		End Class

	#End Region	
			
End Class
