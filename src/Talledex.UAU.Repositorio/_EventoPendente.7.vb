' Adds join-building helpers to the _EventoPendente entity. Each property of the nested
' TearOffJoinParameter returns a JoinCondition for one EventoPendente column. On first read it
' builds that condition with an equality operand and registers it on the shared _clause. A later
' read that finds the same name in JoinConditions returns the stored condition instead. JoinsProxy
' maps a joined alias to a new JoinClause wrapper over its base entry, or to Nothing when the
' alias is absent. Callers pick a join through JoinsProxy, then read column properties to attach
' conditions to it.
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL
Imports System.Xml.Serialization
Imports System.Data.SqlClient

Partial Public MustInherit Class _EventoPendente
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Nested Classes"
#Region "JoinClause Nested Class"
   Partial Public Class JoinClause

#Region "TearOffJoinParameter Nested Class"
      Partial Public Class TearOffJoinParameter

	      ''' <summary>
	      ''' Get-or-create: the key tested in JoinConditions and the first constructor argument are
	      ''' the same literal. If the two drift apart, the lookup misses and every read builds and
	      ''' adds another condition.
	      ''' </summary>
	      Public ReadOnly Property AcaoEvento_evtp() As JoinCondition
	         Get
					' Stays unassigned only on paths that cannot occur, since both branches below
					' set it before the Return.
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("AcaoEvento_evtp") Then
						e = _clause.JoinConditions("AcaoEvento_evtp")
					Else
						' A new condition starts with Operand.Equal, the column's entry from
						' Parameters, empty and Nothing placeholders, and the table name
						' "EventoPendente".
						e = New JoinCondition("AcaoEvento_evtp", Parameters.AcaoEvento_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						' Registering is a side effect of the getter. Merely reading the property,
						' even just to inspect it, adds the condition to the join on _clause.
						_clause.AddJoinCondition(e)
		         End If
					' Callers get the registered instance, so changes they make to it affect the
					' condition already held by _clause.
					Return e
	         End Get
	      End Property

	      ''' <summary>
	      ''' Same pattern as AcaoEvento_evtp. Each column property differs only in its key string
	      ''' and its Parameters member.
	      ''' </summary>
	      Public ReadOnly Property IdRegistro_evtp() As JoinCondition
	         Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("IdRegistro_evtp") Then
						e = _clause.JoinConditions("IdRegistro_evtp")
					Else
						e = New JoinCondition("IdRegistro_evtp", Parameters.IdRegistro_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						_clause.AddJoinCondition(e)
		         End If
					Return e
	         End Get
	      End Property

	      ''' <summary>
	      ''' The XML column gets the same Equal default as scalar columns; nothing here picks an
	      ''' operand by column type.
	      ''' </summary>
	      Public ReadOnly Property XMLEvento_evtp() As JoinCondition
	         Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("XMLEvento_evtp") Then
						e = _clause.JoinConditions("XMLEvento_evtp")
					Else
						e = New JoinCondition("XMLEvento_evtp", Parameters.XMLEvento_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						_clause.AddJoinCondition(e)
		         End If
					Return e
	         End Get
	      End Property

	      Public ReadOnly Property UsrAlt_evtp() As JoinCondition
	         Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrAlt_evtp") Then
						e = _clause.JoinConditions("UsrAlt_evtp")
					Else
						e = New JoinCondition("UsrAlt_evtp", Parameters.UsrAlt_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						_clause.AddJoinCondition(e)
		         End If
					Return e
	         End Get
	      End Property

	      Public ReadOnly Property CodObr_evtp() As JoinCondition
	         Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodObr_evtp") Then
						e = _clause.JoinConditions("CodObr_evtp")
					Else
						e = New JoinCondition("CodObr_evtp", Parameters.CodObr_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						_clause.AddJoinCondition(e)
		         End If
					Return e
	         End Get
	      End Property

	      ''' <summary>
	      ''' Retification key columns follow the same rule: the literal must match in ContainsKey,
	      ''' the indexer and the constructor.
	      ''' </summary>
	      Public ReadOnly Property CodEmpEvtcRetif_evtp() As JoinCondition
	         Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodEmpEvtcRetif_evtp") Then
						e = _clause.JoinConditions("CodEmpEvtcRetif_evtp")
					Else
						e = New JoinCondition("CodEmpEvtcRetif_evtp", Parameters.CodEmpEvtcRetif_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						_clause.AddJoinCondition(e)
		         End If
					Return e
	         End Get
	      End Property

	      ''' <summary>
	      ''' Companion to CodEmpEvtcRetif_evtp. Each is registered independently, so reading only
	      ''' one adds only that condition.
	      ''' </summary>
	      Public ReadOnly Property NumSeqEvtcRetif_evtp() As JoinCondition
	         Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumSeqEvtcRetif_evtp") Then
						e = _clause.JoinConditions("NumSeqEvtcRetif_evtp")
					Else
						e = New JoinCondition("NumSeqEvtcRetif_evtp", Parameters.NumSeqEvtcRetif_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						_clause.AddJoinCondition(e)
		         End If
					Return e
	         End Get
	      End Property

	      Public ReadOnly Property NumCapRH_evtp() As JoinCondition
	         Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumCapRH_evtp") Then
						e = _clause.JoinConditions("NumCapRH_evtp")
					Else
						e = New JoinCondition("NumCapRH_evtp", Parameters.NumCapRH_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						_clause.AddJoinCondition(e)
		         End If
					Return e
	         End Get
	      End Property

	      ''' <summary>
	      ''' Date columns also default to Equal. Any range comparison would have to be arranged on
	      ''' the returned condition by the caller.
	      ''' </summary>
	      Public ReadOnly Property DataFolha_evtp() As JoinCondition
	         Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataFolha_evtp") Then
						e = _clause.JoinConditions("DataFolha_evtp")
					Else
						e = New JoinCondition("DataFolha_evtp", Parameters.DataFolha_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						_clause.AddJoinCondition(e)
		         End If
					Return e
	         End Get
	      End Property

	      Public ReadOnly Property VersaoLayout_evtp() As JoinCondition
	         Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("VersaoLayout_evtp") Then
						e = _clause.JoinConditions("VersaoLayout_evtp")
					Else
						e = New JoinCondition("VersaoLayout_evtp", Parameters.VersaoLayout_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						_clause.AddJoinCondition(e)
		         End If
					Return e
	         End Get
	      End Property

	      Public ReadOnly Property CodResposta_evtp() As JoinCondition
	         Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodResposta_evtp") Then
						e = _clause.JoinConditions("CodResposta_evtp")
					Else
						e = New JoinCondition("CodResposta_evtp", Parameters.CodResposta_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						_clause.AddJoinCondition(e)
		         End If
					Return e
	         End Get
	      End Property

	      ''' <summary>
	      ''' Reading both DataInicio_evtp and DataTermino_evtp registers two separate conditions,
	      ''' one per key.
	      ''' </summary>
	      Public ReadOnly Property DataInicio_evtp() As JoinCondition
	         Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataInicio_evtp") Then
						e = _clause.JoinConditions("DataInicio_evtp")
					Else
						e = New JoinCondition("DataInicio_evtp", Parameters.DataInicio_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						_clause.AddJoinCondition(e)
		         End If
					Return e
	         End Get
	      End Property

	      Public ReadOnly Property DataTermino_evtp() As JoinCondition
	         Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataTermino_evtp") Then
						e = _clause.JoinConditions("DataTermino_evtp")
					Else
						e = New JoinCondition("DataTermino_evtp", Parameters.DataTermino_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						_clause.AddJoinCondition(e)
		         End If
					Return e
	         End Get
	      End Property

	      ''' <summary>
	      ''' Last column of the set. A new column needs a property here with matching key,
	      ''' Parameters member and table name.
	      ''' </summary>
	      Public ReadOnly Property ReciboManual_evtp() As JoinCondition
	         Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ReciboManual_evtp") Then
						e = _clause.JoinConditions("ReciboManual_evtp")
					Else
						e = New JoinCondition("ReciboManual_evtp", Parameters.ReciboManual_evtp, "", WhereParameter.Operand.Equal, False, Nothing, "EventoPendente")
						_clause.AddJoinCondition(e)
		         End If
					Return e
	         End Get
	      End Property


      End Class
#End Region

   End Class
#End Region

#Region "JoinsProxy Nested Class"

      ''' <summary>
      ''' Holds all of the available join parameters.
      ''' </summary>
      <System.Runtime.InteropServices.ComVisible(False)> _
      Public Class JoinsProxy
				Inherits ListJoinsParameter

#Region "Nested JoinParameter Properties"

         ''' <summary>
         ''' Adds no state of its own; Contains and the stored entries come from the inherited
         ''' ListJoinsParameter.
         ''' </summary>
         Public Sub New()
         End Sub


         ''' <summary>
         ''' Shadows hides the base indexer, so lookups through a JoinsProxy reference return the
         ''' entity-specific JoinClause. Code holding the object as ListJoinsParameter still reaches
         ''' the base indexer.
         ''' </summary>
         Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		      Get
		         ' An unknown alias yields Nothing rather than an exception, so callers must test
		         ' the result before reading column properties from it.
		         If Me.Contains(JoinedAlias) Then
		            ' A fresh wrapper is built on every access, so two reads of the same alias
		            ' return different JoinClause objects. Keep the reference if object identity
		            ' matters.
		            Return New JoinClause(MyBase.Item(JoinedAlias))
		         Else
		            ' Returning Nothing also covers a Nothing or empty alias, whenever the base
		            ' Contains reports it absent.
		            Return Nothing
		         End If
		      End Get
         End Property

#End Region

      End Class
#End Region

#End Region

End Class
