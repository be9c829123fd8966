' Builds per-column query pieces for the _Sindicato entity in two nested helpers. The where-clause
' tear-off has one read-only property per column. Each read builds an equality WhereParameter from
' a column name string and the matching member of Parameters, passes it to the entity's
' Query.AddWhereParemeter with the entity's QuerySource, and returns it. The aggregate clause
' holds the entity given to its constructor and one TearOffAggregateParameter created on first
' use. Its per-column properties fetch an AggregateParameter from that tear-off once and keep it
' in a private field, so the where side adds to the query on every read while the aggregate side
' makes no Query call of its own.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Sindicato
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Each property here builds an equality filter on one column and registers it with the
			''' entity's query before returning it. Reading a property is not free of side effects:
			''' every read appends another condition, so reading the same property twice puts that
			''' column into the filter twice.
			''' </summary>
			Public ReadOnly Property CodigoSind_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					' The column name is a string typed separately from the Parameters member it
					' binds to. Both must name the same column, or the filter compares one column
					' against another column's parameter.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CodigoSind_Sind", Parameters.CodigoSind_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' The condition is added to the query here, inside the getter, so it stays on
					' the query even if the caller ignores the returned value.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					' The object returned is the one built above and already passed to
					' AddWhereParemeter, so the registration has happened before the caller sees
					' the result and is not undone by ignoring it.
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every property in this tear-off, this one takes no argument; the parameter it
			''' binds to comes from Parameters.NumMeses_Sin, not from the caller.
			''' </summary>
			Public ReadOnly Property NumMeses_Sin() As Talledex.UAU.DAL.WhereParameter
				Get
					' This member ends in _Sin rather than _Sind. The property name, the column
					' string and the Parameters member all use that spelling, so changing only one
					' of them breaks the match.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumMeses_Sin", Parameters.NumMeses_Sin, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' QuerySource is read from the entity on every call, so the condition is
					' registered under whatever source the entity reports at the moment of the
					' read.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reads of different properties accumulate too: reading NumMesesMaior_Sind and then
			''' PorcValeTrans_Sind makes two AddWhereParemeter calls in that order, one condition
			''' per column, and how the two are joined is left to the Query.
			''' </summary>
			Public ReadOnly Property NumMesesMaior_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					' The constructor arguments are always column name, parameter, operand, and
					' the operand is always Equal; no property in this tear-off produces any other
					' comparison.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumMesesMaior_Sind", Parameters.NumMesesMaior_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' The chain Me._clause._entity.Query is walked after the WhereParameter is
					' built; if any link in it is Nothing the read throws a
					' NullReferenceException, and the new object is never registered or returned.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' No property checks whether its column, or any other, was already added, so a caller
			''' who wants one condition per column must read each property only once.
			''' </summary>
			Public ReadOnly Property PorcValeTrans_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PorcValeTrans_Sind", Parameters.PorcValeTrans_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Unlike the aggregate clause below, this getter has no cache field, so a new
			''' WhereParameter is constructed on every read.
			''' </summary>
			Public ReadOnly Property MaiorRemun_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("MaiorRemun_Sind", Parameters.MaiorRemun_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading UsrCad_Sind here and UsrAlt_Sind further down gives two separate conditions
			''' that share nothing but the entity's Query they are added to.
			''' </summary>
			Public ReadOnly Property UsrCad_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("UsrCad_Sind", Parameters.UsrCad_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column string is ordinary text, so renaming a column means editing this literal
			''' as well as the property name and the Parameters member.
			''' </summary>
			Public ReadOnly Property DataCad_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataCad_Sind", Parameters.DataCad_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Anexos_Sind", Parameters.Anexos_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAssist_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PorcAssist_Sind", Parameters.PorcAssist_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TodosMesesFer_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("TodosMesesFer_Sind", Parameters.TodosMesesFer_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CalcSobreAqFer_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CalcSobreAqFer_Sind", Parameters.CalcSobreAqFer_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AbonoAssid_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("AbonoAssid_Sind", Parameters.AbonoAssid_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MaiorRemHoraExt_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("MaiorRemHoraExt_Sind", Parameters.MaiorRemHoraExt_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcFatorDSR_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PorcFatorDSR_Sind", Parameters.PorcFatorDSR_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each getter returns only after the Add call, so the order of conditions in the Query
			''' follows the order of reads even if the returned objects are stored and used later.
			''' </summary>
			Public ReadOnly Property DataDissidio_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataDissidio_Sind", Parameters.DataDissidio_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The where variable is local to the getter, and the tear-off keeps no record of
			''' parameters it has built, so the Query is the only place that holds the conditions
			''' added so far.
			''' </summary>
			Public ReadOnly Property Tarefa_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Tarefa_Sind", Parameters.Tarefa_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AssidHoraExt_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("AssidHoraExt_Sind", Parameters.AssidHoraExt_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PericulHoraExt_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PericulHoraExt_Sind", Parameters.PericulHoraExt_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsalubHoraExt_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("InsalubHoraExt_Sind", Parameters.InsalubHoraExt_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcReducaoValeTrans_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PorcReducaoValeTrans_Sind", Parameters.PorcReducaoValeTrans_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' These getters change no state of the tear-off itself; the only lasting effect of a
			''' read is the AddWhereParemeter call on the entity's Query.
			''' </summary>
			Public ReadOnly Property TempoCompletado_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("TempoCompletado_Sind", Parameters.TempoCompletado_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeAnoAvisoPrevio_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("QtdeAnoAvisoPrevio_Sind", Parameters.QtdeAnoAvisoPrevio_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Worked example: reading QtdeHorasDia_Sind and then QtdeHorasMensal_Sind passes two
			''' WhereParameter objects to AddWhereParemeter, named QtdeHorasDia_Sind and
			''' QtdeHorasMensal_Sind and bound to the two matching Parameters members.
			''' </summary>
			Public ReadOnly Property QtdeHorasDia_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("QtdeHorasDia_Sind", Parameters.QtdeHorasDia_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeHorasMensal_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("QtdeHorasMensal_Sind", Parameters.QtdeHorasMensal_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("UsrAlt_Sind", Parameters.UsrAlt_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The entity comes from the clause this tear-off belongs to, read through _clause at
			''' the time of the call, so the condition goes to whatever entity that clause holds
			''' then.
			''' </summary>
			Public ReadOnly Property DataAlt_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataAlt_Sind", Parameters.DataAlt_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AvisoPrevioNovo_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("AvisoPrevioNovo_Sind", Parameters.AvisoPrevioNovo_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AvisoPrevioDia_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("AvisoPrevioDia_Sind", Parameters.AvisoPrevioDia_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Every property goes through the same _clause, so conditions from all columns land in
			''' one Query; no property has a query of its own.
			''' </summary>
			Public ReadOnly Property AvisoPrevioIndeniz_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("AvisoPrevioIndeniz_Sind", Parameters.AvisoPrevioIndeniz_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AvisoPrevioCompoeInd_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("AvisoPrevioCompoeInd_Sind", Parameters.AvisoPrevioCompoeInd_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FeriasConvencao_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("FeriasConvencao_Sind", Parameters.FeriasConvencao_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FolhaLicenca_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("FolhaLicenca_Sind", Parameters.FolhaLicenca_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Because the getter always adds a condition, there is no way through this tear-off to
			''' get a column's WhereParameter without also filtering on it.
			''' </summary>
			Public ReadOnly Property ParametroQtde_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ParametroQtde_Sind", Parameters.ParametroQtde_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TrctPortaria_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("TrctPortaria_Sind", Parameters.TrctPortaria_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MediaHoraExtraQtde_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("MediaHoraExtraQtde_Sind", Parameters.MediaHoraExtraQtde_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MediasAvisoPrevioSeparado_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("MediasAvisoPrevioSeparado_Sind", Parameters.MediasAvisoPrevioSeparado_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeMesesAvisoPrevio_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("QtdeMesesAvisoPrevio_Sind", Parameters.QtdeMesesAvisoPrevio_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TarefaBaseHoraExtra_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("TarefaBaseHoraExtra_Sind", Parameters.TarefaBaseHoraExtra_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AvisoIndenizIntegralAcordo_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("AvisoIndenizIntegralAcordo_Sind", Parameters.AvisoIndenizIntegralAcordo_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RemuneracaoUmTercoFer_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("RemuneracaoUmTercoFer_Sind", Parameters.RemuneracaoUmTercoFer_Sind, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					' This is the last property of the tear-off. Adding a column means copying a
					' getter and changing the property name, the string and the Parameters member
					' together.
					Return where
				End Get
			End Property


		End Class
#End Region	

	End Class	

#End Region	

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class AggregateClause

		''' <summary>
		''' One AggregateParameter per column for summary queries. Unlike the where tear-off,
		''' reading a property here again after the first read returns the same cached object rather
		''' than a new one.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			' The entity is stored as given; a Nothing entity is not rejected here.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off is public, so callers can use it directly. The per-column properties below
		''' read through it and keep their own cache on top of it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The tear-off is built on the first read and reused after that, so every cached
				' column parameter below comes from this one instance.
				If _tearOff Is Nothing Then
					' Me is passed so the tear-off is built against this clause. Because it is
					' created only on demand, a clause whose TearOff and column properties are
					' never read never builds one.
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The value is fetched from the tear-off on the first read and cached after that. If
		''' TearOff.CodPes_Sind returns Nothing, the field stays Nothing and the next read asks the
		''' tear-off again.
		''' </summary>
		Public ReadOnly Property CodPes_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				' Worked trace on a new clause: the first read finds the field Nothing and reads
				' TearOff, which creates the tear-off. It then stores TearOff.CodPes_Sind and
				' returns it. A second read finds the field set and returns it without touching
				' TearOff at all.
				If _CodPes_Sind_W Is Nothing Then
					_CodPes_Sind_W = TearOff.CodPes_Sind
				End If
				Return _CodPes_Sind_W
			End Get
		End Property

		''' <summary>
		''' Same caching rule as CodPes_Sind: fetched from the tear-off once, then returned from the
		''' field.
		''' </summary>
		Public ReadOnly Property CodigoSind_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				' The cache fields are independent: filling this one leaves every other column
				' field Nothing until its own property is read.
				If _CodigoSind_Sind_W Is Nothing Then
					_CodigoSind_Sind_W = TearOff.CodigoSind_Sind
				End If
				Return _CodigoSind_Sind_W
			End Get
		End Property

		''' <summary>
		''' The _Sin spelling from the where clause is kept here too, and the cache field follows it
		''' as _NumMeses_Sin_W.
		''' </summary>
		Public ReadOnly Property NumMeses_Sin() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumMeses_Sin_W Is Nothing Then
					_NumMeses_Sin_W = TearOff.NumMeses_Sin
				End If
				Return _NumMeses_Sin_W
			End Get
		End Property

		''' <summary>
		''' Whichever column property is read first on a clause causes the shared tear-off to be
		''' created through the TearOff getter; later column reads reuse it.
		''' </summary>
		Public ReadOnly Property NumMesesMaior_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumMesesMaior_Sind_W Is Nothing Then
					_NumMesesMaior_Sind_W = TearOff.NumMesesMaior_Sind
				End If
				Return _NumMesesMaior_Sind_W
			End Get
		End Property

		''' <summary>
		''' Only this getter writes its field, and there is no setter or reset, so once an object is
		''' cached it is returned for the life of this clause.
		''' </summary>
		Public ReadOnly Property PorcValeTrans_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _PorcValeTrans_Sind_W Is Nothing Then
					_PorcValeTrans_Sind_W = TearOff.PorcValeTrans_Sind
				End If
				Return _PorcValeTrans_Sind_W
			End Get
		End Property

		''' <summary>
		''' The same name here and in the where tear-off yields different types, WhereParameter
		''' there and AggregateParameter here, so the two clauses never hand out the same object.
		''' </summary>
		Public ReadOnly Property MaiorRemun_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _MaiorRemun_Sind_W Is Nothing Then
					_MaiorRemun_Sind_W = TearOff.MaiorRemun_Sind
				End If
				Return _MaiorRemun_Sind_W
			End Get
		End Property

		''' <summary>
		''' After the first read, a read costs one Is Nothing test and a field return; TearOff is
		''' not consulted again for this column.
		''' </summary>
		Public ReadOnly Property UsrCad_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsrCad_Sind_W Is Nothing Then
					_UsrCad_Sind_W = TearOff.UsrCad_Sind
				End If
				Return _UsrCad_Sind_W
			End Get
		End Property

		''' <summary>
		''' Whatever the tear-off does when its member is read happens only on the first read of
		''' this property, because later reads stop at the cached field.
		''' </summary>
		Public ReadOnly Property DataCad_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataCad_Sind_W Is Nothing Then
					_DataCad_Sind_W = TearOff.DataCad_Sind
				End If
				Return _DataCad_Sind_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Anexos_Sind_W Is Nothing Then
					_Anexos_Sind_W = TearOff.Anexos_Sind
				End If
				Return _Anexos_Sind_W
			End Get
		End Property

		Public ReadOnly Property PorcAssist_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _PorcAssist_Sind_W Is Nothing Then
					_PorcAssist_Sind_W = TearOff.PorcAssist_Sind
				End If
				Return _PorcAssist_Sind_W
			End Get
		End Property

		Public ReadOnly Property TodosMesesFer_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _TodosMesesFer_Sind_W Is Nothing Then
					_TodosMesesFer_Sind_W = TearOff.TodosMesesFer_Sind
				End If
				Return _TodosMesesFer_Sind_W
			End Get
		End Property

		Public ReadOnly Property CalcSobreAqFer_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CalcSobreAqFer_Sind_W Is Nothing Then
					_CalcSobreAqFer_Sind_W = TearOff.CalcSobreAqFer_Sind
				End If
				Return _CalcSobreAqFer_Sind_W
			End Get
		End Property

		''' <summary>
		''' If reading TearOff threw on a first read, both _tearOff and this field would stay
		''' Nothing, and the next read would try the whole path again, including creating the
		''' tear-off.
		''' </summary>
		Public ReadOnly Property AbonoAssid_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _AbonoAssid_Sind_W Is Nothing Then
					_AbonoAssid_Sind_W = TearOff.AbonoAssid_Sind
				End If
				Return _AbonoAssid_Sind_W
			End Get
		End Property

		Public ReadOnly Property MaiorRemHoraExt_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _MaiorRemHoraExt_Sind_W Is Nothing Then
					_MaiorRemHoraExt_Sind_W = TearOff.MaiorRemHoraExt_Sind
				End If
				Return _MaiorRemHoraExt_Sind_W
			End Get
		End Property

		''' <summary>
		''' Returning the field rather than reading TearOff.PorcFatorDSR_Sind again keeps later
		''' reads unaffected by anything the tear-off's member might return on a second read.
		''' </summary>
		Public ReadOnly Property PorcFatorDSR_Sind() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _PorcFatorDSR_Sind_W Is Nothing Then
					_PorcFatorDSR_Sind_W = TearOff.PorcFatorDSR_Sind
				End If
				Return _PorcFatorDSR_Sind_W
			End Get
		End Property

		''' <summary>
		''' A field holding Nothing means its column has not been fetched yet. The matching property
		''' fills it on the first read, and only that property assigns it in this class.
		''' </summary>
		Private _CodPes_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodigoSind_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumMeses_Sin_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumMesesMaior_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _PorcValeTrans_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _MaiorRemun_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrCad_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataCad_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Anexos_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _PorcAssist_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TodosMesesFer_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CalcSobreAqFer_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AbonoAssid_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _MaiorRemHoraExt_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _PorcFatorDSR_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		''' <summary>
		''' From this field on, the names match the where tear-off properties one for one, from
		''' DataDissidio_Sind through RemuneracaoUmTercoFer_Sind, each with the _W suffix added.
		''' </summary>
		Private _DataDissidio_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Tarefa_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AssidHoraExt_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _PericulHoraExt_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _InsalubHoraExt_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _PorcReducaoValeTrans_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TempoCompletado_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _QtdeAnoAvisoPrevio_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _QtdeHorasDia_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _QtdeHorasMensal_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrAlt_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataAlt_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AvisoPrevioNovo_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AvisoPrevioDia_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AvisoPrevioIndeniz_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AvisoPrevioCompoeInd_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _FeriasConvencao_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _FolhaLicenca_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ParametroQtde_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TrctPortaria_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _MediaHoraExtraQtde_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _MediasAvisoPrevioSeparado_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _QtdeMesesAvisoPrevio_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TarefaBaseHoraExtra_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AvisoIndenizIntegralAcordo_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _RemuneracaoUmTercoFer_Sind_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' Written only by the constructor and replaced by no member shown here, so the clause
		''' stays bound to the entity it was created with.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' This stays Nothing until TearOff is first read. Nothing in this class resets it
		''' afterwards.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class

#End Region	

End Class
