' Builds aggregate parameters for the _Sindicato entity's query, one per column, and keeps each
' from being registered more than once between resets. A TearOffAggregateParameter getter creates
' an AggregateParameter from a column name and its Parameters entry, then adds it to the query
' held by the clause's _entity on every read. The AggregateClause properties sit in front of it.
' They call the tear-off only while their backing field is Nothing and return the stored object
' after that. AggregateClauseReset sets all those fields back to Nothing and flushes the query's
' aggregate parameters, so the next reads register fresh ones.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Sindicato
	Inherits SqlClientEntity

#Region "AggregateClause"

	Partial Public Class AggregateClause

#Region "DataDissidio_Sind - AggregateParameter"

           ''' <summary>
           ''' Returns the same AggregateParameter on every read until AggregateClauseReset clears
           ''' the field. Anything set on it by one caller is therefore seen by every later caller
           ''' on this clause.
           ''' </summary>
           Public ReadOnly Property DataDissidio_Sind() As AggregateParameter
               Get
                   ' This cache keeps each column to one registered parameter. The TearOff getter
                   ' builds a new AggregateParameter and adds it to the entity's query on every
                   ' read. Calling TearOff on every access would therefore add another parameter
                   ' to the query each time this property is read.
                   If _DataDissidio_Sind_W Is Nothing Then
                       ' The assignment happens only after TearOff.DataDissidio_Sind returns. If
                       ' creating or registering the parameter throws, the field stays Nothing and
                       ' the next read starts over from the tear-off.
                       _DataDissidio_Sind_W = TearOff.DataDissidio_Sind
                   End If
                   ' Example: the first read registers one parameter and stores it, and a second
                   ' and third read return that same object. The query still holds one
                   ' DataDissidio_Sind parameter after all three reads.
                   Return _DataDissidio_Sind_W
               End Get
           End Property

#End Region

#Region "Tarefa_Sind - AggregateParameter"

           ''' <summary>
           ''' Same get-or-create pattern as DataDissidio_Sind. Between resets, every read returns
           ''' one shared Tarefa_Sind parameter, and that parameter has been registered exactly
           ''' once.
           ''' </summary>
           Public ReadOnly Property Tarefa_Sind() As AggregateParameter
               Get
                   ' Is Nothing is the only test. The field is filled only when it was never set
                   ' or AggregateClauseReset has just cleared it.
                   If _Tarefa_Sind_W Is Nothing Then
                       ' Through this clause, this is the only point that adds a Tarefa_Sind
                       ' parameter to the query.
                       _Tarefa_Sind_W = TearOff.Tarefa_Sind
                   End If
                   Return _Tarefa_Sind_W
               End Get
           End Property

#End Region

#Region "AssidHoraExt_Sind - AggregateParameter"

           ''' <summary>
           ''' The object returned belongs to the clause and stays the answer for AssidHoraExt_Sind
           ''' until AggregateClauseReset drops it.
           ''' </summary>
           Public ReadOnly Property AssidHoraExt_Sind() As AggregateParameter
               Get
                   If _AssidHoraExt_Sind_W Is Nothing Then
                       ' Example: read, reset, read gives two distinct objects. The reset flushed
                       ' the query's aggregate parameters, so only the second object is registered
                       ' afterwards.
                       _AssidHoraExt_Sind_W = TearOff.AssidHoraExt_Sind
                   End If
                   Return _AssidHoraExt_Sind_W
               End Get
           End Property

#End Region

#Region "PericulHoraExt_Sind - AggregateParameter"

           ''' <summary>
           ''' Each column has its own backing field. Reading PericulHoraExt_Sind never fills the
           ''' fields of AssidHoraExt_Sind or InsalubHoraExt_Sind, and never registers their
           ''' parameters.
           ''' </summary>
           Public ReadOnly Property PericulHoraExt_Sind() As AggregateParameter
               Get
                   If _PericulHoraExt_Sind_W Is Nothing Then
                       ' The tear-off reads _clause._entity at the moment of this call, so the
                       ' parameter goes to the query the entity holds right now.
                       _PericulHoraExt_Sind_W = TearOff.PericulHoraExt_Sind
                   End If
                   Return _PericulHoraExt_Sind_W
               End Get
           End Property

#End Region

#Region "InsalubHoraExt_Sind - AggregateParameter"

           ''' <summary>
           ''' A getter of the same name exists on TearOffAggregateParameter. Reading that one
           ''' directly skips this cache and registers an extra parameter each time.
           ''' </summary>
           Public ReadOnly Property InsalubHoraExt_Sind() As AggregateParameter
               Get
                   If _InsalubHoraExt_Sind_W Is Nothing Then
                       ' When this line throws, the field is left as Nothing, so a failed
                       ' registration is not remembered as a success.
                       _InsalubHoraExt_Sind_W = TearOff.InsalubHoraExt_Sind
                   End If
                   Return _InsalubHoraExt_Sind_W
               End Get
           End Property

#End Region

#Region "PorcReducaoValeTrans_Sind - AggregateParameter"

           ''' <summary>
           ''' A column added to this clause needs three things that match: a backing field cleared
           ''' in AggregateClauseReset, a cached property like this one, and a tear-off getter with
           ''' the same name.
           ''' </summary>
           Public ReadOnly Property PorcReducaoValeTrans_Sind() As AggregateParameter
               Get
                   If _PorcReducaoValeTrans_Sind_W Is Nothing Then
                       ' Example: two callers each read PorcReducaoValeTrans_Sind. Only the first
                       ' reaches this line, and the second gets the object the first stored.
                       _PorcReducaoValeTrans_Sind_W = TearOff.PorcReducaoValeTrans_Sind
                   End If
                   Return _PorcReducaoValeTrans_Sind_W
               End Get
           End Property

#End Region

#Region "TempoCompletado_Sind - AggregateParameter"

           ''' <summary>
           ''' Between resets, one TempoCompletado_Sind parameter serves every caller of this
           ''' clause.
           ''' </summary>
           Public ReadOnly Property TempoCompletado_Sind() As AggregateParameter
               Get
                   If _TempoCompletado_Sind_W Is Nothing Then
                       ' The tear-off getter returns the same object it registered, so the value
                       ' stored here is the one the query received.
                       _TempoCompletado_Sind_W = TearOff.TempoCompletado_Sind
                   End If
                   Return _TempoCompletado_Sind_W
               End Get
           End Property

#End Region

#Region "QtdeAnoAvisoPrevio_Sind - AggregateParameter"

           ''' <summary>
           ''' The lazy fill means constructing the clause registers nothing. Parameters appear in
           ''' the query only for the columns that are actually read.
           ''' </summary>
           Public ReadOnly Property QtdeAnoAvisoPrevio_Sind() As AggregateParameter
               Get
                   If _QtdeAnoAvisoPrevio_Sind_W Is Nothing Then
                       ' Runs at most once for this column per reset, whichever caller reads
                       ' QtdeAnoAvisoPrevio_Sind first.
                       _QtdeAnoAvisoPrevio_Sind_W = TearOff.QtdeAnoAvisoPrevio_Sind
                   End If
                   Return _QtdeAnoAvisoPrevio_Sind_W
               End Get
           End Property

#End Region

#Region "QtdeHorasDia_Sind - AggregateParameter"

           ''' <summary>
           ''' Example: three reads of QtdeHorasDia_Sind add one parameter to the query. Three
           ''' direct reads of TearOff.QtdeHorasDia_Sind would add three.
           ''' </summary>
           Public ReadOnly Property QtdeHorasDia_Sind() As AggregateParameter
               Get
                   If _QtdeHorasDia_Sind_W Is Nothing Then
                       ' Nothing stored here is checked against the query. If the query is flushed
                       ' by some means other than AggregateClauseReset, this field still returns
                       ' its old object.
                       _QtdeHorasDia_Sind_W = TearOff.QtdeHorasDia_Sind
                   End If
                   Return _QtdeHorasDia_Sind_W
               End Get
           End Property

#End Region

#Region "QtdeHorasMensal_Sind - AggregateParameter"

           ''' <summary>
           ''' Same contract as the other cached columns: one object per reset, shared by every
           ''' reader.
           ''' </summary>
           Public ReadOnly Property QtdeHorasMensal_Sind() As AggregateParameter
               Get
                   If _QtdeHorasMensal_Sind_W Is Nothing Then
                       ' Filling the field before returning is what lets every later read return
                       ' early at the Is Nothing test.
                       _QtdeHorasMensal_Sind_W = TearOff.QtdeHorasMensal_Sind
                   End If
                   Return _QtdeHorasMensal_Sind_W
               End Get
           End Property

#End Region

#Region "UsrAlt_Sind - AggregateParameter"

           ''' <summary>
           ''' UsrAlt_Sind follows the same lazy pattern. Its field is cleared with all the others
           ''' in AggregateClauseReset.
           ''' </summary>
           Public ReadOnly Property UsrAlt_Sind() As AggregateParameter
               Get
                   If _UsrAlt_Sind_W Is Nothing Then
                       ' Example: after a reset this line runs again and replaces Nothing with a
                       ' newly registered parameter. The object from before the reset is not
                       ' reused.
                       _UsrAlt_Sind_W = TearOff.UsrAlt_Sind
                   End If
                   Return _UsrAlt_Sind_W
               End Get
           End Property

#End Region

#Region "DataAlt_Sind - AggregateParameter"

           ''' <summary>
           ''' DataAlt_Sind has its own backing field, separate from DataCad_Sind and
           ''' DataDissidio_Sind, and is registered independently of them.
           ''' </summary>
           Public ReadOnly Property DataAlt_Sind() As AggregateParameter
               Get
                   If _DataAlt_Sind_W Is Nothing Then
                       ' The object stored here is registered once by the tear-off. Later reads of
                       ' DataAlt_Sind add nothing to the query.
                       _DataAlt_Sind_W = TearOff.DataAlt_Sind
                   End If
                   Return _DataAlt_Sind_W
               End Get
           End Property

#End Region

#Region "AvisoPrevioNovo_Sind - AggregateParameter"

           ''' <summary>
           ''' First read registers, later reads reuse. The same holds for every cached property of
           ''' this clause.
           ''' </summary>
           Public ReadOnly Property AvisoPrevioNovo_Sind() As AggregateParameter
               Get
                   If _AvisoPrevioNovo_Sind_W Is Nothing Then
                       ' Reached only when the field is Nothing, so a caller cannot force a second
                       ' registration through this property.
                       _AvisoPrevioNovo_Sind_W = TearOff.AvisoPrevioNovo_Sind
                   End If
                   Return _AvisoPrevioNovo_Sind_W
               End Get
           End Property

#End Region

#Region "AvisoPrevioDia_Sind - AggregateParameter"

           ''' <summary>
           ''' AvisoPrevioDia_Sind is cached under its own field. Resetting is all-or-nothing:
           ''' AggregateClauseReset clears this field together with every other one.
           ''' </summary>
           Public ReadOnly Property AvisoPrevioDia_Sind() As AggregateParameter
               Get
                   If _AvisoPrevioDia_Sind_W Is Nothing Then
                       _AvisoPrevioDia_Sind_W = TearOff.AvisoPrevioDia_Sind
                   End If
                   Return _AvisoPrevioDia_Sind_W
               End Get
           End Property

#End Region

#Region "AvisoPrevioIndeniz_Sind - AggregateParameter"

           ''' <summary>
           ''' The result of this property is the same object on every read until a reset.
           ''' </summary>
           Public ReadOnly Property AvisoPrevioIndeniz_Sind() As AggregateParameter
               Get
                   If _AvisoPrevioIndeniz_Sind_W Is Nothing Then
                       ' Example: reading AvisoPrevioIndeniz_Sind and then
                       ' AvisoPrevioCompoeInd_Sind registers two parameters, one per column.
                       ' Reading either a second time registers nothing.
                       _AvisoPrevioIndeniz_Sind_W = TearOff.AvisoPrevioIndeniz_Sind
                   End If
                   Return _AvisoPrevioIndeniz_Sind_W
               End Get
           End Property

#End Region

#Region "AvisoPrevioCompoeInd_Sind - AggregateParameter"

           ''' <summary>
           ''' Shares nothing with AvisoPrevioIndeniz_Sind except the clause's entity. Each column
           ''' keeps its own field and parameter.
           ''' </summary>
           Public ReadOnly Property AvisoPrevioCompoeInd_Sind() As AggregateParameter
               Get
                   If _AvisoPrevioCompoeInd_Sind_W Is Nothing Then
                       _AvisoPrevioCompoeInd_Sind_W = TearOff.AvisoPrevioCompoeInd_Sind
                   End If
                   Return _AvisoPrevioCompoeInd_Sind_W
               End Get
           End Property

#End Region

#Region "FeriasConvencao_Sind - AggregateParameter"

           ''' <summary>
           ''' Reads before the first reset and reads after it see different objects. Callers
           ''' keeping a reference across AggregateClauseReset hold a parameter the query has
           ''' flushed.
           ''' </summary>
           Public ReadOnly Property FeriasConvencao_Sind() As AggregateParameter
               Get
                   If _FeriasConvencao_Sind_W Is Nothing Then
                       ' If TearOff or its entity is Nothing, this line throws and the field stays
                       ' Nothing.
                       _FeriasConvencao_Sind_W = TearOff.FeriasConvencao_Sind
                   End If
                   Return _FeriasConvencao_Sind_W
               End Get
           End Property

#End Region

#Region "FolhaLicenca_Sind - AggregateParameter"

           ''' <summary>
           ''' FolhaLicenca_Sind follows the same pattern: lazily created, registered once, cleared
           ''' by AggregateClauseReset.
           ''' </summary>
           Public ReadOnly Property FolhaLicenca_Sind() As AggregateParameter
               Get
                   If _FolhaLicenca_Sind_W Is Nothing Then
                       _FolhaLicenca_Sind_W = TearOff.FolhaLicenca_Sind
                   End If
                   Return _FolhaLicenca_Sind_W
               End Get
           End Property

#End Region

#Region "ParametroQtde_Sind - AggregateParameter"

           ''' <summary>
           ''' Within one reset period, the value returned for ParametroQtde_Sind never changes.
           ''' </summary>
           Public ReadOnly Property ParametroQtde_Sind() As AggregateParameter
               Get
                   If _ParametroQtde_Sind_W Is Nothing Then
                       _ParametroQtde_Sind_W = TearOff.ParametroQtde_Sind
                   End If
                   Return _ParametroQtde_Sind_W
               End Get
           End Property

#End Region

#Region "TrctPortaria_Sind - AggregateParameter"

           ''' <summary>
           ''' TrctPortaria_Sind is cached like the others. Its field appears among the assignments
           ''' in AggregateClauseReset.
           ''' </summary>
           Public ReadOnly Property TrctPortaria_Sind() As AggregateParameter
               Get
                   If _TrctPortaria_Sind_W Is Nothing Then
                       _TrctPortaria_Sind_W = TearOff.TrctPortaria_Sind
                   End If
                   Return _TrctPortaria_Sind_W
               End Get
           End Property

#End Region

#Region "MediaHoraExtraQtde_Sind - AggregateParameter"

           ''' <summary>
           ''' Example: a loop reading MediaHoraExtraQtde_Sind ten times still leaves exactly one
           ''' such parameter in the query.
           ''' </summary>
           Public ReadOnly Property MediaHoraExtraQtde_Sind() As AggregateParameter
               Get
                   If _MediaHoraExtraQtde_Sind_W Is Nothing Then
                       _MediaHoraExtraQtde_Sind_W = TearOff.MediaHoraExtraQtde_Sind
                   End If
                   Return _MediaHoraExtraQtde_Sind_W
               End Get
           End Property

#End Region

#Region "MediasAvisoPrevioSeparado_Sind - AggregateParameter"

           ''' <summary>
           ''' This is the longest column name in the clause. The cached property, its field and the
           ''' tear-off getter all spell it identically.
           ''' </summary>
           Public ReadOnly Property MediasAvisoPrevioSeparado_Sind() As AggregateParameter
               Get
                   If _MediasAvisoPrevioSeparado_Sind_W Is Nothing Then
                       _MediasAvisoPrevioSeparado_Sind_W = TearOff.MediasAvisoPrevioSeparado_Sind
                   End If
                   Return _MediasAvisoPrevioSeparado_Sind_W
               End Get
           End Property

#End Region

#Region "QtdeMesesAvisoPrevio_Sind - AggregateParameter"

           ''' <summary>
           ''' QtdeMesesAvisoPrevio_Sind is distinct from QtdeAnoAvisoPrevio_Sind. Each has its own
           ''' field and its own registered parameter.
           ''' </summary>
           Public ReadOnly Property QtdeMesesAvisoPrevio_Sind() As AggregateParameter
               Get
                   If _QtdeMesesAvisoPrevio_Sind_W Is Nothing Then
                       _QtdeMesesAvisoPrevio_Sind_W = TearOff.QtdeMesesAvisoPrevio_Sind
                   End If
                   Return _QtdeMesesAvisoPrevio_Sind_W
               End Get
           End Property

#End Region

#Region "TarefaBaseHoraExtra_Sind - AggregateParameter"

           ''' <summary>
           ''' After the first read, repeated reads cost only the Is Nothing test.
           ''' </summary>
           Public ReadOnly Property TarefaBaseHoraExtra_Sind() As AggregateParameter
               Get
                   If _TarefaBaseHoraExtra_Sind_W Is Nothing Then
                       _TarefaBaseHoraExtra_Sind_W = TearOff.TarefaBaseHoraExtra_Sind
                   End If
                   Return _TarefaBaseHoraExtra_Sind_W
               End Get
           End Property

#End Region

#Region "AvisoIndenizIntegralAcordo_Sind - AggregateParameter"

           ''' <summary>
           ''' Same single-registration contract as every other cached property of this clause.
           ''' </summary>
           Public ReadOnly Property AvisoIndenizIntegralAcordo_Sind() As AggregateParameter
               Get
                   If _AvisoIndenizIntegralAcordo_Sind_W Is Nothing Then
                       _AvisoIndenizIntegralAcordo_Sind_W = TearOff.AvisoIndenizIntegralAcordo_Sind
                   End If
                   Return _AvisoIndenizIntegralAcordo_Sind_W
               End Get
           End Property

#End Region

#Region "RemuneracaoUmTercoFer_Sind - AggregateParameter"

           ''' <summary>
           ''' RemuneracaoUmTercoFer_Sind is the last cached property. Its field is also the last
           ''' one cleared in AggregateClauseReset.
           ''' </summary>
           Public ReadOnly Property RemuneracaoUmTercoFer_Sind() As AggregateParameter
               Get
                   If _RemuneracaoUmTercoFer_Sind_W Is Nothing Then
                       ' Like every fill line above, this runs before the return and only when the
                       ' field is Nothing.
                       _RemuneracaoUmTercoFer_Sind_W = TearOff.RemuneracaoUmTercoFer_Sind
                   End If
                   Return _RemuneracaoUmTercoFer_Sind_W
               End Get
           End Property

#End Region

           ''' <summary>
           ''' Returns the clause to having no cached parameters. Every cached field of this class
           ''' must be cleared here. A column field left out of this list would keep returning its
           ''' old parameter after a reset, while the query's parameters are flushed underneath it.
           ''' </summary>
           Public Sub AggregateClauseReset()

               ' Covers both the fields declared at the top of the class and those declared
               ' beside their properties, 41 in all.
               _CodPes_Sind_W = Nothing
               ' Order among these assignments does not matter. Each only drops one cached
               ' reference and touches neither the query nor any other field.
               _CodigoSind_Sind_W = Nothing
               _NumMeses_Sin_W = Nothing
               _NumMesesMaior_Sind_W = Nothing
               _PorcValeTrans_Sind_W = Nothing
               _MaiorRemun_Sind_W = Nothing
               _UsrCad_Sind_W = Nothing
               _DataCad_Sind_W = Nothing
               _Anexos_Sind_W = Nothing
               _PorcAssist_Sind_W = Nothing
               _TodosMesesFer_Sind_W = Nothing
               _CalcSobreAqFer_Sind_W = Nothing
               _AbonoAssid_Sind_W = Nothing
               _MaiorRemHoraExt_Sind_W = Nothing
               _PorcFatorDSR_Sind_W = Nothing
               ' The fields from here down back the cached properties shown above this method, in
               ' the same order as the properties.
               _DataDissidio_Sind_W = Nothing
               _Tarefa_Sind_W = Nothing
               _AssidHoraExt_Sind_W = Nothing
               _PericulHoraExt_Sind_W = Nothing
               _InsalubHoraExt_Sind_W = Nothing
               _PorcReducaoValeTrans_Sind_W = Nothing
               _TempoCompletado_Sind_W = Nothing
               _QtdeAnoAvisoPrevio_Sind_W = Nothing
               _QtdeHorasDia_Sind_W = Nothing
               _QtdeHorasMensal_Sind_W = Nothing
               _UsrAlt_Sind_W = Nothing
               _DataAlt_Sind_W = Nothing
               _AvisoPrevioNovo_Sind_W = Nothing
               _AvisoPrevioDia_Sind_W = Nothing
               _AvisoPrevioIndeniz_Sind_W = Nothing
               _AvisoPrevioCompoeInd_Sind_W = Nothing
               _FeriasConvencao_Sind_W = Nothing
               _FolhaLicenca_Sind_W = Nothing
               _ParametroQtde_Sind_W = Nothing
               _TrctPortaria_Sind_W = Nothing
               _MediaHoraExtraQtde_Sind_W = Nothing
               _MediasAvisoPrevioSeparado_Sind_W = Nothing
               _QtdeMesesAvisoPrevio_Sind_W = Nothing
               _TarefaBaseHoraExtra_Sind_W = Nothing
               _AvisoIndenizIntegralAcordo_Sind_W = Nothing
               ' Every field is cleared before the flush below. By the time the query drops its
               ' parameters, no field still points at one of them.
               _RemuneracaoUmTercoFer_Sind_W = Nothing

               ' The query's aggregate parameters are flushed in the same call that clears the
               ' fields, which keeps the clause and the query in step. After a reset, the next
               ' property read goes back through TearOff and registers a new parameter rather
               ' than returning one created before the reset.
               Me._entity.Query.FlushAggregateParameters()

           End Sub

#Region "TearOff's"
           ''' <summary>
           ''' Builds and registers a new AggregateParameter on every property read and caches
           ''' nothing itself. The AggregateClause properties call into it and keep the result, so
           ''' that each column is registered once per reset. The attribute hides this class from
           ''' COM.
           ''' </summary>
           <System.Runtime.InteropServices.ComVisible(False)> _
           Public Class TearOffAggregateParameter

	        ''' <summary>
	        ''' The clause supplies the entity through its _entity field. A clause of Nothing is
	        ''' not rejected here and only fails when a getter first runs.
	        ''' </summary>
	        Public Sub New(ByVal clause As AggregateClause)
		        ' Only the reference is stored. Each getter reads _clause._entity when it runs, so
		        ' it uses whatever entity the clause holds at that moment.
		        Me._clause = clause
	        End Sub


		''' <summary>
		''' Unlike the cached AggregateClause properties, reading this twice registers two
		''' parameters for CodPes_Sind.
		''' </summary>
		Public ReadOnly Property CodPes_Sind() As AggregateParameter
			Get
				' The name string always equals the property name and is paired with the
				' Parameters entry of the same name. A new column must keep the string, the
				' Parameters entry and the property in step.
				Dim where As AggregateParameter = New AggregateParameter("CodPes_Sind", Parameters.CodPes_Sind)
				' Registration happens inside the getter, so just reading this property
				' changes the query. Nothing here checks whether the same column is already
				' registered, so two reads give two separate parameters, both added to the
				' query.
				Me._clause._entity.Query.AddAggregateParameter(where)
				' The object returned is the one just passed to AddAggregateParameter. The caching
				' properties store exactly the object that was registered.
				Return where
			End Get
		End Property

		''' <summary>
		''' Nothing is cached here. For instance, x.CodigoSind_Sind Is x.CodigoSind_Sind is False,
		''' because each read builds a new parameter.
		''' </summary>
		Public ReadOnly Property CodigoSind_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodigoSind_Sind", Parameters.CodigoSind_Sind)
				' If _clause or its _entity is Nothing, this line throws before anything is
				' returned.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Like every getter in this class, each read allocates and registers a new parameter.
		''' </summary>
		Public ReadOnly Property NumMeses_Sin() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumMeses_Sin", Parameters.NumMeses_Sin)
				' Registration comes before the return. A caller that gets a parameter back knows
				' the query has already received it.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMesesMaior_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumMesesMaior_Sind", Parameters.NumMesesMaior_Sind)
				' Example: two reads of NumMesesMaior_Sind leave two parameters in the query, with
				' the same name and Parameters entry.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcValeTrans_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcValeTrans_Sind", Parameters.PorcValeTrans_Sind)
				' Every getter in this class differs only in the column name and the Parameters
				' entry it passes.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MaiorRemun_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("MaiorRemun_Sind", Parameters.MaiorRemun_Sind)
				' The entity is reached through the clause on every read, not stored in the
				' tear-off.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UsrCad_Sind", Parameters.UsrCad_Sind)
				' Reading UsrCad_Sind while inspecting the query, for example from a watch window,
				' also adds a parameter.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataCad_Sind", Parameters.DataCad_Sind)
				' A getter that fails here leaves no partial state in the tear-off. The only side
				' effect is whatever AddAggregateParameter did before it threw.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Anexos_Sind", Parameters.Anexos_Sind)
				' Registers Anexos_Sind on each read, with nothing here to prevent duplicates.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcAssist_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcAssist_Sind", Parameters.PorcAssist_Sind)
				' Builds and registers a PorcAssist_Sind parameter, and returns that same object.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TodosMesesFer_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TodosMesesFer_Sind", Parameters.TodosMesesFer_Sind)
				' The query keeps every parameter added this way until AggregateClauseReset
				' flushes them.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CalcSobreAqFer_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CalcSobreAqFer_Sind", Parameters.CalcSobreAqFer_Sind)
				' Each read of CalcSobreAqFer_Sind adds one more registration.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AbonoAssid_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AbonoAssid_Sind", Parameters.AbonoAssid_Sind)
				' Same two steps as every getter here: construct from name and Parameters entry,
				' then register with the entity's query.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MaiorRemHoraExt_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("MaiorRemHoraExt_Sind", Parameters.MaiorRemHoraExt_Sind)
				' MaiorRemHoraExt_Sind and MaiorRemun_Sind register independently, each under its
				' own name.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcFatorDSR_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcFatorDSR_Sind", Parameters.PorcFatorDSR_Sind)
				' This is the last getter before those with cached counterparts above.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' From here on, each getter has a matching cached property in AggregateClause above,
		''' with the same name.
		''' </summary>
		Public ReadOnly Property DataDissidio_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataDissidio_Sind", Parameters.DataDissidio_Sind)
				' Through the cached DataDissidio_Sind property, this runs once per reset. Direct
				' reads run it every time.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tarefa_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Tarefa_Sind", Parameters.Tarefa_Sind)
				' Called by AggregateClause.Tarefa_Sind only when that property's field is
				' Nothing.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AssidHoraExt_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AssidHoraExt_Sind", Parameters.AssidHoraExt_Sind)
				' Each read still registers, even when the cached property already holds an
				' AssidHoraExt_Sind parameter.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PericulHoraExt_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PericulHoraExt_Sind", Parameters.PericulHoraExt_Sind)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InsalubHoraExt_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("InsalubHoraExt_Sind", Parameters.InsalubHoraExt_Sind)
				' Example: reading AggregateClause.InsalubHoraExt_Sind once and then this getter
				' once leaves two InsalubHoraExt_Sind parameters in the query.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcReducaoValeTrans_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcReducaoValeTrans_Sind", Parameters.PorcReducaoValeTrans_Sind)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TempoCompletado_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TempoCompletado_Sind", Parameters.TempoCompletado_Sind)
				' The object returned here becomes the cached value when the call came from
				' AggregateClause.TempoCompletado_Sind.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeAnoAvisoPrevio_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QtdeAnoAvisoPrevio_Sind", Parameters.QtdeAnoAvisoPrevio_Sind)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeHorasDia_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QtdeHorasDia_Sind", Parameters.QtdeHorasDia_Sind)
				' Registers another QtdeHorasDia_Sind parameter on each direct read.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeHorasMensal_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QtdeHorasMensal_Sind", Parameters.QtdeHorasMensal_Sind)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UsrAlt_Sind", Parameters.UsrAlt_Sind)
				' The getter has no knowledge of the cache. Deduplication exists only in the
				' AggregateClause properties.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataAlt_Sind", Parameters.DataAlt_Sind)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AvisoPrevioNovo_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AvisoPrevioNovo_Sind", Parameters.AvisoPrevioNovo_Sind)
				' Like all getters here, this one does the same two steps: build, then register.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AvisoPrevioDia_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AvisoPrevioDia_Sind", Parameters.AvisoPrevioDia_Sind)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AvisoPrevioIndeniz_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AvisoPrevioIndeniz_Sind", Parameters.AvisoPrevioIndeniz_Sind)
				' A failure here propagates to the cached AvisoPrevioIndeniz_Sind property, which
				' then leaves its field unset.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AvisoPrevioCompoeInd_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AvisoPrevioCompoeInd_Sind", Parameters.AvisoPrevioCompoeInd_Sind)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FeriasConvencao_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("FeriasConvencao_Sind", Parameters.FeriasConvencao_Sind)
				' Registers FeriasConvencao_Sind with the entity's query on every read.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FolhaLicenca_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("FolhaLicenca_Sind", Parameters.FolhaLicenca_Sind)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ParametroQtde_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ParametroQtde_Sind", Parameters.ParametroQtde_Sind)
				' Reached from AggregateClause.ParametroQtde_Sind at most once per reset.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TrctPortaria_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TrctPortaria_Sind", Parameters.TrctPortaria_Sind)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MediaHoraExtraQtde_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("MediaHoraExtraQtde_Sind", Parameters.MediaHoraExtraQtde_Sind)
				' Direct use bypasses the one-per-reset rule that the AggregateClause properties
				' keep.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MediasAvisoPrevioSeparado_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("MediasAvisoPrevioSeparado_Sind", Parameters.MediasAvisoPrevioSeparado_Sind)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeMesesAvisoPrevio_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QtdeMesesAvisoPrevio_Sind", Parameters.QtdeMesesAvisoPrevio_Sind)
				' QtdeMesesAvisoPrevio_Sind is built and registered independently of
				' QtdeAnoAvisoPrevio_Sind.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TarefaBaseHoraExtra_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TarefaBaseHoraExtra_Sind", Parameters.TarefaBaseHoraExtra_Sind)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AvisoIndenizIntegralAcordo_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AvisoIndenizIntegralAcordo_Sind", Parameters.AvisoIndenizIntegralAcordo_Sind)
				' The name string and the property share the same spelling for
				' AvisoIndenizIntegralAcordo_Sind.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RemuneracaoUmTercoFer_Sind() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("RemuneracaoUmTercoFer_Sind", Parameters.RemuneracaoUmTercoFer_Sind)
				' Last getter. Its cached counterpart is the last property of AggregateClause, and
				' its field is the last one cleared in AggregateClauseReset.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Held only to reach _clause._entity; the tear-off keeps no parameters of its own.
		''' </summary>
		Private _clause As AggregateClause
	End Class
#End Region

	End Class

#End Region

End Class
