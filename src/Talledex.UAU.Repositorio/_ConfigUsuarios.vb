' Maps the ConfigUsuarios table, keyed by the pair Configuracao_cfg and Usuario_cfg, onto a
' SqlClientEntity row set with typed and string-form accessors for its three VarChar columns.
' Filters, aggregates and joins are built through nested clause classes that lazily create
' parameters and register them on the entity's Query. Registration uses the QuerySource set in the
' constructor, which also names the table in every SQL string here. The Parameters class supplies
' the ADODB parameters that the insert, update, delete and key-load commands append, so their
' column order follows the order of those appends. The info-based AddNew, Insert and Alter check
' that no column is Nothing before changing data, while Delete also removes the matching row from
' the loaded view.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Encapsulates access to the [dbo].[ConfigUsuarios] table in the database
''' </summary>
Public MustInherit Class _ConfigUsuarios
	Inherits SqlClientEntity
	
	''' <summary>
	''' Holder whose Field properties each typed accessor hands to GetField, paired with the column
	''' name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Each of these is created on first access of Where, Aggregate or Joins, so an entity keeps
	''' one instance of each for its lifetime.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	Public Sub New() 
		' QuerySource names the table in every SQL string built here, and where parameters are
		' registered under it.
		Me.QuerySource  = "ConfigUsuarios"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "Columns Names"
   <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public class ColumnNames
	
	Public Const Usuario_cfg As String = "Usuario_cfg"
	Public Const Configuracao_cfg As String = "Configuracao_cfg"
	Public Const Valor_cfg As String = "Valor_cfg"
End Class
#End Region	

#Region "Where Clause"
   <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
   Public Class WhereClause

       ''' <summary>
       ''' The first read registers a new equality parameter through TearOff and caches it. Later
       ''' reads return the same object without registering again, so setting a value twice edits
       ''' one condition rather than adding a second.
       ''' </summary>
       Public ReadOnly Property Usuario_cfg() As WhereParameter
           Get
               If _Usuario_cfg_W Is Nothing Then
                   _Usuario_cfg_W = TearOff.Usuario_cfg
               End If
               Return _Usuario_cfg_W
           End Get
       End Property

       Public ReadOnly Property Configuracao_cfg() As WhereParameter
           Get
               If _Configuracao_cfg_W Is Nothing Then
                   _Configuracao_cfg_W = TearOff.Configuracao_cfg
               End If
               Return _Configuracao_cfg_W
           End Get
       End Property

       Public ReadOnly Property Valor_cfg() As WhereParameter
           Get
               If _Valor_cfg_W Is Nothing Then
                   _Valor_cfg_W = TearOff.Valor_cfg
               End If
               Return _Valor_cfg_W
           End Get
       End Property

       Private _Usuario_cfg_W As WhereParameter = Nothing
       Private _Configuracao_cfg_W As WhereParameter = Nothing
       Private _Valor_cfg_W As WhereParameter = Nothing

       ''' <summary>
       ''' Clearing the caches and flushing the Query together keeps them in step. If only the
       ''' caches were cleared, the old parameters would still filter. If only the Query were
       ''' flushed, the cached properties would hand back parameters no longer in the query.
       ''' </summary>
       Public Sub WhereClauseReset()

           _Usuario_cfg_W = Nothing
           _Configuracao_cfg_W = Nothing
           _Valor_cfg_W = Nothing
           Me._entity.Query.FlushWhereParameters()

       End Sub

       Private _entity As BusinessEntity
       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub

       ''' <summary>
       ''' Created once per clause, but each of its properties registers a fresh parameter on every
       ''' read, unlike the cached properties above.
       ''' </summary>
       Public ReadOnly Property TearOff As TearOffWhereParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = new TearOffWhereParameter(Me)
               End If

               Return _tearOff
           End Get
       End Property

       Private _tearOff As TearOffWhereParameter
       <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public class TearOffWhereParameter

           Public Sub New(ByVal clause As WhereClause)
               Me._clause = clause
           End Sub
	
       ''' <summary>
       ''' Reading this twice adds two Usuario_cfg equality conditions to the query, both registered
       ''' under the entity's QuerySource.
       ''' </summary>
       Public ReadOnly Property Usuario_cfg() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Usuario_cfg, Parameters.Usuario_cfg, WhereParameter.Operand.Equal)    
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Configuracao_cfg() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Configuracao_cfg, Parameters.Configuracao_cfg, WhereParameter.Operand.Equal)    
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Valor_cfg() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_cfg, Parameters.Valor_cfg, WhereParameter.Operand.Equal)    
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
           End Get
       End Property


           Private _clause as WhereClause
       End Class
End Class

#End Region	

#Region "Aggregate Clause"
   <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
   Public Class AggregateClause

       ''' <summary>
       ''' Uses the same caching as the where clause: the first read adds one aggregate parameter to
       ''' the Query, and later reads reuse it until AggregateClauseReset.
       ''' </summary>
       Public ReadOnly Property Usuario_cfg() As AggregateParameter
           Get
               If _Usuario_cfg_W Is Nothing Then
                   _Usuario_cfg_W = TearOff.Usuario_cfg
               End If
               Return _Usuario_cfg_W
           End Get
       End Property

       Public ReadOnly Property Configuracao_cfg() As AggregateParameter
           Get
               If _Configuracao_cfg_W Is Nothing Then
                   _Configuracao_cfg_W = TearOff.Configuracao_cfg
               End If
               Return _Configuracao_cfg_W
           End Get
       End Property

       Public ReadOnly Property Valor_cfg() As AggregateParameter
           Get
               If _Valor_cfg_W Is Nothing Then
                   _Valor_cfg_W = TearOff.Valor_cfg
               End If
               Return _Valor_cfg_W
           End Get
       End Property

       Private _Usuario_cfg_W As AggregateParameter = Nothing
       Private _Configuracao_cfg_W As AggregateParameter = Nothing
       Private _Valor_cfg_W As AggregateParameter = Nothing

       ''' <summary>
       ''' Clears the cached parameters and flushes them from the Query in one step, so the next
       ''' property read registers a new aggregate.
       ''' </summary>
       Public Sub AggregateClauseReset()

           _Usuario_cfg_W = Nothing
           _Configuracao_cfg_W = Nothing
           _Valor_cfg_W = Nothing
           Me._entity.Query.FlushAggregateParameters()

       End Sub

       Private _entity As BusinessEntity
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

       Private _tearOff As TearOffAggregateParameter
       <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public class TearOffAggregateParameter

           Public Sub New(ByVal clause As AggregateClause)
               Me._clause = clause
           End Sub
	
       ''' <summary>
       ''' Each read constructs a new aggregate parameter for the column and appends it to the
       ''' Query. No operand is given, unlike the where tear-off.
       ''' </summary>
       Public ReadOnly Property Usuario_cfg() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_cfg, Parameters.Usuario_cfg)    
		Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Configuracao_cfg() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Configuracao_cfg, Parameters.Configuracao_cfg)    
		Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Valor_cfg() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_cfg, Parameters.Valor_cfg)    
		Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property


           Private _clause as AggregateClause
       End Class
End Class

#End Region	

#Region "JoinParameter"
#Region "Campos"
   <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public class JoinClause
	''' <summary>
	''' Wraps an existing JoinParameter. Conditions and result columns live on that parameter; this
	''' wrapper holds only the cached condition fields below.
	''' </summary>
	Public Sub New(ByVal JParameter as JoinParameter)
		Me._joinparameter  = JParameter
	End Sub
	
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If
			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Result columns are added to and cleared from the joined-table list held by the wrapped
	''' JoinParameter.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub
	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

#Region "Join Conditions"
   ''' <summary>
   ''' Nulls the cached condition fields along with the dictionary. Later reads of Usuario_cfg and
   ''' the other columns then build new conditions instead of returning ones no longer in
   ''' JoinConditions.
   ''' </summary>
   Protected Sub ClearJoinConditions()
       Me._joinparameter.JoinConditions.Clear()
       Me._Usuario_cfg_J = Nothing
       Me._Configuracao_cfg_J = Nothing
       Me._Valor_cfg_J = Nothing
   End Sub

Public Function AddJoinCondition(Byval FromJoinClause as JoinClause, byVal ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
       
	Dim cn As JoinCondition
	Dim stringCondition As String
	
	' When the parameter name is "@Usuario_cfg", this key equals ColumnNames.Usuario_cfg, the key
	' the tear-off uses. AddJoinCondition(Nothing, Parameters.Usuario_cfg) and TearOff.Usuario_cfg
	' therefore resolve to the same entry.
	if (FromJoinClause is Nothing) then
		stringCondition = ColumnParameter.Name.Replace("@", "")
	else
		stringCondition = "[" +  FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
	end if

               If Me._joinparameter.JoinConditions.ContainsKey(stringCondition) Then
                   cn = Me._joinparameter.JoinConditions(stringCondition)
               Else
               cn = new JoinCondition(stringCondition, ColumnParameter, "",  Operand, False, nothing, nothing)
		Me._joinparameter.AddJoinCondition(cn)
               End If
               Return cn
End Function

#End Region

#Region "JOINS COLUMNS"

       ''' <summary>
       ''' Caches the condition from TearOff. Because the tear-off looks the key up in
       ''' JoinConditions, a new JoinClause wrapper over the same JoinParameter still gets the same
       ''' condition.
       ''' </summary>
       Public ReadOnly Property Usuario_cfg() As JoinCondition
           Get
               If _Usuario_cfg_J Is Nothing Then
                   _Usuario_cfg_J = TearOff.Usuario_cfg
               End If
               Return _Usuario_cfg_J
           End Get
       End Property

       Public ReadOnly Property Configuracao_cfg() As JoinCondition
           Get
               If _Configuracao_cfg_J Is Nothing Then
                   _Configuracao_cfg_J = TearOff.Configuracao_cfg
               End If
               Return _Configuracao_cfg_J
           End Get
       End Property

       Public ReadOnly Property Valor_cfg() As JoinCondition
           Get
               If _Valor_cfg_J Is Nothing Then
                   _Valor_cfg_J = TearOff.Valor_cfg
               End If
               Return _Valor_cfg_J
           End Get
       End Property

	Private _Usuario_cfg_J As JoinCondition = Nothing
	Private _Configuracao_cfg_J As JoinCondition = Nothing
	Private _Valor_cfg_J As JoinCondition = Nothing
	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter
       <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public class TearOffJoinParameter
		
		Public Sub New(ByVal clause As JoinParameter)
			Me._clause  = clause
		End Sub
	
       Public ReadOnly Property Usuario_cfg() As JoinCondition
           Get
                   Dim cn As JoinCondition

                   ' Keyed by the bare column name, so repeated reads reuse one condition and
                   ' never duplicate it. New conditions are tagged with the "ConfigUsuarios" table
                   ' name, which AddJoinCondition above passes as nothing.
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.Usuario_cfg) Then
                       cn = Me._clause.JoinConditions(ColumnNames.Usuario_cfg)
                   Else
               cn = new JoinCondition(ColumnNames.Usuario_cfg, Parameters.Usuario_cfg, "",  WhereParameter.Operand.Equal, False, nothing, "ConfigUsuarios")
			    Me._clause.AddJoinCondition(cn)
                   End If
                   Return cn
               End Get
       End Property

       Public ReadOnly Property Configuracao_cfg() As JoinCondition
           Get
                   Dim cn As JoinCondition

                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.Configuracao_cfg) Then
                       cn = Me._clause.JoinConditions(ColumnNames.Configuracao_cfg)
                   Else
               cn = new JoinCondition(ColumnNames.Configuracao_cfg, Parameters.Configuracao_cfg, "",  WhereParameter.Operand.Equal, False, nothing, "ConfigUsuarios")
			    Me._clause.AddJoinCondition(cn)
                   End If
                   Return cn
               End Get
       End Property

       Public ReadOnly Property Valor_cfg() As JoinCondition
           Get
                   Dim cn As JoinCondition

                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_cfg) Then
                       cn = Me._clause.JoinConditions(ColumnNames.Valor_cfg)
                   Else
               cn = new JoinCondition(ColumnNames.Valor_cfg, Parameters.Valor_cfg, "",  WhereParameter.Operand.Equal, False, nothing, "ConfigUsuarios")
			    Me._clause.AddJoinCondition(cn)
                   End If
                   Return cn
               End Get
       End Property
	
		Private _clause as JoinParameter
	End Class
#End Region
End Class

   <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public Class JoinsProxy
   Inherits ListJoinsParameter

   ''' <summary>
   ''' Builds a new JoinClause around the stored JoinParameter on each lookup. An alias not in the
   ''' list returns Nothing, so callers must check for Nothing before using the result.
   ''' </summary>
   Default Public Overloads Readonly Property Item(ByVal JoinedAlias as String) as JoinClause
			
       Get
           Dim jc as JoinClause
           if (MyBase.Contains(JoinedAlias)) Then
               jc = new JoinClause(MyBase.Item(JoinedAlias))
           Else
               jc = nothing
           End If
           Return jc
       End Get


   End Property


   End Class
#End Region	

#End Region	

   <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
   Public Class Parameters
	
       Public Shared ReadOnly Property Usuario_cfg() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Usuario_cfg", System.Data.SqlDbType.VarChar, 8)
       End Get
   End Property

       Public Shared ReadOnly Property Configuracao_cfg() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Configuracao_cfg", System.Data.SqlDbType.VarChar, 50)
       End Get
   End Property

       Public Shared ReadOnly Property Valor_cfg() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Valor_cfg", System.Data.SqlDbType.VarChar, 255)
       End Get
   End Property

End Class

    #Region "Methods Generated by MyGeneration  [public]"

   ''' <summary>
   ''' Passes Nothing as the parameter list and builds the statement from QuerySource without
   ''' brackets, unlike the other commands here.
   ''' </summary>
   Public Function LoadAll() As Boolean

       Dim parametros As ListDictionary = Nothing
   
   
       Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros)
       
   End Function

	''' <summary>
	''' Arguments come in key order, Configuracao_cfg then Usuario_cfg, matching
	''' GetPrimaryKeyFields. The parameter declarations are built with Usuario_cfg first.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal Configuracao_cfg As String, ByVal Usuario_cfg As String) As Boolean
	
	Dim parametros As ListDictionary = New ListDictionary()
	
       ' The key condition reaches the SQL only through the final s + searchPK, since searchPK is
       ' still empty when first appended to s.
       Dim searchPK as string = ""
   	parametros.Add(Parameters.Usuario_cfg, Usuario_cfg)
   	parametros.Add(Parameters.Configuracao_cfg, Configuracao_cfg)
   	Dim s as String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
       s  = s + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + searchPK
       searchPK = GetWherePrimaryKey()
       Return MyBase.LoadFromSql(s + searchPK, parametros)
	
	End Function
   #End Region

		#Region "ColumnNames"
		Dim ln As ConfigUsuariosColumnNames
       ''' <summary>
       ''' Lazily creates one name holder per entity. This ComClass exposes the column names to COM
       ''' callers, whereas the nested ColumnNames class is marked not COM-visible.
       ''' </summary>
       Public Function ColumnNamesCOM() As ConfigUsuariosColumnNames
           If ln Is Nothing Then
               ln = New ConfigUsuariosColumnNames()
           End If
           Return ln
       End Function
   <ComClass()> _
Public class ConfigUsuariosColumnNames
	
	Public ReadOnly Property Usuario_cfg() As String 
		Get
               Return "Usuario_cfg"
           End Get
	End Property

	Public ReadOnly Property Configuracao_cfg() As String 
		Get
               Return "Configuracao_cfg"
           End Get
	End Property

	Public ReadOnly Property Valor_cfg() As String 
		Get
               Return "Valor_cfg"
           End Get
	End Property

	End Class
   #End Region	

   #Region "Properties Generated by MyGeneration  [public]"
	''' <summary>
	''' Reads and writes go through the base class's field lookup, passing the Field holder and the
	''' column name; no conversion is done here.
	''' </summary>
	Public Overridable Property Usuario_cfg() As String
		Get
               Return MyBase.GetString(MyBase.GetField(fields.Usuario_cfg, "Usuario_cfg"))
           End Get
		Set(ByVal value As String)
               MyBase.SetString(MyBase.GetField(fields.Usuario_cfg, "Usuario_cfg"), value)
           End Set
	End Property

	Public Overridable Property Configuracao_cfg() As String
		Get
               Return MyBase.GetString(MyBase.GetField(fields.Configuracao_cfg, "Configuracao_cfg"))
           End Get
		Set(ByVal value As String)
               MyBase.SetString(MyBase.GetField(fields.Configuracao_cfg, "Configuracao_cfg"), value)
           End Set
	End Property

	Public Overridable Property Valor_cfg() As String
		Get
               Return MyBase.GetString(MyBase.GetField(fields.Valor_cfg, "Valor_cfg"))
           End Get
		Set(ByVal value As String)
               MyBase.SetString(MyBase.GetField(fields.Valor_cfg, "Valor_cfg"), value)
           End Set
	End Property


   #End Region


   #Region "String Properties Generated by MyGeneration"
	''' <summary>
	''' Maps database null to String.Empty on read and String.Empty to null on write. An empty
	''' string is never stored: setting "" and then reading returns "", while the column holds null.
	''' Non-empty values pass through SetStringAsString and then the typed setter.
	''' </summary>
	Public Overridable Property s_Usuario_cfg() As String
		Get
               If Me.IsColumnNull("Usuario_cfg") Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.Usuario_cfg, "Usuario_cfg"))
               End If
           End Get
		Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("Usuario_cfg")
               Else
                   Me.Usuario_cfg = MyBase.SetStringAsString(value)
               End If 
		End Set
	End Property

	Public Overridable Property s_Configuracao_cfg() As String
		Get
               If Me.IsColumnNull("Configuracao_cfg") Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.Configuracao_cfg, "Configuracao_cfg"))
               End If
           End Get
		Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("Configuracao_cfg")
               Else
                   Me.Configuracao_cfg = MyBase.SetStringAsString(value)
               End If 
		End Set
	End Property

	Public Overridable Property s_Valor_cfg() As String
		Get
               If Me.IsColumnNull("Valor_cfg") Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.Valor_cfg, "Valor_cfg"))
               End If
           End Get
		Set(ByVal value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("Valor_cfg")
               Else
                   Me.Valor_cfg = MyBase.SetStringAsString(value)
               End If 
		End Set
	End Property


   #End Region 

   #Region "Where Clause"
   ''' <summary>
   ''' Created once and bound to this entity, so every where parameter it registers goes into this
   ''' entity's Query.
   ''' </summary>
   Public ReadOnly Property Where() As WhereClause
       Get
           If _whereClause Is Nothing Then
               _whereClause = New WhereClause(Me)
           End If
           Return _whereClause
       End Get
   End Property
#End Region	

#Region "Aggregate Clause"
   Public ReadOnly Property Aggregate() As AggregateClause
       Get
           If _aggregateClause Is Nothing Then
               _aggregateClause = New AggregateClause(Me)
           End If
           Return _aggregateClause
       End Get
   End Property
#End Region	

Protected Overrides Function GetInsertCommand() As Command
	
	Dim cmd As Command = New CommandClass()
	
	Dim sb as StringBuilder = new StringBuilder()		
	Dim sb1 as StringBuilder = new StringBuilder()		

	cmd.CommandType =  CommandTypeEnum.adCmdText
	CreateParameters(cmd)
	
	For Each p As Parameter in cmd.Parameters
	    sb.Append("[")
	    sb.Append(p.Name.Replace("@", ""))
	    sb.Append("],")
	    sb1.Append("?,")
	Next
	cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  "     , _
		Me.QuerySource   , _
		sb.ToString(0, sb.Length-1), _
		sb1.ToString(0, sb1.Length-1))

	Return cmd
	
End Function

''' <summary>
''' Uses the same three parameters in the same order as the insert command. The statement text comes
''' from GetSQLUpdate over that collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command
	
	Dim cmd As Command = New CommandClass()

	cmd.CommandType =  CommandTypeEnum.adCmdText
	CreateParameters(cmd)
	cmd.CommandText = GetSQLUpdate(cmd.Parameters)
	
	Return cmd
	
End Function

''' <summary>
''' Only the two key columns are bound. The text is the parameter declarations from
''' CriaDeclaracaoParametros followed by a DELETE with the condition from GetWherePrimaryKey.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command

       Dim sb1 as StringBuilder = new StringBuilder()		
       Dim cmd As Command = New CommandClass()				

	cmd.CommandType =  CommandTypeEnum.adCmdText	
       cmd.Parameters.Append(Parameters.Usuario_cfg)
       cmd.Parameters.Append(Parameters.Configuracao_cfg)
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)		
       
       cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()		

       Return cmd		
		    
End Function


''' <summary>
''' The order Usuario_cfg, Configuracao_cfg, Valor_cfg fixes the column and "?" order in the insert
''' and the parameter order handed to GetSQLUpdate.
''' </summary>
Private Sub CreateParameters(ByVal cmd As Command)

	cmd.Parameters.Append(Parameters.Usuario_cfg)
	cmd.Parameters.Append(Parameters.Configuracao_cfg)
	cmd.Parameters.Append(Parameters.Valor_cfg)

End Sub	
	
#Region "_ConfigUsuarios Fields Class"

Private Class MyFields

	Public Property Usuario_cfg As Field
	
	Public Property Configuracao_cfg As Field
	
	Public Property Valor_cfg As Field
	
End Class
#End Region
	
   ''' <summary>
   ''' Returns a composite key with Configuracao_cfg first; both values are needed to identify a
   ''' row.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() As String ()
       Return New String(){"Configuracao_cfg","Usuario_cfg"}
   End Function	

   ''' <summary>
   ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With 5 rows,
   ''' Index 3 makes three MoveNext calls and lands on the fourth row. Index 5 or more steps to the
   ''' last row, and Index 0 or below stays on the first row.
   ''' </summary>
   Public Sub Item(ByVal Index As Integer)
       Dim i As Integer
       If Index >= MyBase.RowCount Then
           MyBase.Rewind()
           For i = 0 To MyBase.RowCount - 2
               MyBase.MoveNext()
           Next
           Return
       End If
       If Index <= 0 Then
           MyBase.Rewind()
           Return
       End If
       MyBase.Rewind()
       For i = 0 To Index - 1
           MyBase.MoveNext()
       Next
   End Sub

   ''' <summary>
   ''' The proxy is registered with the Query only on first access, so joins added through it later
   ''' go into that same registered list.
   ''' </summary>
   Public ReadOnly Property Joins() As JoinsProxy
       Get
           If _joins Is Nothing Then
               _joins = New JoinsProxy()
               MyBase.Query.SetJoins(_joins)
           End If
           Return _joins
       End Get
   End Property

#Region "Valida Insert/ Update"
	''' <summary>
	''' Only null checks run, so empty strings pass.
	''' </summary>
	Private Sub ValidaDados(objConfigUsuariosInfo As ConfigUsuariosInfo)
		Try
			' valida se tem propriedades necessárias sem valores
               ValidaDadosNotNull(objConfigUsuariosInfo)
           Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Valida DELETE"
	Private Sub ValidaDELETE(Configuracao_cfg As String, Usuario_cfg As String)
	End Sub
#End Region

#Region "ValidaDadosNotNull"
       ''' <summary>
       ''' Collects the name of every Nothing column, each followed by a comma, and throws once
       ''' after all three are checked. With Usuario_cfg and Valor_cfg missing, the message is
       ''' "Usuario_cfg,Valor_cfg,".
       ''' </summary>
       Private Sub ValidaDadosNotNull(objConfigUsuariosInfo As ConfigUsuariosInfo)
           Dim Mensagem As String = ""
           
			Try
                   If objConfigUsuariosInfo.Usuario_cfg Is Nothing Then
						Mensagem += "Usuario_cfg,"

					End If

                   If objConfigUsuariosInfo.Configuracao_cfg Is Nothing Then
						Mensagem += "Configuracao_cfg,"

					End If

                   If objConfigUsuariosInfo.Valor_cfg Is Nothing Then
						Mensagem += "Valor_cfg,"

					End If

				If Mensagem <> "" Then

					 Throw new ExceptionValoresInvalidos("", Mensagem)

				 End If
		 
			Catch ex As Exception
				Throw
       			End Try

					
       End Sub

#End Region

       ''' <summary>
       ''' Works as an upsert on the loaded rows. With no rows, or when FindByPrimaryKey leaves the
       ''' view at EOF, a new row is added; when a row with the same key is found, the three values
       ''' overwrite it in place. Either way the current row ends up holding the info's values.
       ''' </summary>
       Public Overloads Sub AddNew(objConfigUsuariosInfo as ConfigUsuariosInfo)
		Try
               ValidaDados(objConfigUsuariosInfo)
			If (RowCount = 0) Then
				MyBase.AddNew()
			Else
                   MyBase.FindByPrimaryKey(objConfigUsuariosInfo)
                   If Me.DefaultView.EOF Then
                       MyBase.AddNew()
                   End If
               End If
               Me.Usuario_cfg = objConfigUsuariosInfo.Usuario_cfg
           Me.Configuracao_cfg = objConfigUsuariosInfo.Configuracao_cfg
           Me.Valor_cfg = objConfigUsuariosInfo.Valor_cfg
       Catch ex As Exception
			Throw
		End Try
       End Sub
   ''' <summary>
   ''' Validation runs before the base insert, so an info with any Nothing column raises
   ''' ExceptionValoresInvalidos and the base Insert is not called.
   ''' </summary>
   Public Sub Insert(objConfigUsuariosInfo as ConfigUsuariosInfo)
		Try
			ValidaDados(objConfigUsuariosInfo)
			MyBase.Insert(objConfigUsuariosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

       Public Sub Alter(objConfigUsuariosInfo as ConfigUsuariosInfo)
		Try
			ValidaDados(objConfigUsuariosInfo)
			MyBase.Alter(objConfigUsuariosInfo)
		Catch ex As Exception
			Throw
		End Try
       End Sub
	
       ''' <summary>
       ''' Builds an info holding only the two key columns. Valor_cfg stays unset, which the delete
       ''' path accepts because it does not call ValidaDados.
       ''' </summary>
       Public Sub Delete(ByVal Configuracao_cfg As String, ByVal Usuario_cfg As String)
		Try
			ValidaDELETE(Configuracao_cfg, Usuario_cfg)
               Dim obj As New ConfigUsuariosInfo
               obj.Usuario_cfg = Usuario_cfg
               obj.Configuracao_cfg = Configuracao_cfg

               Delete(obj)
		Catch ex As Exception
			Throw
		End Try
       End Sub

       ''' <summary>
       ''' After the base delete, the matching row is also dropped from the loaded view whenever any
       ''' rows are loaded.
       ''' </summary>
       Public Sub Delete(objConfigUsuariosInfo as ConfigUsuariosInfo)
		Dim objConfigUsuarios As New ConfigUsuarios
		Try
               ValidaDELETE(objConfigUsuariosInfo.Configuracao_cfg,objConfigUsuariosInfo.Usuario_cfg)
               MyBase.Delete(objConfigUsuariosInfo)
               If Not RowCount = 0 Then
                   ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                   ' restored afterwards, so the caller's current row and filter survive the
                   ' lookup.
                   ArmazenarPosicaoEFiltro()
                   Dim obj As New ConfigUsuariosInfo
                   obj.Usuario_cfg = objConfigUsuariosInfo.Usuario_cfg
                   obj.Configuracao_cfg = objConfigUsuariosInfo.Configuracao_cfg

                   FindByPrimaryKey(obj)
                   If Not Me.DefaultView.EOF Then
                       ' Both the delete and the accept act only on the current row that
                       ' FindByPrimaryKey positioned.
                       Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
       				Me.AcceptChanges(AffectEnum.adAffectCurrent)
		        End If
                   RestaurarPosicaoFiltro()
               End If
           Catch ex As Exception
			Throw
		End Try
       End Sub


       Public Function GetInfoData() As ConfigUsuariosInfo
	Dim info As New ConfigUsuariosInfo
       ' The condition fails when the view is at BOF or EOF. In that case an info object
       ' with no fields set is returned.
       If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
           info.Usuario_cfg = Me.Usuario_cfg
									info.Configuracao_cfg = Me.Configuracao_cfg
									info.Valor_cfg = Me.Valor_cfg
       
	End If
	Return info
	End Function

End Class
