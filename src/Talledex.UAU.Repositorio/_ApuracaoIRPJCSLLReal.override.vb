' Builds query pieces for one entity from column-named properties, using two mechanisms. The
' aggregate tear-off makes a new AggregateParameter on each property read and registers it on the
' entity's query. JoinClause wraps a single JoinParameter and adds result columns and join
' conditions to it. A join column property is read in three steps: it checks its own cached field,
' falls back to the matching TearOffJoinParameter property, and that property looks the condition
' up in JoinParameter.JoinConditions or adds it there. AddJoinCondition, the tear-off and
' ClearJoinConditions all share that one collection, and ClearJoinConditions has to reset the
' cached fields whenever it empties the collection.
Imports UAUADODB
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient

Partial Public MustInherit Class _ApuracaoIRPJCSLLReal
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Every read of one of these properties builds a new AggregateParameter and registers
			''' it on the entity's query before returning it. Reading the same property twice
			''' therefore adds two aggregate entries. Keep the returned object in a local when it
			''' has to be set up in several steps.
			''' </summary>
			Public ReadOnly Property ValCreditoIRRFProxExercicio_aicrv() As AggregateParameter
				Get
					' The string name and the Parameters member refer to the same column. Keep
					' them in step when renaming.
					Dim where As AggregateParameter = New AggregateParameter("ValCreditoIRRFProxExercicio_aicrv", Parameters.ValCreditoIRRFProxExercicio_aicrv)
					' Registration is a side effect of the getter itself, not of any later call on
					' the returned parameter.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The getter returns the object it just created and passed to
					' AddAggregateParameter, and keeps no reference of its own. A caller that
					' discards the result cannot get it back through this property, because the
					' next read builds and registers another one.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same rule as above: each read adds another aggregate for this credit column.
			''' </summary>
			Public ReadOnly Property ValCreditoCSLLProxExercicio_aicrv() As AggregateParameter
				Get
					' Each read yields a distinct object. A setting made on the parameter from the
					' first read is not seen on the parameter from a second read, even though both
					' refer to the same column.
					Dim where As AggregateParameter = New AggregateParameter("ValCreditoCSLLProxExercicio_aicrv", Parameters.ValCreditoCSLLProxExercicio_aicrv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same rule: each read registers another aggregate for the registering user.
			''' </summary>
			Public ReadOnly Property UsrCad_aicr() As AggregateParameter
				Get
					' Built the same way as the credit columns above. Only the name literal and
					' the Parameters member differ, and the two have to name the same column.
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_aicr", Parameters.UsrCad_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same rule: each read registers another aggregate for the registration date.
			''' </summary>
			Public ReadOnly Property DataCad_aicr() As AggregateParameter
				Get
					' No getter in this aggregate tear-off checks whether an aggregate for its
					' column is already on the query. The join tear-off further down does check
					' for existing entries, so the two tear-offs behave differently on repeated
					' reads.
					Dim where As AggregateParameter = New AggregateParameter("DataCad_aicr", Parameters.DataCad_aicr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


		End Class
#End Region	

	End Class


	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause

        ''' <summary>
        ''' A JoinClause wraps one JoinParameter. Every result column and join condition added
        ''' through it lands in that JoinParameter's collections.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created on the first use of TearOff and reused afterwards, so all the cached column
        ''' properties work against one tear-off instance.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' The JoinParameter is stored as given. A Nothing here fails only later, when a member
        ''' dereferences it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' The same JoinParameter is later handed to the tear-off. This clause and its tear-off
            ' therefore read and write one JoinConditions collection rather than two.
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' ClearJoinConditions leaves _tearOff in place. The tear-off holds only the
                ' JoinParameter reference, so after a clear it sees the emptied collection and
                ' creates fresh conditions on the next read.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are passed through by name to the joined table. No check against this
        ''' table's columns happens here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' This works only on the result-column side of the JoinParameter. Join conditions
            ' added through the column properties or AddJoinCondition are not affected.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes result columns only. Join conditions stay in place.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary that TearOffJoinParameter also reads. Later reads of
        ''' TearOff properties then create and register new conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Emptying the collection alone would leave the cached fields below pointing at
            ' conditions that are no longer in the JoinParameter. A later read would then hand
            ' back that detached object instead of registering a new one. Clearing both keeps the
            ' cache and the collection in step.
            Me._joinparameter.JoinConditions.Clear()
            ' Each field reset here pairs with one cached property below. A new column property
            ' needs its field added to this list too, or it will keep returning its old condition
            ' after a clear.
            Me._Num_aicr_J = Nothing
            Me._Empresa_aicr_J = Nothing
            Me._TipoApur_aicr_J = Nothing
            Me._MesAnoApuracao_aicr_J = Nothing
            Me._Trimestre_aicr_J = Nothing
            Me._ValTotResultado_aicr_J = Nothing
            Me._ValTotAdicoesIRPJ_aicr_J = Nothing
            Me._ValTotAdicoesCSLL_aicr_J = Nothing
            Me._ValTotExclusoesIRPJ_aicr_J = Nothing
            Me._ValTotExclusoesCSLL_aicr_J = Nothing
            Me._ValTotLucroRealIRPJ_aicr_J = Nothing
            Me._ValTotLucroRealCSLL_aicr_J = Nothing
            Me._ValTotPrejuizoFiscalAnterior_aicr_J = Nothing
            Me._ValTotPrejuizoFiscalIRPJ_aicr_J = Nothing
            Me._ValTotPrejuizoFiscalCSLL_aicr_J = Nothing
            Me._ValTotBaseIRPJ_aicr_J = Nothing
            Me._ValIRPJ_aicr_J = Nothing
            Me._ValAdicIRPJ_aicr_J = Nothing
            Me._ValTotCreditoIRRF_aicr_J = Nothing
            Me._ValIRPJpagar_aicr_J = Nothing
            Me._ValTotBaseCSLL_aicr_J = Nothing
            Me._ValCSLL_aicr_J = Nothing
            Me._ValTotCreditoCSLL_aicr_J = Nothing
            Me._ValCSLLpagar_aicr_J = Nothing
            Me._ValIRPJliquido_aicr_J = Nothing
            Me._ValCSLLliquido_aicr_J = Nothing
            Me._NumCimpIRPJ_aicr_J = Nothing
            Me._NumCimpCSLL_aicr_J = Nothing
            ' The two fields with the "_aicrv" suffix are reset like the "_aicr" ones. The suffix
            ' makes no difference to how the cache is handled.
            Me._ValCreditoIRRFProxExercicio_aicrv_J = Nothing
            Me._ValCreditoCSLLProxExercicio_aicrv_J = Nothing
            Me._UsrCad_aicr_J = Nothing
            Me._DataCad_aicr_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition stored under the derived key, and creates and registers one only
        ''' if the key is absent. When the key already exists, the Operand argument is ignored and
        ''' the stored condition keeps its own operand.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim Result As JoinCondition
            Dim Key As String
            ' Without a source clause, the key is the bare column name, the same form the TearOff
            ' properties use, so both can reach the same entry. For example, a parameter named
            ' "@Num_aicr" gives the key "Num_aicr".
            If FromJoinClause Is Nothing Then
                ' ColumnParameter is dereferenced in both branches, so passing Nothing for it ends
                ' in a NullReferenceException before any lookup happens.
                Key = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the key is qualified by that clause's joined alias. For
                ' example, alias "T1" and parameter "@Num_aicr" give "[T1].[Num_aicr]". Every "@"
                ' in the name is removed, not only a leading one.
                Key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' Looking up before adding keeps one condition per key. Calling twice with the same
            ' column and source returns the same object instead of a duplicate.
            If Me._joinparameter.JoinConditions.ContainsKey(Key) Then
                ' Unqualified keys have the same form as the tear-off keys. A condition the
                ' tear-off created for "Num_aicr" is therefore what comes back here, still
                ' carrying the table name "ApuracaoIRPJCSLLReal" that the tear-off gave it, not
                ' the Nothing used on the creating branch below.
                Result = Me._joinparameter.JoinConditions.Item(Key)
            Else
                ' Conditions created here get Nothing as their last argument, where the tear-off
                ' passes the table name. For example, AddJoinCondition(Nothing, a parameter named
                ' "@Num_aicr", NotEqual) stores a NotEqual condition under "Num_aicr". A later
                ' read of TearOff.Num_aicr then returns that NotEqual condition.
                Result = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The condition is built with the same Key string that the ContainsKey lookup
                ' above uses, which is how a repeat call with the same column and source clause
                ' meets this entry.
                Me._joinparameter.AddJoinCondition(Result)
            End If
            Return result
        End Function

        ''' <summary>
        ''' Each column property below caches the condition from TearOff on its first read. That
        ''' first read also registers the condition in the JoinParameter if it was missing, so
        ''' merely reading one of these properties adds a join condition. Later reads return the
        ''' cached object without going back to TearOff, until ClearJoinConditions empties the cache.
        ''' </summary>
        Private _Num_aicr_J As JoinCondition = Nothing
        ''' <summary>
        ''' The first read of this property can do three things in one go: create the tear-off,
        ''' create and register the condition, and fill the cache field. Every later read only
        ''' returns the field.
        ''' </summary>
        Public ReadOnly Property Num_aicr As JoinCondition
            Get
                If Me._Num_aicr_J Is Nothing Then
                    Me._Num_aicr_J = Me.TearOff.Num_aicr
                End If
                Return Me._Num_aicr_J
            End Get
        End Property
        Private _Empresa_aicr_J As JoinCondition = Nothing
        ''' <summary>
        ''' Reading this after Num_aicr adds a second, independent condition under the key
        ''' "Empresa_aicr". Each column property owns one key, so conditions pile up one per column
        ''' read.
        ''' </summary>
        Public ReadOnly Property Empresa_aicr As JoinCondition
            Get
                If Me._Empresa_aicr_J Is Nothing Then
                    Me._Empresa_aicr_J = Me.TearOff.Empresa_aicr
                End If
                Return Me._Empresa_aicr_J
            End Get
        End Property
        Private _TipoApur_aicr_J As JoinCondition = Nothing
        ''' <summary>
        ''' The cached field is filled from whatever the tear-off finds under "TipoApur_aicr". If
        ''' AddJoinCondition already stored that key without a source clause, this property returns
        ''' that condition, operand included.
        ''' </summary>
        Public ReadOnly Property TipoApur_aicr As JoinCondition
            Get
                If Me._TipoApur_aicr_J Is Nothing Then
                    Me._TipoApur_aicr_J = Me.TearOff.TipoApur_aicr
                End If
                Return Me._TipoApur_aicr_J
            End Get
        End Property
        Private _MesAnoApuracao_aicr_J As JoinCondition = Nothing
        ''' <summary>
        ''' Reading this on the JoinClause and reading the same name on its TearOff both return the
        ''' single entry keyed "MesAnoApuracao_aicr", so settings made through either reference
        ''' apply to one condition.
        ''' </summary>
        Public ReadOnly Property MesAnoApuracao_aicr As JoinCondition
            Get
                If Me._MesAnoApuracao_aicr_J Is Nothing Then
                    Me._MesAnoApuracao_aicr_J = Me.TearOff.MesAnoApuracao_aicr
                End If
                Return Me._MesAnoApuracao_aicr_J
            End Get
        End Property
        Private _Trimestre_aicr_J As JoinCondition = Nothing
        ''' <summary>
        ''' Once cached, this field does not follow later changes to JoinConditions other than
        ''' ClearJoinConditions. Removing the key from the collection directly would leave this
        ''' property returning the old condition.
        ''' </summary>
        Public ReadOnly Property Trimestre_aicr As JoinCondition
            Get
                If Me._Trimestre_aicr_J Is Nothing Then
                    Me._Trimestre_aicr_J = Me.TearOff.Trimestre_aicr
                End If
                Return Me._Trimestre_aicr_J
            End Get
        End Property
        Private _ValTotResultado_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotResultado_aicr As JoinCondition
            Get
                If Me._ValTotResultado_aicr_J Is Nothing Then
                    Me._ValTotResultado_aicr_J = Me.TearOff.ValTotResultado_aicr
                End If
                Return Me._ValTotResultado_aicr_J
            End Get
        End Property
        Private _ValTotAdicoesIRPJ_aicr_J As JoinCondition = Nothing
        ''' <summary>
        ''' The IRPJ and CSLL variants of each total are separate columns with separate keys and
        ''' cache fields. Reading one never creates or reuses the condition of the other.
        ''' </summary>
        Public ReadOnly Property ValTotAdicoesIRPJ_aicr As JoinCondition
            Get
                If Me._ValTotAdicoesIRPJ_aicr_J Is Nothing Then
                    Me._ValTotAdicoesIRPJ_aicr_J = Me.TearOff.ValTotAdicoesIRPJ_aicr
                End If
                Return Me._ValTotAdicoesIRPJ_aicr_J
            End Get
        End Property
        Private _ValTotAdicoesCSLL_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotAdicoesCSLL_aicr As JoinCondition
            Get
                If Me._ValTotAdicoesCSLL_aicr_J Is Nothing Then
                    Me._ValTotAdicoesCSLL_aicr_J = Me.TearOff.ValTotAdicoesCSLL_aicr
                End If
                Return Me._ValTotAdicoesCSLL_aicr_J
            End Get
        End Property
        Private _ValTotExclusoesIRPJ_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotExclusoesIRPJ_aicr As JoinCondition
            Get
                If Me._ValTotExclusoesIRPJ_aicr_J Is Nothing Then
                    Me._ValTotExclusoesIRPJ_aicr_J = Me.TearOff.ValTotExclusoesIRPJ_aicr
                End If
                Return Me._ValTotExclusoesIRPJ_aicr_J
            End Get
        End Property
        Private _ValTotExclusoesCSLL_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotExclusoesCSLL_aicr As JoinCondition
            Get
                If Me._ValTotExclusoesCSLL_aicr_J Is Nothing Then
                    Me._ValTotExclusoesCSLL_aicr_J = Me.TearOff.ValTotExclusoesCSLL_aicr
                End If
                Return Me._ValTotExclusoesCSLL_aicr_J
            End Get
        End Property
        Private _ValTotLucroRealIRPJ_aicr_J As JoinCondition = Nothing
        ''' <summary>
        ''' This uses the same lazy path through TearOff. The name of the cache field, the property
        ''' and the tear-off property must stay the same column for ClearJoinConditions to reset the
        ''' right one.
        ''' </summary>
        Public ReadOnly Property ValTotLucroRealIRPJ_aicr As JoinCondition
            Get
                If Me._ValTotLucroRealIRPJ_aicr_J Is Nothing Then
                    Me._ValTotLucroRealIRPJ_aicr_J = Me.TearOff.ValTotLucroRealIRPJ_aicr
                End If
                Return Me._ValTotLucroRealIRPJ_aicr_J
            End Get
        End Property
        Private _ValTotLucroRealCSLL_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotLucroRealCSLL_aicr As JoinCondition
            Get
                If Me._ValTotLucroRealCSLL_aicr_J Is Nothing Then
                    Me._ValTotLucroRealCSLL_aicr_J = Me.TearOff.ValTotLucroRealCSLL_aicr
                End If
                Return Me._ValTotLucroRealCSLL_aicr_J
            End Get
        End Property
        Private _ValTotPrejuizoFiscalAnterior_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotPrejuizoFiscalAnterior_aicr As JoinCondition
            Get
                If Me._ValTotPrejuizoFiscalAnterior_aicr_J Is Nothing Then
                    Me._ValTotPrejuizoFiscalAnterior_aicr_J = Me.TearOff.ValTotPrejuizoFiscalAnterior_aicr
                End If
                Return Me._ValTotPrejuizoFiscalAnterior_aicr_J
            End Get
        End Property
        Private _ValTotPrejuizoFiscalIRPJ_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotPrejuizoFiscalIRPJ_aicr As JoinCondition
            Get
                If Me._ValTotPrejuizoFiscalIRPJ_aicr_J Is Nothing Then
                    Me._ValTotPrejuizoFiscalIRPJ_aicr_J = Me.TearOff.ValTotPrejuizoFiscalIRPJ_aicr
                End If
                Return Me._ValTotPrejuizoFiscalIRPJ_aicr_J
            End Get
        End Property
        Private _ValTotPrejuizoFiscalCSLL_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotPrejuizoFiscalCSLL_aicr As JoinCondition
            Get
                If Me._ValTotPrejuizoFiscalCSLL_aicr_J Is Nothing Then
                    Me._ValTotPrejuizoFiscalCSLL_aicr_J = Me.TearOff.ValTotPrejuizoFiscalCSLL_aicr
                End If
                Return Me._ValTotPrejuizoFiscalCSLL_aicr_J
            End Get
        End Property
        Private _ValTotBaseIRPJ_aicr_J As JoinCondition = Nothing
        ''' <summary>
        ''' Base and rate values are exposed like any other column. Nothing here relates one
        ''' column's condition to another's, so a join on several of them needs each property read.
        ''' </summary>
        Public ReadOnly Property ValTotBaseIRPJ_aicr As JoinCondition
            Get
                If Me._ValTotBaseIRPJ_aicr_J Is Nothing Then
                    Me._ValTotBaseIRPJ_aicr_J = Me.TearOff.ValTotBaseIRPJ_aicr
                End If
                Return Me._ValTotBaseIRPJ_aicr_J
            End Get
        End Property
        Private _ValIRPJ_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValIRPJ_aicr As JoinCondition
            Get
                If Me._ValIRPJ_aicr_J Is Nothing Then
                    Me._ValIRPJ_aicr_J = Me.TearOff.ValIRPJ_aicr
                End If
                Return Me._ValIRPJ_aicr_J
            End Get
        End Property
        Private _ValAdicIRPJ_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValAdicIRPJ_aicr As JoinCondition
            Get
                If Me._ValAdicIRPJ_aicr_J Is Nothing Then
                    Me._ValAdicIRPJ_aicr_J = Me.TearOff.ValAdicIRPJ_aicr
                End If
                Return Me._ValAdicIRPJ_aicr_J
            End Get
        End Property
        Private _ValTotCreditoIRRF_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotCreditoIRRF_aicr As JoinCondition
            Get
                If Me._ValTotCreditoIRRF_aicr_J Is Nothing Then
                    Me._ValTotCreditoIRRF_aicr_J = Me.TearOff.ValTotCreditoIRRF_aicr
                End If
                Return Me._ValTotCreditoIRRF_aicr_J
            End Get
        End Property
        Private _ValIRPJpagar_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValIRPJpagar_aicr As JoinCondition
            Get
                If Me._ValIRPJpagar_aicr_J Is Nothing Then
                    Me._ValIRPJpagar_aicr_J = Me.TearOff.ValIRPJpagar_aicr
                End If
                Return Me._ValIRPJpagar_aicr_J
            End Get
        End Property
        Private _ValTotBaseCSLL_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotBaseCSLL_aicr As JoinCondition
            Get
                If Me._ValTotBaseCSLL_aicr_J Is Nothing Then
                    Me._ValTotBaseCSLL_aicr_J = Me.TearOff.ValTotBaseCSLL_aicr
                End If
                Return Me._ValTotBaseCSLL_aicr_J
            End Get
        End Property
        Private _ValCSLL_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValCSLL_aicr As JoinCondition
            Get
                If Me._ValCSLL_aicr_J Is Nothing Then
                    Me._ValCSLL_aicr_J = Me.TearOff.ValCSLL_aicr
                End If
                Return Me._ValCSLL_aicr_J
            End Get
        End Property
        Private _ValTotCreditoCSLL_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotCreditoCSLL_aicr As JoinCondition
            Get
                If Me._ValTotCreditoCSLL_aicr_J Is Nothing Then
                    Me._ValTotCreditoCSLL_aicr_J = Me.TearOff.ValTotCreditoCSLL_aicr
                End If
                Return Me._ValTotCreditoCSLL_aicr_J
            End Get
        End Property
        Private _ValCSLLpagar_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValCSLLpagar_aicr As JoinCondition
            Get
                If Me._ValCSLLpagar_aicr_J Is Nothing Then
                    Me._ValCSLLpagar_aicr_J = Me.TearOff.ValCSLLpagar_aicr
                End If
                Return Me._ValCSLLpagar_aicr_J
            End Get
        End Property
        Private _ValIRPJliquido_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValIRPJliquido_aicr As JoinCondition
            Get
                If Me._ValIRPJliquido_aicr_J Is Nothing Then
                    Me._ValIRPJliquido_aicr_J = Me.TearOff.ValIRPJliquido_aicr
                End If
                Return Me._ValIRPJliquido_aicr_J
            End Get
        End Property
        Private _ValCSLLliquido_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property ValCSLLliquido_aicr As JoinCondition
            Get
                If Me._ValCSLLliquido_aicr_J Is Nothing Then
                    Me._ValCSLLliquido_aicr_J = Me.TearOff.ValCSLLliquido_aicr
                End If
                Return Me._ValCSLLliquido_aicr_J
            End Get
        End Property
        Private _NumCimpIRPJ_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property NumCimpIRPJ_aicr As JoinCondition
            Get
                If Me._NumCimpIRPJ_aicr_J Is Nothing Then
                    Me._NumCimpIRPJ_aicr_J = Me.TearOff.NumCimpIRPJ_aicr
                End If
                Return Me._NumCimpIRPJ_aicr_J
            End Get
        End Property
        Private _NumCimpCSLL_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property NumCimpCSLL_aicr As JoinCondition
            Get
                If Me._NumCimpCSLL_aicr_J Is Nothing Then
                    Me._NumCimpCSLL_aicr_J = Me.TearOff.NumCimpCSLL_aicr
                End If
                Return Me._NumCimpCSLL_aicr_J
            End Get
        End Property
        ''' <summary>
        ''' The cached value comes from the tear-off property of the same "_aicrv" name. The only
        ''' difference from the "_aicr" columns is the suffix.
        ''' </summary>
        Private _ValCreditoIRRFProxExercicio_aicrv_J As JoinCondition = Nothing
        Public ReadOnly Property ValCreditoIRRFProxExercicio_aicrv As JoinCondition
            Get
                If Me._ValCreditoIRRFProxExercicio_aicrv_J Is Nothing Then
                    Me._ValCreditoIRRFProxExercicio_aicrv_J = Me.TearOff.ValCreditoIRRFProxExercicio_aicrv
                End If
                Return Me._ValCreditoIRRFProxExercicio_aicrv_J
            End Get
        End Property
        Private _ValCreditoCSLLProxExercicio_aicrv_J As JoinCondition = Nothing
        Public ReadOnly Property ValCreditoCSLLProxExercicio_aicrv As JoinCondition
            Get
                If Me._ValCreditoCSLLProxExercicio_aicrv_J Is Nothing Then
                    Me._ValCreditoCSLLProxExercicio_aicrv_J = Me.TearOff.ValCreditoCSLLProxExercicio_aicrv
                End If
                Return Me._ValCreditoCSLLProxExercicio_aicrv_J
            End Get
        End Property
        Private _UsrCad_aicr_J As JoinCondition = Nothing
        ''' <summary>
        ''' The final columns follow the same pattern. Reading every property of this clause
        ''' registers one condition per column, so read only the columns the join actually needs.
        ''' </summary>
        Public ReadOnly Property UsrCad_aicr As JoinCondition
            Get
                If Me._UsrCad_aicr_J Is Nothing Then
                    Me._UsrCad_aicr_J = Me.TearOff.UsrCad_aicr
                End If
                Return Me._UsrCad_aicr_J
            End Get
        End Property
        Private _DataCad_aicr_J As JoinCondition = Nothing
        Public ReadOnly Property DataCad_aicr As JoinCondition
            Get
                If Me._DataCad_aicr_J Is Nothing Then
                    Me._DataCad_aicr_J = Me.TearOff.DataCad_aicr
                End If
                Return Me._DataCad_aicr_J
            End Get
        End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Exposes one property per column of this table. Each looks up the plain column name
            ''' in the JoinParameter's conditions and adds a new condition only when the name is
            ''' absent. Unlike the aggregate tear-off, repeated reads never add duplicates.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' The tear-off keeps no conditions of its own. Every property reads and writes the
                ' JoinParameter stored here, which is the one the owning JoinClause also holds.
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' A condition added earlier under this name is returned unchanged, with
                    ' whatever operand it already had. That includes one added by AddJoinCondition
                    ' without a source clause.
                    If Me._clause.JoinConditions.ContainsKey("Num_aicr") Then
                        where = Me._clause.JoinConditions("Num_aicr")
                    Else
                        ' New conditions default to Equal and carry the table name
                        ' "ApuracaoIRPJCSLLReal". To use another operand, change it on the
                        ' returned object; reading the property again only returns the stored one.
                        where = New JoinCondition("Num_aicr", _ApuracaoIRPJCSLLReal.Parameters.Num_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        ' The plain key "Num_aicr" created here is also what AddJoinCondition
                        ' derives from a parameter named "@Num_aicr" when no source clause is
                        ' given, so the two routes meet at one entry.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The ContainsKey literal, the lookup literal and the constructor's first
                    ' argument must be the same string. If the constructor's key differed from the
                    ' lookup literal, no later read would find the stored entry and each read
                    ' would add another condition.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_aicr") Then
                        where = Me._clause.JoinConditions("Empresa_aicr")
                    Else
                        where = New JoinCondition("Empresa_aicr", _ApuracaoIRPJCSLLReal.Parameters.Empresa_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoApur_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoApur_aicr") Then
                        where = Me._clause.JoinConditions("TipoApur_aicr")
                    Else
                        where = New JoinCondition("TipoApur_aicr", _ApuracaoIRPJCSLLReal.Parameters.TipoApur_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property MesAnoApuracao_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("MesAnoApuracao_aicr") Then
                        where = Me._clause.JoinConditions("MesAnoApuracao_aicr")
                    Else
                        ' Operand is fixed to Equal on creation. Unlike AddJoinCondition, there is
                        ' no argument here to pick another, so any other operand has to be set on
                        ' the returned object.
                        where = New JoinCondition("MesAnoApuracao_aicr", _ApuracaoIRPJCSLLReal.Parameters.MesAnoApuracao_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Trimestre_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Trimestre_aicr") Then
                        where = Me._clause.JoinConditions("Trimestre_aicr")
                    Else
                        ' In every condition the shown code creates, whether here or in
                        ' AddJoinCondition, the third argument is an empty string and the fifth is
                        ' False.
                        where = New JoinCondition("Trimestre_aicr", _ApuracaoIRPJCSLLReal.Parameters.Trimestre_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValTotResultado_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValTotResultado_aicr") Then
                        where = Me._clause.JoinConditions("ValTotResultado_aicr")
                    Else
                        ' Conditions made here carry the table name as their last argument, while
                        ' those from AddJoinCondition carry Nothing. Which of the two ends up
                        ' stored under a plain key depends on which path first creates that key.
                        where = New JoinCondition("ValTotResultado_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotResultado_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValTotAdicoesIRPJ_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValTotAdicoesIRPJ_aicr") Then
                        where = Me._clause.JoinConditions("ValTotAdicoesIRPJ_aicr")
                    Else
                        ' Additions are split by tax: this key holds only the IRPJ additions
                        ' column. The CSLL property that follows keeps its own entry under a
                        ' different key.
                        where = New JoinCondition("ValTotAdicoesIRPJ_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotAdicoesIRPJ_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValTotAdicoesCSLL_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValTotAdicoesCSLL_aicr") Then
                        where = Me._clause.JoinConditions("ValTotAdicoesCSLL_aicr")
                    Else
                        where = New JoinCondition("ValTotAdicoesCSLL_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotAdicoesCSLL_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValTotExclusoesIRPJ_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValTotExclusoesIRPJ_aicr") Then
                        where = Me._clause.JoinConditions("ValTotExclusoesIRPJ_aicr")
                    Else
                        ' As with the additions, the IRPJ exclusions condition is independent of
                        ' the CSLL one. Reading both adds two entries.
                        where = New JoinCondition("ValTotExclusoesIRPJ_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotExclusoesIRPJ_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValTotExclusoesCSLL_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValTotExclusoesCSLL_aicr") Then
                        where = Me._clause.JoinConditions("ValTotExclusoesCSLL_aicr")
                    Else
                        where = New JoinCondition("ValTotExclusoesCSLL_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotExclusoesCSLL_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValTotLucroRealIRPJ_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValTotLucroRealIRPJ_aicr") Then
                        where = Me._clause.JoinConditions("ValTotLucroRealIRPJ_aicr")
                    Else
                        ' The lookup is by the exact key string, so it depends on the key literal
                        ' matching what was stored. A differently spelled key from another path
                        ' would add a separate condition rather than reuse this one.
                        where = New JoinCondition("ValTotLucroRealIRPJ_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotLucroRealIRPJ_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValTotLucroRealCSLL_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValTotLucroRealCSLL_aicr") Then
                        where = Me._clause.JoinConditions("ValTotLucroRealCSLL_aicr")
                    Else
                        where = New JoinCondition("ValTotLucroRealCSLL_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotLucroRealCSLL_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValTotPrejuizoFiscalAnterior_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValTotPrejuizoFiscalAnterior_aicr") Then
                        where = Me._clause.JoinConditions("ValTotPrejuizoFiscalAnterior_aicr")
                    Else
                        ' This property adds an entry only on first use. After ClearJoinConditions
                        ' empties the collection, the next read creates a fresh Equal condition,
                        ' and operand changes made to the old object are not carried over.
                        where = New JoinCondition("ValTotPrejuizoFiscalAnterior_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotPrejuizoFiscalAnterior_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValTotPrejuizoFiscalIRPJ_aicr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValTotPrejuizoFiscalIRPJ_aicr") Then
                        where = Me._clause.JoinConditions("ValTotPrejuizoFiscalIRPJ_aicr")
                    Else
                        ' As with the others, reading this property only creates or finds the
                        ' condition with its defaults. Any change beyond those defaults is made on
                        ' the returned object, which stays the stored entry for later reads.
                        where = New JoinCondition("ValTotPrejuizoFiscalIRPJ_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotPrejuizoFiscalIRPJ_aicr , "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
			
		End Class
	End Class

End Class
