' Maps the ExtratoDevolucaoMaterial table onto an entity built on SqlClientEntity. Typed and
' string-form properties read and write the current row, and nested classes supply column names,
' parameter factories, and builders for where, aggregate and join conditions that register
' themselves on the entity's Query. Insert, update and delete commands are built from one shared
' parameter list, whose order must match the positional ? placeholders. The manual methods at the
' end validate an ExtratoDevolucaoMaterialInfo, copy it to or from the current row, and keep the
' loaded rows in step after a delete. QuerySource, set in the constructor, names the table in
' every statement built here.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Encapsulates the 'ExtratoDevolucaoMaterial' table
''' </summary>
Public MustInherit Class _ExtratoDevolucaoMaterial
	Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds where conditions for this entity, with one lazily created WhereParameter per column.
    ''' A condition is cached on first access, so reading Where.Num_edm twice adds it to the Query
    ''' only once. WhereClauseReset empties the cache and the Query's list together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a property here creates a
		''' fresh Equal condition and adds it to the Query. Reading TearOff.Valor_edm twice
		''' therefore registers two conditions on Valor_edm, which is how one column can be filtered
		''' more than once.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_edm() As WhereParameter
				Get
					' The condition pairs the column name with a Num_edm parameter from the
					' Parameters factory and is registered under the entity's QuerySource. Every
					' column below follows the same pattern.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_edm, Parameters.Num_edm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_edm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_edm, Parameters.CodForn_edm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_edm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_edm, Parameters.DataCad_edm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_edm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_edm, Parameters.Valor_edm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_edm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_edm, Parameters.Tipo_edm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumDev_edm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDev_edm, Parameters.NumDev_edm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_edm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_edm, Parameters.UsrCad_edm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_edm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_edm, Parameters.Anexos_edm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmailForn_edm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmailForn_edm, Parameters.EmailForn_edm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_edm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_edm, Parameters.Cap_edm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLanc_edm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_edm, Parameters.HistLanc_edm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancPago_edm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLancPago_edm, Parameters.HistLancPago_edm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Owning clause, used only to reach the entity's Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Cached wrapper over TearOff.Num_edm. The first read creates and registers the condition,
		''' and later reads return that same object until WhereClauseReset sets the field back to
		''' Nothing. Every column property below works the same way.
		''' </summary>
		Public ReadOnly Property Num_edm() As WhereParameter 
			Get
				If _Num_edm_W Is Nothing Then
					_Num_edm_W = TearOff.Num_edm
				End If
				Return _Num_edm_W
			End Get
		End Property

		Public ReadOnly Property CodForn_edm() As WhereParameter 
			Get
				If _CodForn_edm_W Is Nothing Then
					_CodForn_edm_W = TearOff.CodForn_edm
				End If
				Return _CodForn_edm_W
			End Get
		End Property

		Public ReadOnly Property DataCad_edm() As WhereParameter 
			Get
				If _DataCad_edm_W Is Nothing Then
					_DataCad_edm_W = TearOff.DataCad_edm
				End If
				Return _DataCad_edm_W
			End Get
		End Property

		Public ReadOnly Property Valor_edm() As WhereParameter 
			Get
				If _Valor_edm_W Is Nothing Then
					_Valor_edm_W = TearOff.Valor_edm
				End If
				Return _Valor_edm_W
			End Get
		End Property

		Public ReadOnly Property Tipo_edm() As WhereParameter 
			Get
				If _Tipo_edm_W Is Nothing Then
					_Tipo_edm_W = TearOff.Tipo_edm
				End If
				Return _Tipo_edm_W
			End Get
		End Property

		Public ReadOnly Property NumDev_edm() As WhereParameter 
			Get
				If _NumDev_edm_W Is Nothing Then
					_NumDev_edm_W = TearOff.NumDev_edm
				End If
				Return _NumDev_edm_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_edm() As WhereParameter 
			Get
				If _UsrCad_edm_W Is Nothing Then
					_UsrCad_edm_W = TearOff.UsrCad_edm
				End If
				Return _UsrCad_edm_W
			End Get
		End Property

		Public ReadOnly Property Anexos_edm() As WhereParameter 
			Get
				If _Anexos_edm_W Is Nothing Then
					_Anexos_edm_W = TearOff.Anexos_edm
				End If
				Return _Anexos_edm_W
			End Get
		End Property

		Public ReadOnly Property EmailForn_edm() As WhereParameter 
			Get
				If _EmailForn_edm_W Is Nothing Then
					_EmailForn_edm_W = TearOff.EmailForn_edm
				End If
				Return _EmailForn_edm_W
			End Get
		End Property

		Public ReadOnly Property Cap_edm() As WhereParameter 
			Get
				If _Cap_edm_W Is Nothing Then
					_Cap_edm_W = TearOff.Cap_edm
				End If
				Return _Cap_edm_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_edm() As WhereParameter 
			Get
				If _HistLanc_edm_W Is Nothing Then
					_HistLanc_edm_W = TearOff.HistLanc_edm
				End If
				Return _HistLanc_edm_W
			End Get
		End Property

		Public ReadOnly Property HistLancPago_edm() As WhereParameter 
			Get
				If _HistLancPago_edm_W Is Nothing Then
					_HistLancPago_edm_W = TearOff.HistLancPago_edm
				End If
				Return _HistLancPago_edm_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches; Nothing means the condition has not been created since construction
		''' or since the last reset.
		''' </summary>
		Private _Num_edm_W As WhereParameter = Nothing
		Private _CodForn_edm_W As WhereParameter = Nothing
		Private _DataCad_edm_W As WhereParameter = Nothing
		Private _Valor_edm_W As WhereParameter = Nothing
		Private _Tipo_edm_W As WhereParameter = Nothing
		Private _NumDev_edm_W As WhereParameter = Nothing
		Private _UsrCad_edm_W As WhereParameter = Nothing
		Private _Anexos_edm_W As WhereParameter = Nothing
		Private _EmailForn_edm_W As WhereParameter = Nothing
		Private _Cap_edm_W As WhereParameter = Nothing
		Private _HistLanc_edm_W As WhereParameter = Nothing
		Private _HistLancPago_edm_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the fields would leave old conditions in the
		''' Query, and flushing only the Query would leave cached conditions that later reads return
		''' although they are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_edm_W = Nothing
		_CodForn_edm_W = Nothing
		_DataCad_edm_W = Nothing
		_Valor_edm_W = Nothing
		_Tipo_edm_W = Nothing
		_NumDev_edm_W = Nothing
		_UsrCad_edm_W = Nothing
		_Anexos_edm_W = Nothing
		_EmailForn_edm_W = Nothing
		_Cap_edm_W = Nothing
		_HistLanc_edm_W = Nothing
		_HistLancPago_edm_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every condition; the TearOff reaches it through this
		''' clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Created once per clause and kept, so all tear-off reads go through the same instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' One WhereClause per entity, created on first use, so its cached conditions last as long as
    ''' the entity unless WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same shape as WhereClause but for aggregate parameters. The cached properties add each
    ''' column's AggregateParameter to the Query once, the TearOff adds a new one on every read, and
    ''' AggregateClauseReset flushes the Query's aggregate list along with the caches. Aggregates
    ''' are added without the QuerySource that where conditions carry.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

    #Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_edm() As AggregateParameter
				Get
					' Each time this getter runs, it builds a parameter for the column and appends
					' it to the Query's aggregate list.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_edm, Parameters.Num_edm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_edm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_edm, Parameters.CodForn_edm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_edm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_edm, Parameters.DataCad_edm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_edm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_edm, Parameters.Valor_edm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_edm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_edm, Parameters.Tipo_edm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumDev_edm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDev_edm, Parameters.NumDev_edm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_edm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_edm, Parameters.UsrCad_edm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_edm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_edm, Parameters.Anexos_edm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmailForn_edm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmailForn_edm, Parameters.EmailForn_edm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_edm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_edm, Parameters.Cap_edm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLanc_edm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_edm, Parameters.HistLanc_edm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancPago_edm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLancPago_edm, Parameters.HistLancPago_edm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read goes through TearOff and caches the result; repeated reads reuse it until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_edm() As AggregateParameter 
			Get
				If _Num_edm_W Is Nothing Then
					_Num_edm_W = TearOff.Num_edm
				End If
				Return _Num_edm_W
			End Get
		End Property

		Public ReadOnly Property CodForn_edm() As AggregateParameter 
			Get
				If _CodForn_edm_W Is Nothing Then
					_CodForn_edm_W = TearOff.CodForn_edm
				End If
				Return _CodForn_edm_W
			End Get
		End Property

		Public ReadOnly Property DataCad_edm() As AggregateParameter 
			Get
				If _DataCad_edm_W Is Nothing Then
					_DataCad_edm_W = TearOff.DataCad_edm
				End If
				Return _DataCad_edm_W
			End Get
		End Property

		Public ReadOnly Property Valor_edm() As AggregateParameter 
			Get
				If _Valor_edm_W Is Nothing Then
					_Valor_edm_W = TearOff.Valor_edm
				End If
				Return _Valor_edm_W
			End Get
		End Property

		Public ReadOnly Property Tipo_edm() As AggregateParameter 
			Get
				If _Tipo_edm_W Is Nothing Then
					_Tipo_edm_W = TearOff.Tipo_edm
				End If
				Return _Tipo_edm_W
			End Get
		End Property

		Public ReadOnly Property NumDev_edm() As AggregateParameter 
			Get
				If _NumDev_edm_W Is Nothing Then
					_NumDev_edm_W = TearOff.NumDev_edm
				End If
				Return _NumDev_edm_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_edm() As AggregateParameter 
			Get
				If _UsrCad_edm_W Is Nothing Then
					_UsrCad_edm_W = TearOff.UsrCad_edm
				End If
				Return _UsrCad_edm_W
			End Get
		End Property

		Public ReadOnly Property Anexos_edm() As AggregateParameter 
			Get
				If _Anexos_edm_W Is Nothing Then
					_Anexos_edm_W = TearOff.Anexos_edm
				End If
				Return _Anexos_edm_W
			End Get
		End Property

		Public ReadOnly Property EmailForn_edm() As AggregateParameter 
			Get
				If _EmailForn_edm_W Is Nothing Then
					_EmailForn_edm_W = TearOff.EmailForn_edm
				End If
				Return _EmailForn_edm_W
			End Get
		End Property

		Public ReadOnly Property Cap_edm() As AggregateParameter 
			Get
				If _Cap_edm_W Is Nothing Then
					_Cap_edm_W = TearOff.Cap_edm
				End If
				Return _Cap_edm_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_edm() As AggregateParameter 
			Get
				If _HistLanc_edm_W Is Nothing Then
					_HistLanc_edm_W = TearOff.HistLanc_edm
				End If
				Return _HistLanc_edm_W
			End Get
		End Property

		Public ReadOnly Property HistLancPago_edm() As AggregateParameter 
			Get
				If _HistLancPago_edm_W Is Nothing Then
					_HistLancPago_edm_W = TearOff.HistLancPago_edm
				End If
				Return _HistLancPago_edm_W
			End Get
		End Property

		Private _Num_edm_W As AggregateParameter = Nothing
		Private _CodForn_edm_W As AggregateParameter = Nothing
		Private _DataCad_edm_W As AggregateParameter = Nothing
		Private _Valor_edm_W As AggregateParameter = Nothing
		Private _Tipo_edm_W As AggregateParameter = Nothing
		Private _NumDev_edm_W As AggregateParameter = Nothing
		Private _UsrCad_edm_W As AggregateParameter = Nothing
		Private _Anexos_edm_W As AggregateParameter = Nothing
		Private _EmailForn_edm_W As AggregateParameter = Nothing
		Private _Cap_edm_W As AggregateParameter = Nothing
		Private _HistLanc_edm_W As AggregateParameter = Nothing
		Private _HistLancPago_edm_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and the Query's aggregate list together, for the same reason as
		''' WhereClauseReset: neither half alone leaves the cache and the Query agreeing.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_edm_W = Nothing
		_CodForn_edm_W = Nothing
		_DataCad_edm_W = Nothing
		_Valor_edm_W = Nothing
		_Tipo_edm_W = Nothing
		_NumDev_edm_W = Nothing
		_UsrCad_edm_W = Nothing
		_Anexos_edm_W = Nothing
		_EmailForn_edm_W = Nothing
		_Cap_edm_W = Nothing
		_HistLanc_edm_W = Nothing
		_HistLancPago_edm_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' Lazily created and reused for the life of the entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a text command that inserts every column except Num_edm and then reads the new
	''' identity back. For the eleven non-key parameters, names collects
	''' "[CodForn_edm],[DataCad_edm],…" with the "@" stripped, and values collects "?," once per
	''' column. ToString(0, length - 1) then drops the trailing comma from each. Column names come
	''' from parameter names, so a parameter's name must equal its column once "@" is removed.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		Dim names As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim p As Parameter

		For Each p In cmd.Parameters

			If p.Name <> Parameters.Num_edm.Name Then
				names.Append("[" & p.Name.Replace("@", "") & "],")
				values.Append("?,")
			End If

		Next

		' Num_edm becomes an output parameter. CreateParameters appends it last, so it binds to
		' the final ? in SELECT ? = SCOPE_IDENTITY(), after the eleven ? of the VALUES list.
		' Moving it earlier in CreateParameters would shift every positional binding.
		Dim NewParameter As Parameter = New Parameter()
		NewParameter = cmd.Parameters(Parameters.Num_edm.Name)
		NewParameter.Direction = ParameterDirectionEnum.adParamOutput

		' SCOPE_IDENTITY returns the identity generated in the current scope, so an identity
		' produced elsewhere does not land in Num_edm. The resulting text reads INSERT INTO
		' [ExtratoDevolucaoMaterial] ([CodForn_edm],…) VALUES (?,…) SELECT ? = SCOPE_IDENTITY().
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
		 " SELECT {3} = SCOPE_IDENTITY() " & _
		" ", Me.QuerySource, names.ToString(0, names.length - 1), values.ToString(0, values.length - 1), "?" )

		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter list as the insert, with Num_edm as its last entry, and leaves the
	''' statement text to MyBase.GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is attached. The text UAUADODBUtil.CriaDeclaracaoParametros returns
	''' for that single parameter comes first. The DELETE on the QuerySource table follows it,
	''' filtered by the base's primary key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim Sql As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_edm)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' This is the single source of parameter order for insert and update. Num_edm must stay last,
	''' because the insert leaves it out of the column list and binds it to the trailing
	''' SCOPE_IDENTITY placeholder.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		  cmd.Parameters.Append(Parameters.CodForn_edm)
		  cmd.Parameters.Append(Parameters.DataCad_edm)
		  cmd.Parameters.Append(Parameters.Valor_edm)
		  cmd.Parameters.Append(Parameters.Tipo_edm)
		  cmd.Parameters.Append(Parameters.NumDev_edm)
		  cmd.Parameters.Append(Parameters.UsrCad_edm)
		  cmd.Parameters.Append(Parameters.Anexos_edm)
		  cmd.Parameters.Append(Parameters.EmailForn_edm)
		  cmd.Parameters.Append(Parameters.Cap_edm)
		  cmd.Parameters.Append(Parameters.HistLanc_edm)
		  cmd.Parameters.Append(Parameters.HistLancPago_edm)
		cmd.Parameters.Append(Parameters.Num_edm)

	End Sub

	''' <summary>
	''' Num_edm is both the only key column and the identity column. That is why the insert omits it
	''' and why delete and LoadByPrimaryKey filter on it alone.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Num_edm}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_edm
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For example,
	''' with RowCount 3, Index 2 rewinds and steps twice to the third row. Zero or a negative Index
	''' leaves the cursor on the first row, and an Index of RowCount or more steps to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		'Testa a integridade do index

		If Index < MyBase.RowCount Then

			' Index 0 and every negative Index fall to the Rewind-only branch below.
			If Index > 0 Then
				Dim i As Integer
				' Rewinding first makes the move absolute: from the first row, Index calls to
				' MoveNext land on row Index whatever the previous position was.
				MyBase.Rewind()

				'Avanca registros
				For i = 0 To Index - 1
					MyBase.MoveNext()
				Next
			Else

				MyBase.Rewind()

			End If

		Else

			' Stepping RowCount - 1 times from the first row leaves the cursor on the last row.
			Dim i As Integer

			'Fim do arquivo
			MyBase.Rewind()

			'Avanca registros
			For i = 0 To MyBase.RowCount - 2
				' With RowCount 1 or 0 the loop's upper bound is -1 or -2, so the body never runs
				' and the cursor stays where Rewind put it.
				MyBase.MoveNext()
			Next

		End If
	End Sub

#Region "Relationships"
#End Region	

#Region "Properties" 

		''' <summary>
		''' Typed accessors for the current row. Each one reads or writes through the base helper
		''' for its type, handing MyBase.GetField the matching MyFields slot and the column name.
		''' </summary>
		Public Overridable Property [Num_edm] As System.Int32
			Get
				Return MyBase.GetInteger( MyBase.GetField(fields.Num_edm, "Num_edm") ) 
			End Get
			Set(ByVal Value As System.Int32)
				MyBase.SetInteger( MyBase.GetField(fields.Num_edm, "Num_edm"), Value)
			End Set
		End Property

		Public Overridable Property [CodForn_edm] As System.Int32
			Get
				Return MyBase.GetInteger( MyBase.GetField(fields.CodForn_edm, "CodForn_edm") ) 
			End Get
			Set(ByVal Value As System.Int32)
				MyBase.SetInteger( MyBase.GetField(fields.CodForn_edm, "CodForn_edm"), Value)
			End Set
		End Property

		Public Overridable Property [DataCad_edm] As System.DateTime
			Get
				Return MyBase.GetDateTime( MyBase.GetField(fields.DataCad_edm, "DataCad_edm") ) 
			End Get
			Set(ByVal Value As System.DateTime)
				MyBase.SetDateTime( MyBase.GetField(fields.DataCad_edm, "DataCad_edm"), Value)
			End Set
		End Property

		''' <summary>
		''' Valor_edm is handled as a Double here, matching the adDouble type its command parameter
		''' is created with.
		''' </summary>
		Public Overridable Property [Valor_edm] As System.Double
			Get
				Return MyBase.GetDouble( MyBase.GetField(fields.Valor_edm, "Valor_edm") ) 
			End Get
			Set(ByVal Value As System.Double)
				MyBase.SetDouble( MyBase.GetField(fields.Valor_edm, "Valor_edm"), Value)
			End Set
		End Property

		Public Overridable Property [Tipo_edm] As System.Byte
			Get
				Return MyBase.GetByte( MyBase.GetField(fields.Tipo_edm, "Tipo_edm") ) 
			End Get
			Set(ByVal Value As System.Byte)
				MyBase.SetByte( MyBase.GetField(fields.Tipo_edm, "Tipo_edm"), Value)
			End Set
		End Property

		Public Overridable Property [NumDev_edm] As System.Int32
			Get
				Return MyBase.GetInteger( MyBase.GetField(fields.NumDev_edm, "NumDev_edm") ) 
			End Get
			Set(ByVal Value As System.Int32)
				MyBase.SetInteger( MyBase.GetField(fields.NumDev_edm, "NumDev_edm"), Value)
			End Set
		End Property

		Public Overridable Property [UsrCad_edm] As System.String
			Get
				Return MyBase.GetString( MyBase.GetField(fields.UsrCad_edm, "UsrCad_edm") ) 
			End Get
			Set(ByVal Value As System.String)
				MyBase.SetString( MyBase.GetField(fields.UsrCad_edm, "UsrCad_edm"), Value)
			End Set
		End Property

		Public Overridable Property [Anexos_edm] As System.Byte
			Get
				Return MyBase.GetByte( MyBase.GetField(fields.Anexos_edm, "Anexos_edm") ) 
			End Get
			Set(ByVal Value As System.Byte)
				MyBase.SetByte( MyBase.GetField(fields.Anexos_edm, "Anexos_edm"), Value)
			End Set
		End Property

		''' <summary>
		''' EmailForn_edm is a Boolean on the row and a Bit parameter in commands.
		''' </summary>
		Public Overridable Property [EmailForn_edm] As System.Boolean
			Get
				Return MyBase.GetBoolean( MyBase.GetField(fields.EmailForn_edm, "EmailForn_edm") ) 
			End Get
			Set(ByVal Value As System.Boolean)
				MyBase.SetBoolean( MyBase.GetField(fields.EmailForn_edm, "EmailForn_edm"), Value)
			End Set
		End Property

		Public Overridable Property [Cap_edm] As System.String
			Get
				Return MyBase.GetString( MyBase.GetField(fields.Cap_edm, "Cap_edm") ) 
			End Get
			Set(ByVal Value As System.String)
				MyBase.SetString( MyBase.GetField(fields.Cap_edm, "Cap_edm"), Value)
			End Set
		End Property

		Public Overridable Property [HistLanc_edm] As System.String
			Get
				Return MyBase.GetString( MyBase.GetField(fields.HistLanc_edm, "HistLanc_edm") ) 
			End Get
			Set(ByVal Value As System.String)
				MyBase.SetString( MyBase.GetField(fields.HistLanc_edm, "HistLanc_edm"), Value)
			End Set
		End Property

		Public Overridable Property [HistLancPago_edm] As System.String
			Get
				Return MyBase.GetString( MyBase.GetField(fields.HistLancPago_edm, "HistLancPago_edm") ) 
			End Get
			Set(ByVal Value As System.String)
				MyBase.SetString( MyBase.GetField(fields.HistLancPago_edm, "HistLancPago_edm"), Value)
			End Set
		End Property


		''' <summary>
		''' The string forms let callers treat null and text alike. A null column reads as
		''' String.Empty, and assigning String.Empty stores null. Any other text is converted by the
		''' base SetIntegerAsString and written through Num_edm. Round-tripping a null therefore
		''' gives "" and then null again.
		''' </summary>
		Public Overridable Property s_Num_edm() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Num_edm) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_edm, "Num_edm"))
				End If
			End Get
			Set(ByVal Value As String)
				' Only the exact empty string maps to null; any other text, whitespace included,
				' goes to the base conversion.
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Num_edm)
				Else 
					Num_edm = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodForn_edm() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.CodForn_edm) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_edm, "CodForn_edm"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.CodForn_edm)
				Else 
					CodForn_edm = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' The date form uses the base DateTime string helpers in both directions, so incoming text
		''' must be something SetDateTimeAsString accepts.
		''' </summary>
		Public Overridable Property s_DataCad_edm() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataCad_edm) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_edm, "DataCad_edm"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.DataCad_edm)
				Else 
					DataCad_edm = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Valor_edm() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Valor_edm) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_edm, "Valor_edm"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Valor_edm)
				Else 
					Valor_edm = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Tipo_edm() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Tipo_edm) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_edm, "Tipo_edm"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Tipo_edm)
				Else 
					Tipo_edm = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumDev_edm() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumDev_edm) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumDev_edm, "NumDev_edm"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumDev_edm)
				Else 
					NumDev_edm = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' The same empty-means-null rule holds for string columns: assigning "" leaves UsrCad_edm
		''' null, so an empty user name cannot be stored through this property.
		''' </summary>
		Public Overridable Property s_UsrCad_edm() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.UsrCad_edm) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_edm, "UsrCad_edm"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.UsrCad_edm)
				Else 
					UsrCad_edm = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Anexos_edm() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Anexos_edm) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_edm, "Anexos_edm"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Anexos_edm)
				Else 
					Anexos_edm = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_EmailForn_edm() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.EmailForn_edm) Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.EmailForn_edm, "EmailForn_edm"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.EmailForn_edm)
				Else 
					EmailForn_edm = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Cap_edm() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Cap_edm) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_edm, "Cap_edm"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Cap_edm)
				Else 
					Cap_edm = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_HistLanc_edm() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.HistLanc_edm) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLanc_edm, "HistLanc_edm"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.HistLanc_edm)
				Else 
					HistLanc_edm = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_HistLancPago_edm() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.HistLancPago_edm) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLancPago_edm, "HistLancPago_edm"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.HistLancPago_edm)
				Else 
					HistLancPago_edm = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property


#End Region  

#Region "String Properties" 


#End Region  

    ''' <summary>
    ''' Factories for the command parameters, one per column. Each read calls
    ''' UAUADODBUtil.CriaADODBAParameter again, and nothing is cached here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_edm As UAUADODB.Parameter
            Get
                ' The name is "@" plus the column name, which lets GetInsertCommand and
                ' AddJoinCondition recover the column by removing the "@".
                Return UAUADODBUtil.CriaADODBAParameter("@Num_edm", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodForn_edm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodForn_edm", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_edm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_edm", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_edm As UAUADODB.Parameter
            Get
                ' Valor_edm is the only parameter declared with a UAUADODB.DataTypeEnum value and
                ' two size arguments. All the others take a System.Data.SqlDbType and a single
                ' size.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_edm", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_edm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_edm", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumDev_edm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumDev_edm", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_edm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_edm", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_edm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_edm", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmailForn_edm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmailForn_edm", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_edm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_edm", System.Data.SqlDbType.Text, Integer.MaxValue)
            End Get
        End Property

        Public Shared ReadOnly Property HistLanc_edm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_edm", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property HistLancPago_edm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancPago_edm", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Instance-property copy of ColumnNames for COM clients. ColumnNames holds Const members and
    ''' is marked not COM-visible, while this class carries ComClass. ColumnNamesCOM hands out one
    ''' cached instance, and the strings here must stay equal to the constants.
    ''' </summary>
    <ComClass()> _
    Public Class ExtratoDevolucaoMaterialColumnNames

        Public ReadOnly Property [Num_edm]() As String
            Get
                Return "Num_edm"
            End Get
        End Property
        Public ReadOnly Property [CodForn_edm]() As String
            Get
                Return "CodForn_edm"
            End Get
        End Property
        Public ReadOnly Property [DataCad_edm]() As String
            Get
                Return "DataCad_edm"
            End Get
        End Property
        Public ReadOnly Property [Valor_edm]() As String
            Get
                Return "Valor_edm"
            End Get
        End Property
        Public ReadOnly Property [Tipo_edm]() As String
            Get
                Return "Tipo_edm"
            End Get
        End Property
        Public ReadOnly Property [NumDev_edm]() As String
            Get
                Return "NumDev_edm"
            End Get
        End Property
        Public ReadOnly Property [UsrCad_edm]() As String
            Get
                Return "UsrCad_edm"
            End Get
        End Property
        Public ReadOnly Property [Anexos_edm]() As String
            Get
                Return "Anexos_edm"
            End Get
        End Property
        Public ReadOnly Property [EmailForn_edm]() As String
            Get
                Return "EmailForn_edm"
            End Get
        End Property
        Public ReadOnly Property [Cap_edm]() As String
            Get
                Return "Cap_edm"
            End Get
        End Property
        Public ReadOnly Property [HistLanc_edm]() As String
            Get
                Return "HistLanc_edm"
            End Get
        End Property
        Public ReadOnly Property [HistLancPago_edm]() As String
            Get
                Return "HistLancPago_edm"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column names used as keys for where, aggregate and join conditions, for GetField lookups and
    ''' for null checks. Each equals its parameter's name without "@", and GetInsertCommand and
    ''' AddJoinCondition rely on that.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class ColumnNames
		Public Const [Num_edm] As String = "Num_edm"
		Public Const [CodForn_edm] As String = "CodForn_edm"
		Public Const [DataCad_edm] As String = "DataCad_edm"
		Public Const [Valor_edm] As String = "Valor_edm"
		Public Const [Tipo_edm] As String = "Tipo_edm"
		Public Const [NumDev_edm] As String = "NumDev_edm"
		Public Const [UsrCad_edm] As String = "UsrCad_edm"
		Public Const [Anexos_edm] As String = "Anexos_edm"
		Public Const [EmailForn_edm] As String = "EmailForn_edm"
		Public Const [Cap_edm] As String = "Cap_edm"
		Public Const [HistLanc_edm] As String = "HistLanc_edm"
		Public Const [HistLancPago_edm] As String = "HistLancPago_edm"
	End Class

	''' <summary>
	''' One Field slot per column, passed to MyBase.GetField by each typed property together with
	''' the column name.
	''' </summary>
	Private Class MyFields
		Public Property [Num_edm] As UAUADODB.Field
		Public Property [CodForn_edm] As UAUADODB.Field
		Public Property [DataCad_edm] As UAUADODB.Field
		Public Property [Valor_edm] As UAUADODB.Field
		Public Property [Tipo_edm] As UAUADODB.Field
		Public Property [NumDev_edm] As UAUADODB.Field
		Public Property [UsrCad_edm] As UAUADODB.Field
		Public Property [Anexos_edm] As UAUADODB.Field
		Public Property [EmailForn_edm] As UAUADODB.Field
		Public Property [Cap_edm] As UAUADODB.Field
		Public Property [HistLanc_edm] As UAUADODB.Field
		Public Property [HistLancPago_edm] As UAUADODB.Field
	End Class

	Private fields As MyFields = New MyFields()

	''' <summary>
	''' QuerySource names the table in LoadAll, LoadByPrimaryKey, the insert and delete text, and
	''' every where condition, so it is set here before any of them can run.
	''' </summary>
	Public Sub New() 
		MyBase.QuerySource = "ExtratoDevolucaoMaterial"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Returns whatever MyBase.LoadFromSql reports for the unfiltered select; no parameters are
	''' involved.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	''' <summary>
	''' ParamList maps the Num_edm parameter to the requested key, and the parameter declaration is
	''' built from it. sqlCmd is built while WhereString is still empty, so it ends in "WHERE ". The
	''' primary key condition is assigned afterwards and appended in the LoadFromSql call, so that
	''' append must stay if the steps are rearranged.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_edm As System.Int32) As Boolean
		Dim WhereString As String = ""
		Dim ParamList As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()

		ParamList.Add(Parameters.Num_edm, Num_edm)

		Dim sqlCmd As String = UAUADODBUtil.CriaDeclaracaoParametros(ParamList) +
			"SELECT * FROM [" + Me.QuerySource + "] WHERE " + WhereString

		WhereString = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlCmd & WhereString, ParamList)

	End Function

	''' <summary>
	''' Creates the COM column-name object on the first call and returns the same instance on every
	''' later call.
	''' </summary>
	Public Function ColumnNamesCOM() As ExtratoDevolucaoMaterialColumnNames
		If sp Is Nothing Then
			sp = New ExtratoDevolucaoMaterialColumnNames()
		End If
		Return sp
	End Function
	<System.Runtime.CompilerServices.SpecialName()> _
	Dim sp As ExtratoDevolucaoMaterialColumnNames


#Region "Joins"
    ''' <summary>
    ''' Wraps one DAL.JoinParameter, the join stored under an alias. Conditions live in the
    ''' parameter's JoinConditions dictionary, keyed by column text. Every helper here looks there
    ''' before creating a condition, so within one join a key holds at most one condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
		Public Sub New(JParameter as DAL.JoinParameter )
			_joinparameter = JParameter
		End Sub

		Private _joinparameter as DAL.JoinParameter 

        ''' <summary>
        ''' Unlike the where tear-off, reading a column here returns the existing condition when
        ''' JoinConditions already holds that column's key. Only otherwise does it create an Equal
        ''' condition tagged with the ExtratoDevolucaoMaterial table name and add it. Two reads of
        ''' Num_edm therefore return the same object.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffJoinParameter

			Public Sub New(ByVal clause As DAL.JoinParameter)
				_clause = clause
			End Sub

			public ReadOnly Property Num_edm() As DAL.JoinCondition
				Get
					 If _clause.JoinConditions.ContainsKey(ColumnNames.Num_edm) Then
						Return _clause.JoinConditions(ColumnNames.Num_edm)
					 Else
						Dim Join As DAL.JoinCondition = new DAL.JoinCondition(ColumnNames.Num_edm, Parameters.Num_edm, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ExtratoDevolucaoMaterial")
						_clause.AddJoinCondition(Join)
						Return Join
					 End If 
				End Get
			End Property

			public ReadOnly Property CodForn_edm() As DAL.JoinCondition
				Get
					 If _clause.JoinConditions.ContainsKey(ColumnNames.CodForn_edm) Then
						Return _clause.JoinConditions(ColumnNames.CodForn_edm)
					 Else
						Dim Join As DAL.JoinCondition = new DAL.JoinCondition(ColumnNames.CodForn_edm, Parameters.CodForn_edm, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ExtratoDevolucaoMaterial")
						_clause.AddJoinCondition(Join)
						Return Join
					 End If 
				End Get
			End Property

			public ReadOnly Property DataCad_edm() As DAL.JoinCondition
				Get
					 If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_edm) Then
						Return _clause.JoinConditions(ColumnNames.DataCad_edm)
					 Else
						Dim Join As DAL.JoinCondition = new DAL.JoinCondition(ColumnNames.DataCad_edm, Parameters.DataCad_edm, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ExtratoDevolucaoMaterial")
						_clause.AddJoinCondition(Join)
						Return Join
					 End If 
				End Get
			End Property

			public ReadOnly Property Valor_edm() As DAL.JoinCondition
				Get
					 If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_edm) Then
						Return _clause.JoinConditions(ColumnNames.Valor_edm)
					 Else
						Dim Join As DAL.JoinCondition = new DAL.JoinCondition(ColumnNames.Valor_edm, Parameters.Valor_edm, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ExtratoDevolucaoMaterial")
						_clause.AddJoinCondition(Join)
						Return Join
					 End If 
				End Get
			End Property

			public ReadOnly Property Tipo_edm() As DAL.JoinCondition
				Get
					 If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_edm) Then
						Return _clause.JoinConditions(ColumnNames.Tipo_edm)
					 Else
						Dim Join As DAL.JoinCondition = new DAL.JoinCondition(ColumnNames.Tipo_edm, Parameters.Tipo_edm, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ExtratoDevolucaoMaterial")
						_clause.AddJoinCondition(Join)
						Return Join
					 End If 
				End Get
			End Property

			public ReadOnly Property NumDev_edm() As DAL.JoinCondition
				Get
					 If _clause.JoinConditions.ContainsKey(ColumnNames.NumDev_edm) Then
						Return _clause.JoinConditions(ColumnNames.NumDev_edm)
					 Else
						Dim Join As DAL.JoinCondition = new DAL.JoinCondition(ColumnNames.NumDev_edm, Parameters.NumDev_edm, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ExtratoDevolucaoMaterial")
						_clause.AddJoinCondition(Join)
						Return Join
					 End If 
				End Get
			End Property

			public ReadOnly Property UsrCad_edm() As DAL.JoinCondition
				Get
					 If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_edm) Then
						Return _clause.JoinConditions(ColumnNames.UsrCad_edm)
					 Else
						Dim Join As DAL.JoinCondition = new DAL.JoinCondition(ColumnNames.UsrCad_edm, Parameters.UsrCad_edm, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ExtratoDevolucaoMaterial")
						_clause.AddJoinCondition(Join)
						Return Join
					 End If 
				End Get
			End Property

			public ReadOnly Property Anexos_edm() As DAL.JoinCondition
				Get
					 If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_edm) Then
						Return _clause.JoinConditions(ColumnNames.Anexos_edm)
					 Else
						Dim Join As DAL.JoinCondition = new DAL.JoinCondition(ColumnNames.Anexos_edm, Parameters.Anexos_edm, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ExtratoDevolucaoMaterial")
						_clause.AddJoinCondition(Join)
						Return Join
					 End If 
				End Get
			End Property

			public ReadOnly Property EmailForn_edm() As DAL.JoinCondition
				Get
					 If _clause.JoinConditions.ContainsKey(ColumnNames.EmailForn_edm) Then
						Return _clause.JoinConditions(ColumnNames.EmailForn_edm)
					 Else
						Dim Join As DAL.JoinCondition = new DAL.JoinCondition(ColumnNames.EmailForn_edm, Parameters.EmailForn_edm, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ExtratoDevolucaoMaterial")
						_clause.AddJoinCondition(Join)
						Return Join
					 End If 
				End Get
			End Property

			public ReadOnly Property Cap_edm() As DAL.JoinCondition
				Get
					 If _clause.JoinConditions.ContainsKey(ColumnNames.Cap_edm) Then
						Return _clause.JoinConditions(ColumnNames.Cap_edm)
					 Else
						Dim Join As DAL.JoinCondition = new DAL.JoinCondition(ColumnNames.Cap_edm, Parameters.Cap_edm, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ExtratoDevolucaoMaterial")
						_clause.AddJoinCondition(Join)
						Return Join
					 End If 
				End Get
			End Property

			public ReadOnly Property HistLanc_edm() As DAL.JoinCondition
				Get
					 If _clause.JoinConditions.ContainsKey(ColumnNames.HistLanc_edm) Then
						Return _clause.JoinConditions(ColumnNames.HistLanc_edm)
					 Else
						Dim Join As DAL.JoinCondition = new DAL.JoinCondition(ColumnNames.HistLanc_edm, Parameters.HistLanc_edm, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ExtratoDevolucaoMaterial")
						_clause.AddJoinCondition(Join)
						Return Join
					 End If 
				End Get
			End Property

			public ReadOnly Property HistLancPago_edm() As DAL.JoinCondition
				Get
					 If _clause.JoinConditions.ContainsKey(ColumnNames.HistLancPago_edm) Then
						Return _clause.JoinConditions(ColumnNames.HistLancPago_edm)
					 Else
						Dim Join As DAL.JoinCondition = new DAL.JoinCondition(ColumnNames.HistLancPago_edm, Parameters.HistLancPago_edm, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ExtratoDevolucaoMaterial")
						_clause.AddJoinCondition(Join)
						Return Join
					 End If 
				End Get
			End Property


			Private _clause as DAL.JoinParameter
		End Class

		''' <summary>
		''' Passes the column on to the join parameter's list of result columns from the joined
		''' table; ClearResultColumn below empties that list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and the per-column caches together. Clearing only the dictionary
		''' would leave the cached properties returning conditions the join no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_edm_J = Nothing
			_CodForn_edm_J = Nothing
			_DataCad_edm_J = Nothing
			_Valor_edm_J = Nothing
			_Tipo_edm_J = Nothing
			_NumDev_edm_J = Nothing
			_UsrCad_edm_J = Nothing
			_Anexos_edm_J = Nothing
			_EmailForn_edm_J = Nothing
			_Cap_edm_J = Nothing
			_HistLanc_edm_J = Nothing
			_HistLancPago_edm_J = Nothing
		End Sub

		''' <summary>
		''' The key depends on FromJoinClause. With none, it is the parameter name without "@":
		''' Parameters.Num_edm gives "Num_edm", the same key the Num_edm property uses, so both
		''' share one condition. With a FromJoinClause whose alias is A, the key becomes
		''' "[A].[Num_edm]". When the key already exists, the stored condition is returned and the
		''' Operand argument has no effect.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As DAL.JoinCondition
			Dim Condition As DAL.JoinCondition

			Dim ColumnName As String

			If FromJoinClause Is Nothing Then _
				ColumnName = ColumnParameter.Name.Replace("@","") _
			 Else _
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"

			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				Condition = _joinparameter.JoinConditions(ColumnName)
			Else
				' New conditions made here pass Nothing in the last argument, where the column
				' tear-off passes the table name.
				Condition = New DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			 _joinparameter.AddJoinCondition(Condition )
			End If

			Return Condition
		End Function

		''' <summary>
		''' Cached per JoinClause instance. The TearOff already dedups by dictionary key, so this
		''' cache only spares the repeated lookup.
		''' </summary>
		Public ReadOnly Property Num_edm() As DAL.JoinCondition
			Get
				If _Num_edm_J Is Nothing Then
					_Num_edm_J = TearOff.Num_edm
				End If
				Return _Num_edm_J
			End Get
		End Property

		Public ReadOnly Property CodForn_edm() As DAL.JoinCondition
			Get
				If _CodForn_edm_J Is Nothing Then
					_CodForn_edm_J = TearOff.CodForn_edm
				End If
				Return _CodForn_edm_J
			End Get
		End Property

		Public ReadOnly Property DataCad_edm() As DAL.JoinCondition
			Get
				If _DataCad_edm_J Is Nothing Then
					_DataCad_edm_J = TearOff.DataCad_edm
				End If
				Return _DataCad_edm_J
			End Get
		End Property

		Public ReadOnly Property Valor_edm() As DAL.JoinCondition
			Get
				If _Valor_edm_J Is Nothing Then
					_Valor_edm_J = TearOff.Valor_edm
				End If
				Return _Valor_edm_J
			End Get
		End Property

		Public ReadOnly Property Tipo_edm() As DAL.JoinCondition
			Get
				If _Tipo_edm_J Is Nothing Then
					_Tipo_edm_J = TearOff.Tipo_edm
				End If
				Return _Tipo_edm_J
			End Get
		End Property

		Public ReadOnly Property NumDev_edm() As DAL.JoinCondition
			Get
				If _NumDev_edm_J Is Nothing Then
					_NumDev_edm_J = TearOff.NumDev_edm
				End If
				Return _NumDev_edm_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_edm() As DAL.JoinCondition
			Get
				If _UsrCad_edm_J Is Nothing Then
					_UsrCad_edm_J = TearOff.UsrCad_edm
				End If
				Return _UsrCad_edm_J
			End Get
		End Property

		Public ReadOnly Property Anexos_edm() As DAL.JoinCondition
			Get
				If _Anexos_edm_J Is Nothing Then
					_Anexos_edm_J = TearOff.Anexos_edm
				End If
				Return _Anexos_edm_J
			End Get
		End Property

		Public ReadOnly Property EmailForn_edm() As DAL.JoinCondition
			Get
				If _EmailForn_edm_J Is Nothing Then
					_EmailForn_edm_J = TearOff.EmailForn_edm
				End If
				Return _EmailForn_edm_J
			End Get
		End Property

		Public ReadOnly Property Cap_edm() As DAL.JoinCondition
			Get
				If _Cap_edm_J Is Nothing Then
					_Cap_edm_J = TearOff.Cap_edm
				End If
				Return _Cap_edm_J
			End Get
		End Property

		Public ReadOnly Property HistLanc_edm() As DAL.JoinCondition
			Get
				If _HistLanc_edm_J Is Nothing Then
					_HistLanc_edm_J = TearOff.HistLanc_edm
				End If
				Return _HistLanc_edm_J
			End Get
		End Property

		Public ReadOnly Property HistLancPago_edm() As DAL.JoinCondition
			Get
				If _HistLancPago_edm_J Is Nothing Then
					_HistLancPago_edm_J = TearOff.HistLancPago_edm
				End If
				Return _HistLancPago_edm_J
			End Get
		End Property

		Private _Num_edm_J As DAL.JoinCondition = Nothing
		Private _CodForn_edm_J As DAL.JoinCondition = Nothing
		Private _DataCad_edm_J As DAL.JoinCondition = Nothing
		Private _Valor_edm_J As DAL.JoinCondition = Nothing
		Private _Tipo_edm_J As DAL.JoinCondition = Nothing
		Private _NumDev_edm_J As DAL.JoinCondition = Nothing
		Private _UsrCad_edm_J As DAL.JoinCondition = Nothing
		Private _Anexos_edm_J As DAL.JoinCondition = Nothing
		Private _EmailForn_edm_J As DAL.JoinCondition = Nothing
		Private _Cap_edm_J As DAL.JoinCondition = Nothing
		Private _HistLanc_edm_J As DAL.JoinCondition = Nothing
		Private _HistLancPago_edm_J As DAL.JoinCondition = Nothing

	
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Built on the wrapped join parameter rather than on this clause, so the conditions it
		''' adds go straight into that parameter's dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

	''' <summary>
	''' Indexed by alias. Each lookup returns a new JoinClause around the stored join parameter, or
	''' Nothing when the alias is unknown. Because the wrapper is new each time, its cached
	''' properties start empty, but conditions persist in the join parameter's dictionary.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DAL.DynamicQuery.ListJoinsParameter 
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then Return new JoinClause(MyBase.Item(JoinedAlias) )
				
				return nothing
			End Get
		End Property
	End Class

	''' <summary>
	''' The proxy is created and handed to Query.SetJoins once, on first access; later reads return
	''' that same registered list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get

	End Property

	Private _joins As JoinsProxy = Nothing

#End Region	

#Region "Metodos Manuais"

    ''' <summary>
    ''' Runs the not-null checks. A bare Throw rethrows the caught exception with its original
    ''' stack, so this Try block, like those in the methods below, does not change what callers
    ''' receive.
    ''' </summary>
    Private Sub ValidaDados(ByVal objExtratoDevolucaoMaterialInfo As ExtratoDevolucaoMaterialInfo)
        Try
            ValidaDadosNotNull(objExtratoDevolucaoMaterialInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_edm As Integer)
    End Sub

    ''' <summary>
    ''' Collects each failing field name, followed by a comma, and throws one
    ''' ExceptionValoresInvalidos carrying the whole list. An info with an unset date and a Nothing
    ''' UsrCad_edm yields "DataCad_edm,UsrCad_edm,". No other column is checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objExtratoDevolucaoMaterialInfo As ExtratoDevolucaoMaterialInfo)
        Dim Erros As String = ""
        Try

            ' DataCad_edm counts as unset when it equals the value CDate returns for this midnight
            ' literal.
            If objExtratoDevolucaoMaterialInfo.DataCad_edm = CDate("#12:00:00 AM#") Then
                Erros &= "DataCad_edm,"
            End If
            ' Only Nothing fails here; an empty string passes.
            If objExtratoDevolucaoMaterialInfo.UsrCad_edm Is Nothing Then
                Erros &= "UsrCad_edm,"
            End If

            If Erros <> "" Then 'Alguma violação de valores Not NULL
                Throw New UAU.DAL.ExceptionValoresInvalidos("", Erros)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so invalid data adds no row. With rows loaded, FindByPrimaryKey
    ''' positions on the row whose key matches the info, and a new row is added only when none is
    ''' found (EOF). The assignments below then overwrite the found row instead of duplicating it.
    ''' With no rows loaded, a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objExtratoDevolucaoMaterialInfo As ExtratoDevolucaoMaterialInfo)
        Try

            ValidaDados(objExtratoDevolucaoMaterialInfo)

            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objExtratoDevolucaoMaterialInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_edm is not copied, so a new row's key stays as MyBase.AddNew left it. The four
            ' nullable columns take the info's null state instead of a value; every other column
            ' is assigned directly.
            With objExtratoDevolucaoMaterialInfo
				Me.CodForn_edm = .CodForn_edm
				Me.DataCad_edm = .DataCad_edm
				Me.Valor_edm = .Valor_edm
				Me.Tipo_edm = .Tipo_edm
            If .IsColumnNull(.ColumnNames.NumDev_edm) Then 
				Me.SetColumnNull(.ColumnNames.NumDev_edm)
			Else 
				Me.NumDev_edm = .NumDev_edm
			End If
				Me.UsrCad_edm = .UsrCad_edm
				Me.Anexos_edm = .Anexos_edm
				Me.EmailForn_edm = .EmailForn_edm
            If .IsColumnNull(.ColumnNames.Cap_edm) Then 
				Me.SetColumnNull(.ColumnNames.Cap_edm)
			Else 
				Me.Cap_edm = .Cap_edm
			End If
            If .IsColumnNull(.ColumnNames.HistLanc_edm) Then 
				Me.SetColumnNull(.ColumnNames.HistLanc_edm)
			Else 
				Me.HistLanc_edm = .HistLanc_edm
			End If
            If .IsColumnNull(.ColumnNames.HistLancPago_edm) Then 
				Me.SetColumnNull(.ColumnNames.HistLancPago_edm)
			Else 
				Me.HistLancPago_edm = .HistLancPago_edm
			End If
			End With


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, hands the info to MyBase.Insert, and returns the info's Num_edm as it stands
    ''' after that call. The insert command reads SCOPE_IDENTITY into its Num_edm output parameter.
    ''' </summary>
    Public Overloads Function Insert(ByVal objExtratoDevolucaoMaterialInfo As ExtratoDevolucaoMaterialInfo) As Integer
        Try
            ValidaDados(objExtratoDevolucaoMaterialInfo)

            MyBase.Insert(objExtratoDevolucaoMaterialInfo)
            Return objExtratoDevolucaoMaterialInfo.Num_edm

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validation runs before MyBase.Alter, so an info that fails the not-null checks never reaches
    ''' the update command.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objExtratoDevolucaoMaterialInfo As ExtratoDevolucaoMaterialInfo)
        Try

            ValidaDados(objExtratoDevolucaoMaterialInfo)

            MyBase.Alter(objExtratoDevolucaoMaterialInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the key and passes it to the overload below, which reads nothing
    ''' else from it.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_edm As Integer)

        Try
            ValidaDELETE(Num_edm)

            Dim objExtratoDevolucaoMaterialInfo As New ExtratoDevolucaoMaterialInfo
            objExtratoDevolucaoMaterialInfo.Num_edm = Num_edm
            Me.Delete(objExtratoDevolucaoMaterialInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objExtratoDevolucaoMaterialInfo As ExtratoDevolucaoMaterialInfo)
        Dim objExtratoDevolucaoMaterial As New ExtratoDevolucaoMaterial

        Try
            ValidaDELETE(objExtratoDevolucaoMaterialInfo.Num_edm)

            ' MyBase.Delete runs first; the block below then removes the same row from the loaded
            ' rows so they stay in step.
            MyBase.Delete(objExtratoDevolucaoMaterialInfo)

            If MyBase.RowCount <> 0 Then

                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored after, which returns the cursor to where it was. The save and the
                ' restore must stay paired on every path through this block.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh info carrying only Num_edm is the search key, so the search depends on
                ' nothing else from the argument.
                Dim objKeyExtratoDevolucaoMaterialInfo As New ExtratoDevolucaoMaterialInfo()

                objKeyExtratoDevolucaoMaterialInfo.Num_edm = objExtratoDevolucaoMaterialInfo.Num_edm

                MyBase.FindByPrimaryKey(objKeyExtratoDevolucaoMaterialInfo)

                ' When the row is not among the loaded rows (EOF), nothing is removed locally.
                ' Otherwise it is deleted from DefaultView, and AcceptChanges follows for the
                ' current row only.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. The condition is false when the cursor is
    ''' at BOF or EOF, where there is no current row; then the info is returned with its defaults.
    ''' </summary>
    Public Function GetInfoData() As ExtratoDevolucaoMaterialInfo

        Dim extratodevolucaomaterialInfo As New ExtratoDevolucaoMaterialInfo
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then


			extratodevolucaomaterialInfo.Num_edm = Me.Num_edm
			extratodevolucaomaterialInfo.CodForn_edm = Me.CodForn_edm
			extratodevolucaomaterialInfo.DataCad_edm = Me.DataCad_edm
			extratodevolucaomaterialInfo.Valor_edm = Me.Valor_edm
			extratodevolucaomaterialInfo.Tipo_edm = Me.Tipo_edm
            ' Nullable columns are copied only when the row holds a value; on null the info keeps
            ' its own default for that member.
            If Not IsColumnNull("NumDev_edm") Then
				extratodevolucaomaterialInfo.NumDev_edm = Me.NumDev_edm
			End If
			extratodevolucaomaterialInfo.UsrCad_edm = Me.UsrCad_edm
			extratodevolucaomaterialInfo.Anexos_edm = Me.Anexos_edm
			extratodevolucaomaterialInfo.EmailForn_edm = Me.EmailForn_edm
            If Not IsColumnNull("Cap_edm") Then
				extratodevolucaomaterialInfo.Cap_edm = Me.Cap_edm
			End If
            If Not IsColumnNull("HistLanc_edm") Then
				extratodevolucaomaterialInfo.HistLanc_edm = Me.HistLanc_edm
			End If
            If Not IsColumnNull("HistLancPago_edm") Then
				extratodevolucaomaterialInfo.HistLancPago_edm = Me.HistLancPago_edm
			End If

        End If

        Return extratodevolucaomaterialInfo

    End Function

#End Region
	
End Class
