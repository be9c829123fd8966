' Second part of the Notfisc_Proc entity: it names SqlClientEntity as the base class and adds the
' query builders, the command builders and the validated write methods. WhereClause,
' AggregateClause and JoinClause each hand out one cached condition object per column, created on
' first access and registered with the entity's Query until their reset clears them.
' GetInsertCommand and GetUpdateCommand share CreateParameters, so the parameter order there sets
' the column order of the generated SQL, while GetDeleteCommand and GetPrimaryKeyFields cover only
' the five key columns. AddNew, Insert and Alter run ValidaDados first; Delete goes through the
' base class and then also removes the row from the loaded set.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Data.SqlTypes
Imports System.Data
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _Notfisc_Proc
   Inherits Talledex.UAU.DAL.SqlClientEntity


#Region "Where Clause"
   ''' <summary>Criar a cláusula WHERE (Aplicar Filtros de Condições nos Itens).</summary>
   <ComVisible(False)>
   Public class WhereClause

#Region "WhereParameter TearOff's"
	''' <summary>
	''' TearOff substituto, para uma melhor IntelliSense com Object Browser.
	''' </summary>
	<ComVisible(False)>
	Public class TearOffWhereParameter

		''' <summary>
		''' The tear-off keeps the owning WhereClause so that its properties can reach that clause's
		''' private _entity and register conditions on the entity's Query.
		''' </summary>
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property Empresa_proc() As Talledex.UAU.DAL.WhereParameter
			Get
				' Every read builds a new WhereParameter with the Equal operand and adds it to the
				' Query under QuerySource, so reading this property twice registers two
				' conditions; the caching properties on WhereClause are what hold a column to one
				' condition.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_proc, Parameters.Empresa_proc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_Proc() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Proc, Parameters.Num_Proc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_Proc() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_Proc, Parameters.NumParc_Proc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Proc() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Proc, Parameters.Obra_Proc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumNfe_Proc() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNfe_Proc, Parameters.NumNfe_Proc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcentParcela_proc() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentParcela_proc, Parameters.PorcentParcela_proc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
#End Region	

	''' <summary>
	''' Receives the entity whose Query collects the conditions; the entity's Where property passes
	''' Me.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			' Created on first access and reused, so all column properties of this clause go
			' through one tear-off.
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Public ReadOnly Property Empresa_proc() As Talledex.UAU.DAL.WhereParameter 
		Get
			' The first read registers the condition through the tear-off; later reads return the
			' same object without adding another one to the Query.
			If _Empresa_proc_W Is Nothing Then
				_Empresa_proc_W = TearOff.Empresa_proc
			End If
			Return _Empresa_proc_W
		End Get
	End Property

	Public ReadOnly Property Num_Proc() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _Num_Proc_W Is Nothing Then
				_Num_Proc_W = TearOff.Num_Proc
			End If
			Return _Num_Proc_W
		End Get
	End Property

	Public ReadOnly Property NumParc_Proc() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _NumParc_Proc_W Is Nothing Then
				_NumParc_Proc_W = TearOff.NumParc_Proc
			End If
			Return _NumParc_Proc_W
		End Get
	End Property

	Public ReadOnly Property Obra_Proc() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _Obra_Proc_W Is Nothing Then
				_Obra_Proc_W = TearOff.Obra_Proc
			End If
			Return _Obra_Proc_W
		End Get
	End Property

	Public ReadOnly Property NumNfe_Proc() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _NumNfe_Proc_W Is Nothing Then
				_NumNfe_Proc_W = TearOff.NumNfe_Proc
			End If
			Return _NumNfe_Proc_W
		End Get
	End Property

	Public ReadOnly Property PorcentParcela_proc() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _PorcentParcela_proc_W Is Nothing Then
				_PorcentParcela_proc_W = TearOff.PorcentParcela_proc
			End If
			Return _PorcentParcela_proc_W
		End Get
	End Property

	''' <summary>
	''' Cached conditions, one per column, set on the first read of the matching property and
	''' cleared by WhereClauseReset.
	''' </summary>
	Private _Empresa_proc_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _Num_Proc_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _NumParc_Proc_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _Obra_Proc_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _NumNfe_Proc_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _PorcentParcela_proc_W As Talledex.UAU.DAL.WhereParameter = Nothing
	
	''' <summary>Limpar os Filtros de Busca já utilizados.</summary>		
	Public Sub WhereClauseReset()		
		' The cached fields and the Query's where list are cleared together, so the next property
		' read creates and registers a new condition instead of returning an object from before
		' the reset.
		_Empresa_proc_W = Nothing 	
		_Num_Proc_W = Nothing 	
		_NumParc_Proc_W = Nothing 	
		_Obra_Proc_W = Nothing 	
		_NumNfe_Proc_W = Nothing 	
		_PorcentParcela_proc_W = Nothing 	
		_entity.Query.FlushWhereParameters()		
	End Sub	

#Region "Where Clause Members"

	''' <summary>Utilizado internamente pela classe para obter a cláusula entidade! É Somente Leitura!</summary>		
	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
#End Region
End Class
''' <summary>Criar a cláusula WHERE (Aplicar Filtros de Condições nos Itens).</summary>
Public ReadOnly Property Where() As WhereClause
	Get
		' One WhereClause per entity, created on first access; its cached conditions persist until
		' WhereClauseReset is called.
		If _whereClause Is Nothing Then
			_whereClause = new WhereClause(Me)
		End If
		
		return _whereClause
	End Get
End Property

Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
   ''' <summary>Criar a cláusula Agregadora Having.</summary>
   <ComVisible(False)>
   Public class AggregateClause

#Region "AggregateParameter TearOff's"
	<ComVisible(False)>
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property Empresa_proc() As Talledex.UAU.DAL.AggregateParameter
			Get
				' Follows the same pattern as the where tear-off, but the parameter is added with
				' AddAggregateParameter, with no QuerySource and no operand; each read adds
				' another parameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_proc, Parameters.Empresa_proc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_Proc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Proc, Parameters.Num_Proc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_Proc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_Proc, Parameters.NumParc_Proc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Proc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Proc, Parameters.Obra_Proc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumNfe_Proc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNfe_Proc, Parameters.NumNfe_Proc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcentParcela_proc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentParcela_proc, Parameters.PorcentParcela_proc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
#End Region	

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property


	Public ReadOnly Property Empresa_proc() As Talledex.UAU.DAL.AggregateParameter 
		Get
			' The first read registers through the tear-off, and later reads return the cached
			' object; AggregateClauseReset clears this cache together with the Query's aggregate
			' list.
			If _Empresa_proc_W Is Nothing Then
				_Empresa_proc_W = TearOff.Empresa_proc
			End If
			Return _Empresa_proc_W
		End Get
	End Property

	Public ReadOnly Property Num_Proc() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _Num_Proc_W Is Nothing Then
				_Num_Proc_W = TearOff.Num_Proc
			End If
			Return _Num_Proc_W
		End Get
	End Property

	Public ReadOnly Property NumParc_Proc() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _NumParc_Proc_W Is Nothing Then
				_NumParc_Proc_W = TearOff.NumParc_Proc
			End If
			Return _NumParc_Proc_W
		End Get
	End Property

	Public ReadOnly Property Obra_Proc() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _Obra_Proc_W Is Nothing Then
				_Obra_Proc_W = TearOff.Obra_Proc
			End If
			Return _Obra_Proc_W
		End Get
	End Property

	Public ReadOnly Property NumNfe_Proc() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _NumNfe_Proc_W Is Nothing Then
				_NumNfe_Proc_W = TearOff.NumNfe_Proc
			End If
			Return _NumNfe_Proc_W
		End Get
	End Property

	Public ReadOnly Property PorcentParcela_proc() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _PorcentParcela_proc_W Is Nothing Then
				_PorcentParcela_proc_W = TearOff.PorcentParcela_proc
			End If
			Return _PorcentParcela_proc_W
		End Get
	End Property

	Private _Empresa_proc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _Num_Proc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _NumParc_Proc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _Obra_Proc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _NumNfe_Proc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _PorcentParcela_proc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			
	''' <summary>Limpar os Filtros de Busca já utilizados.</summary>		
	Public Sub AggregateClauseReset()		
	_Empresa_proc_W = Nothing	
	_Num_Proc_W = Nothing	
	_NumParc_Proc_W = Nothing	
	_Obra_Proc_W = Nothing	
	_NumNfe_Proc_W = Nothing	
	_PorcentParcela_proc_W = Nothing	
		' Flushing the Query's aggregate list at the same time as the cached fields keeps the two
		' in step, so the next read registers a new parameter.
		_entity.Query.FlushAggregateParameters()		
	End Sub
#Region "Where Clause Members"

	''' <summary>Utilizado internamente pela classe para obter a cláusula entidade! É Somente Leitura!</summary>		
	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
#End Region
End Class
''' <summary>Criar a cláusula Having.</summary>
Public ReadOnly Property Aggregate() As AggregateClause
	Get
		' Created lazily, one per entity, in the same way as Where.
		If _aggregateClause Is Nothing Then
			_aggregateClause = new AggregateClause(Me)
		End If
		
		Return _aggregateClause
	End Get
End Property

Private _aggregateClause As AggregateClause = Nothing
#End Region

''' <summary>Adicionando um Novo Registro.</summary>
Public Overrides Sub AddNew()
	' Adds nothing over the base; the overload taking a Notfisc_ProcInfo further down is the one
	' that validates the data and fills the row.
	MyBase.AddNew()
	
End Sub

	''' <summary>Obter o Objeto Command.</summary>
Protected Overrides Function GetInsertCommand() as UAUADODB.Command
        
	Dim val As UAUADODB.Command = new UAUADODB.CommandClass
       Dim fldSB As New StringBuilder
       Dim valSB As New StringBuilder
	val.CommandType = UAUADODB.CommandTypeEnum.adCmdText

       ' CreateParameters appends the six column parameters in a fixed order, and the loop below
       ' turns that order into the column list, so the positional ? placeholders line up with the
       ' parameters.
       CreateParameters(val)


       For Each prm As UAUADODB.Parameter In val.Parameters
           fldSB.Append("[")
           ' Each column name is the parameter name with "@" removed, so "@Obra_Proc" becomes
           ' [Obra_Proc]; a parameter's name therefore has to match its column.
           fldSB.Append(prm.Name.Replace("@", ""))
           fldSB.Append("],")
           valSB.Append("?,")
       Next

	' Length - 1 drops the trailing comma from each list. With the six parameters the text is
	' INSERT INTO [Notfisc_Proc]
	' ([Empresa_proc],[Num_Proc],[NumParc_Proc],[Obra_Proc],[NumNfe_Proc],[PorcentParcela_proc])
	' VALUES (?,?,?,?,?,?). At least one parameter is required, since an empty list would make the
	' length -1.
	val.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                   Me.QuerySource, _
                   fldSB.ToString(0, fldSB.Length - 1), _
                   valSB.ToString(0, valSB.Length - 1) _
                    )

   return val
End Function

''' <summary>Obter o Objeto Command.</summary>
   Protected Overrides Function GetUpdateCommand() as UAUADODB.Command
       Dim val As UAUADODB.Command = New UAUADODB.CommandClass
	val.CommandType = UAUADODB.CommandTypeEnum.adCmdText

	CreateParameters(val)

	' The UPDATE text is built by the base GetSQLUpdate from this command's parameter collection,
	' which holds the same six parameters in the same order as for the INSERT.
	val.CommandText = GetSQLUpdate(val.Parameters)

	return val
End Function	

''' <summary>Obter o Objeto Command.</summary>
Protected Overrides Function GetDeleteCommand() as UAUADODB.Command
      
	Dim SB As StringBuilder = New StringBuilder
	
       Dim val As UAUADODB.Command = New UAUADODB.CommandClass
	val.CommandType = UAUADODB.CommandTypeEnum.adCmdText	
	
	' Only the five key parameters are appended; PorcentParcela_proc plays no part in the delete
	' command.
	val.Parameters.Append(Parameters.Empresa_proc)
	val.Parameters.Append(Parameters.Num_Proc)
	val.Parameters.Append(Parameters.NumParc_Proc)
	val.Parameters.Append(Parameters.Obra_Proc)
	val.Parameters.Append(Parameters.NumNfe_Proc)
	
	' As in LoadByPrimaryKey, the command text starts with what CriaDeclaracaoParametros builds
	' from the parameters, followed by the DELETE with the base primary-key condition.
	val.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(val)
       val.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

	return val
   End Function

''' <summary>
''' The order of these appends becomes the INSERT column list and is the order GetSQLUpdate
''' receives; reordering them changes both.
''' </summary>
Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	cmd.Parameters.Append(Parameters.Empresa_proc)
	cmd.Parameters.Append(Parameters.Num_Proc)
	cmd.Parameters.Append(Parameters.NumParc_Proc)
	cmd.Parameters.Append(Parameters.Obra_Proc)
	cmd.Parameters.Append(Parameters.NumNfe_Proc)
	cmd.Parameters.Append(Parameters.PorcentParcela_proc)
End Sub

Protected Overrides Function GetPrimaryKeyFields() As String()
	' New String(4) has an upper bound of 4, so the array holds the five key column names. Their
	' order, Empresa_proc, NumNfe_Proc, NumParc_Proc, Num_Proc, Obra_Proc, differs from the order
	' of the parameters appended for the commands.
	Return New String(4) {"Empresa_proc", "NumNfe_Proc", "NumParc_Proc", "Num_Proc", "Obra_Proc"}
End Function

''' <summary>
''' Moves the cursor to a zero-based row number by rewinding and then stepping forward with
''' MoveNext.
''' </summary>
Public Sub Item(ByVal Index As Integer)

       ' An Index at or past RowCount steps RowCount - 1 times, leaving the cursor on the last row.
       If index >= Me.RowCount Then
           Rewind()

           ' When RowCount is 0, every index of 0 or more lands in this branch, and the loop from
           ' 0 to -2 does not run, so only the Rewind takes effect.
           For i As Integer = 0 To Me.RowCount - 2
               MoveNext()
           Next

           Exit Sub

       ElseIf index <= 0 Then

           ' An index of zero or any negative index leaves the cursor on the first row.
           Rewind()
           Exit Sub

       End If

       Rewind()


       ' The loop runs index times, so Item(2) on a set of five rows rewinds and calls MoveNext
       ' twice, ending on the third row.
       For i As Integer = 0 To index - 1
           MoveNext()
       Next

   End Sub


#Region "Join"

   ''' <summary>Criar a cláusula Join.</summary>
   Public ReadOnly Property Joins() As JoinsProxy
       Get
           ' The proxy is created and handed to Query.SetJoins only on first access; later reads
           ' reuse it, so the Query receives the proxy once.
           If Me._joins Is Nothing Then
               Me._joins = New JoinsProxy()
               Me.Query.SetJoins(Me._joins)
           End If

           Return Me._joins
       End Get
   End Property

   Private _joins As JoinsProxy = Nothing

   ''' <summary>Criar a cláusula Join.</summary>
   <ComVisible(False)>
   Public Class JoinClause

#Region "JoinParameter TearOff's"
       <ComVisible(False)>
       Public Class TearOffJoinParameter

           ''' <summary>
           ''' Holds the JoinParameter directly rather than the JoinClause, so conditions found or
           ''' added here live in that JoinParameter's JoinConditions.
           ''' </summary>
           Public Sub New(ByVal clause As JoinParameter)
               Me._clause = clause
           End Sub


           Public ReadOnly Property Empresa_proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   ' Looks the condition up by column name first, so repeated reads reuse one
                   ' condition. A new one, with the Equal operand and "Notfisc_Proc" as its last
                   ' argument, is created only when the name is absent.
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_proc) Then
                       where = Me._clause.JoinConditions(ColumnNames.Empresa_proc)
                   Else
                       where = New JoinCondition(ColumnNames.Empresa_proc, Parameters.Empresa_proc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Notfisc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           Public ReadOnly Property Num_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_Proc) Then
                       where = Me._clause.JoinConditions(ColumnNames.Num_Proc)
                   Else
                       where = New JoinCondition(ColumnNames.Num_Proc, Parameters.Num_Proc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Notfisc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           Public ReadOnly Property NumParc_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_Proc) Then
                       where = Me._clause.JoinConditions(ColumnNames.NumParc_Proc)
                   Else
                       where = New JoinCondition(ColumnNames.NumParc_Proc, Parameters.NumParc_Proc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Notfisc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           Public ReadOnly Property Obra_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_Proc) Then
                       where = Me._clause.JoinConditions(ColumnNames.Obra_Proc)
                   Else
                       where = New JoinCondition(ColumnNames.Obra_Proc, Parameters.Obra_Proc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Notfisc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           Public ReadOnly Property NumNfe_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNfe_Proc) Then
                       where = Me._clause.JoinConditions(ColumnNames.NumNfe_Proc)
                   Else
                       where = New JoinCondition(ColumnNames.NumNfe_Proc, Parameters.NumNfe_Proc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Notfisc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           Public ReadOnly Property PorcentParcela_proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcentParcela_proc) Then
                       where = Me._clause.JoinConditions(ColumnNames.PorcentParcela_proc)
                   Else
                       where = New JoinCondition(ColumnNames.PorcentParcela_proc, Parameters.PorcentParcela_proc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Notfisc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property


           Private _clause As JoinParameter
       End Class
#End Region

       ''' <summary>
       ''' Wraps a JoinParameter; JoinsProxy builds a new JoinClause around the stored JoinParameter
       ''' on every lookup.
       ''' </summary>
       Public Sub New(ByVal JParameter As JoinParameter)
           Me._joinparameter = JParameter
       End Sub

       Public ReadOnly Property TearOff As TearOffJoinParameter
           Get
               If _tearOff Is Nothing Then
                   ' The tear-off is given this clause's JoinParameter, so both read and write the
                   ' same JoinConditions.
                   _tearOff = new TearOffJoinParameter(Me._joinparameter)
               End If

               Return _tearOff
           End Get
       End Property
   	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Clears the shared condition dictionary and the cached fields together, so the next column
	''' read through this clause creates a new condition rather than returning one that was removed.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Empresa_proc_J = Nothing
		Me._Num_Proc_J = Nothing
		Me._NumParc_Proc_J = Nothing
		Me._Obra_Proc_J = Nothing
		Me._NumNfe_Proc_J = Nothing
		Me._PorcentParcela_proc_J = Nothing
	End Sub

	Public Function AddJoinCondition(ByVal FromJoinClause As _Notfisc_Proc.JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim joinCnd as JoinCondition
           Dim ColumnName As String
		' Without a FromJoinClause the key is the bare column name taken from the parameter, so
		' "@Num_Proc" becomes Num_Proc. With one, the name is qualified by that clause's alias, so
		' alias NF gives [NF].[Num_Proc].
		if FromJoinClause is Nothing then
			ColumnName = ColumnParameter.Name.Replace("@", "")
           else
               ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & _
                   ColumnParameter.Name.Replace("@", "") & "]"
		End If

           ' If a condition already exists under that key it is returned unchanged, and the
           ' Operand argument is not applied. Only a new key creates a condition, with Nothing as
           ' its last argument where the tear-off passes "Notfisc_Proc".
           If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
			joinCnd = CType(Me._joinparameter.JoinConditions.Item(ColumnName), JoinCondition)
		else
			joinCnd = new JoinCondition(ColumnName, ColumnParameter, String.Empty, Operand, false, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(joinCnd)
		End If

		return joinCnd
	End Function	

   
	Public ReadOnly Property Empresa_proc() As JoinCondition
		Get
			' The cache here belongs to one wrapper. Because JoinsProxy builds a new wrapper per
			' lookup, reuse across lookups comes from the tear-off finding the condition by name
			' in JoinConditions.
			If Me._Empresa_proc_J Is Nothing Then
				_Empresa_proc_J = Me.TearOff.Empresa_proc
			End If
			return Me._Empresa_proc_J
		End Get
	End Property

	Public ReadOnly Property Num_Proc() As JoinCondition
		Get
			If Me._Num_Proc_J Is Nothing Then
				_Num_Proc_J = Me.TearOff.Num_Proc
			End If
			return Me._Num_Proc_J
		End Get
	End Property

	Public ReadOnly Property NumParc_Proc() As JoinCondition
		Get
			If Me._NumParc_Proc_J Is Nothing Then
				_NumParc_Proc_J = Me.TearOff.NumParc_Proc
			End If
			return Me._NumParc_Proc_J
		End Get
	End Property

	Public ReadOnly Property Obra_Proc() As JoinCondition
		Get
			If Me._Obra_Proc_J Is Nothing Then
				_Obra_Proc_J = Me.TearOff.Obra_Proc
			End If
			return Me._Obra_Proc_J
		End Get
	End Property

	Public ReadOnly Property NumNfe_Proc() As JoinCondition
		Get
			If Me._NumNfe_Proc_J Is Nothing Then
				_NumNfe_Proc_J = Me.TearOff.NumNfe_Proc
			End If
			return Me._NumNfe_Proc_J
		End Get
	End Property

	Public ReadOnly Property PorcentParcela_proc() As JoinCondition
		Get
			If Me._PorcentParcela_proc_J Is Nothing Then
				_PorcentParcela_proc_J = Me.TearOff.PorcentParcela_proc
			End If
			return Me._PorcentParcela_proc_J
		End Get
   	End Property

	''' <summary>
	''' Cached conditions, one per column, held by this wrapper and cleared by ClearJoinConditions.
	''' </summary>
	Private _Empresa_proc_J As JoinCondition = Nothing
	Private _Num_Proc_J As JoinCondition = Nothing
	Private _NumParc_Proc_J As JoinCondition = Nothing
	Private _Obra_Proc_J As JoinCondition = Nothing
	Private _NumNfe_Proc_J As JoinCondition = Nothing
	Private _PorcentParcela_proc_J As JoinCondition = Nothing
	
   Private _joinparameter As JoinParameter
   Private _tearOff As TearOffJoinParameter
   End Class


   <ComVisible(False)>
   Public Class JoinsProxy
Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

	''' <summary>
	''' Shadows the base indexer so callers get a JoinClause. An alias not in the list gives
	''' Nothing, and each hit gives a new JoinClause around the same JoinParameter.
	''' </summary>
	Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			End If

			Return Nothing
		End Get
	End Property

   End Class

#End Region

#Region "Validações"

       Private Sub ValidaDados(ByVal objNotFisc_ProcInfo as Notfisc_ProcInfo)	
		Try
			' The not-null check is the only validation run here, and Throw passes its exception
			' on unchanged.
			ValidaDadosNotNull(objNotFisc_ProcInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_proc As Short, ByVal NumNfe_Proc As Int32, ByVal NumParc_Proc As Short, ByVal Num_Proc As Int32, ByVal Obra_Proc As String)		
			
	End Sub		

       Private Sub ValidaDadosNotNull(ByVal objNotfisc_ProcInfo As Notfisc_ProcInfo)		
		Dim erros As String = ""		
		Try			
			' Obra_Proc is the only field checked. A Nothing value builds the list "Obra_Proc,"
			' with its trailing comma and raises ExceptionValoresInvalidos, while an empty string
			' is not Nothing and passes.
			If objNotfisc_ProcInfo.Obra_Proc Is Nothing Then erros &= "Obra_Proc,"							
			If erros <> "" Then
				Throw New ExceptionValoresInvalidos("", erros)
			End If	
		Catch ex As Exception
			Throw
		End Try

	End Sub
	
   Public Overloads Sub AddNew(ByVal objNotfisc_ProcInfo As Notfisc_ProcInfo)
		Try
			ValidaDados(objNotfisc_ProcInfo)	
			' When rows are loaded, the row matching the key is looked up first. If the lookup
			' leaves DefaultView not at EOF, no row is added and the assignments below overwrite
			' the row the cursor is on. With no rows loaded, the lookup is skipped and a row is
			' always added.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objNotfisc_ProcInfo)	
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If		
   			' All six columns, keys included, are written to whichever row is current after the
   			' branch above, whether new or found.
   			Me.Empresa_proc = objNotfisc_ProcInfo.Empresa_proc
  			Me.Num_Proc = objNotfisc_ProcInfo.Num_Proc
  			Me.NumParc_Proc = objNotfisc_ProcInfo.NumParc_Proc
  			Me.Obra_Proc = objNotfisc_ProcInfo.Obra_Proc
  			Me.NumNfe_Proc = objNotfisc_ProcInfo.NumNfe_Proc
  			Me.PorcentParcela_proc = objNotfisc_ProcInfo.PorcentParcela_proc
          Catch ex As Exception
			Throw
		End Try        
	End Sub 
	
	Public Sub Insert(ByVal objNotfisc_ProcInfo As Notfisc_ProcInfo)
		Try
			' Validation runs before MyBase.Insert is called, so an Info whose Obra_Proc is
			' Nothing throws first.
			ValidaDados(objNotfisc_ProcInfo)			
			MyBase.Insert(objNotfisc_ProcInfo)
		Catch ex As Exception
			Throw
		End Try			
	End Sub	

	Public Sub Alter(ByVal objNotfisc_ProcInfo As Notfisc_ProcInfo)
		Try
			ValidaDados(objNotfisc_ProcInfo)			
			' The same validation comes before the base Alter.
			MyBase.Alter(objNotfisc_ProcInfo)
		Catch ex As Exception
			Throw
		End Try						
	End Sub			

	Public Sub Delete(ByVal Empresa_proc As Short, ByVal NumNfe_Proc As Int32, ByVal NumParc_Proc As Short, ByVal Num_Proc As Int32, ByVal Obra_Proc As String)
		Try
			ValidaDELETE(Empresa_proc, NumNfe_Proc, NumParc_Proc, Num_Proc, Obra_Proc)	
			' Only the five key fields are set, matching the five key parameters of
			' GetDeleteCommand; PorcentParcela_proc keeps its default.
			Dim objNotFisc_ProcInfo As Notfisc_ProcInfo = New Notfisc_ProcInfo()	
					
			objNotFisc_ProcInfo.Empresa_proc = Empresa_proc
			objNotFisc_ProcInfo.Num_Proc = Num_Proc
			objNotFisc_ProcInfo.NumParc_Proc = NumParc_Proc
			objNotFisc_ProcInfo.Obra_Proc = Obra_Proc
			objNotFisc_ProcInfo.NumNfe_Proc = NumNfe_Proc
			
			Delete(objNotFisc_ProcInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub		
	
       Public Sub Delete(ByVal objNotFisc_ProcInfo As Notfisc_ProcInfo)
		Dim rs As Notfisc_Proc	 = New Notfisc_Proc()					
		Try
			ValidaDELETE(objNotFisc_ProcInfo.Empresa_proc, objNotFisc_ProcInfo.NumNfe_Proc, objNotFisc_ProcInfo.NumParc_Proc, objNotFisc_ProcInfo.Num_Proc, objNotFisc_ProcInfo.Obra_Proc)
			' The base Delete runs first; if it throws, the steps below are skipped and the loaded
			' set is left as it was.
			MyBase.Delete(objNotFisc_ProcInfo)

			If Me.RowCount <> 0 Then
				' The lookup and removal below move the cursor within the loaded set, so they are
				' bracketed by ArmazenarPosicaoEFiltro here and RestaurarPosicaoFiltro afterwards.
				Me.ArmazenarPosicaoEFiltro()
											
				' The lookup uses a fresh Info holding only the five key values, not the caller's
				' object.
				Dim objNotFiscProcKey As Notfisc_ProcInfo = New Notfisc_ProcInfo	
				objNotFiscProcKey.Empresa_proc = objNotFisc_ProcInfo.Empresa_proc
				objNotFiscProcKey.Num_Proc = objNotFisc_ProcInfo.Num_Proc
				objNotFiscProcKey.NumParc_Proc = objNotFisc_ProcInfo.NumParc_Proc
				objNotFiscProcKey.Obra_Proc = objNotFisc_ProcInfo.Obra_Proc
				objNotFiscProcKey.NumNfe_Proc = objNotFisc_ProcInfo.NumNfe_Proc

				Me.FindByPrimaryKey(objNotFiscProcKey)
				If Not Me.DefaultView.EOF Then
					' The matched row is removed from the view, and AcceptChanges is then applied
					' to that current row; when no row matched, neither call runs.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				RestaurarPosicaoFiltro()
			End If	
		Catch ex As Exception
			Throw
		End Try			 
	End Sub	
	
#End Region

#Region "Mover Dados para a InfoData"

	''' <summary>
	''' Copies all six columns of the current row into a new Notfisc_ProcInfo, including
	''' PorcentParcela_proc, which the key-only Info objects built by Delete leave unset.
	''' </summary>
	Public Function GetInfoData() As Notfisc_ProcInfo
		Dim objNotfisc_ProcInfo As Notfisc_ProcInfo = New Notfisc_ProcInfo()
		' The object is filled only when the set is at neither BOF nor EOF, that is, when
		' there is a current row. Otherwise the object is returned unfilled.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objNotfisc_ProcInfo.Empresa_proc = Me.Empresa_proc
			objNotfisc_ProcInfo.Num_Proc = Me.Num_Proc
			objNotfisc_ProcInfo.NumParc_Proc = Me.NumParc_Proc
			objNotfisc_ProcInfo.Obra_Proc = Me.Obra_Proc
			objNotfisc_ProcInfo.NumNfe_Proc = Me.NumNfe_Proc
			objNotfisc_ProcInfo.PorcentParcela_proc = Me.PorcentParcela_proc
		End If

		return objNotfisc_ProcInfo
	End Function

#End Region

#Region "Troca de Parametros de Filtro do Usuário"
#End Region

End Class		
