' Maps the Finalidade table, five columns keyed by Num_fin, onto the SqlClientEntity base. It
' builds SELECT, INSERT, UPDATE and DELETE text over UAUADODB commands and exposes each column as
' a typed property and a string property over the current row. Filters, aggregates and joins are
' collected through the nested WhereClause, AggregateClause and JoinsProxy objects. Each of these
' is created lazily once per entity and writes into the Query of the base class. Parameters
' supplies the ADODB parameter for each column and ColumnNames its name, and the SQL builders,
' join conditions and property accessors all derive column text from these two. The FinalidadeInfo
' methods validate required fields before handing the object to the base class, and Delete can
' also remove the matching row from the loaded view.
#Region "Imports Block"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Imports UAUADODB
#End Region


''' <summary>
''' Being MustInherit, the class is only instantiated through a subclass. Its constructor fixes
''' QuerySource, which the SQL strings built here use as the table name.
''' </summary>
Public MustInherit Class _Finalidade
	Inherits SqlClientEntity

#Region "Where Clause"
       ''' <summary>
       ''' Collects equality filters for the entity's Query. The properties on this class hand out
       ''' one cached WhereParameter per column, while TearOff builds and registers a new one on
       ''' every read.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class WhereClause

#Region "TearOff's"
               <System.Runtime.InteropServices.ComVisible(False)> _
               Public class TearOffWhereParameter

                   Public Sub New(ByVal clause As WhereClause)
                       Me._clause = clause
                   End Sub

	
                   ''' <summary>
                   ''' Each getter builds an Equal parameter from the column name and the column's
                   ''' ADODB parameter, and registers it with the entity's Query against QuerySource
                   ''' before returning it. Merely reading the property therefore adds a filter, and
                   ''' reading it twice adds two.
                   ''' </summary>
                   Public ReadOnly Property Num_fin() As WhereParameter
                       Get
                           Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_fin, Parameters.Num_fin, WhereParameter.Operand.Equal)
                           Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                           Return param
                       End Get
                   End Property

                   Public ReadOnly Property Descr_fin() As WhereParameter
                       Get
                           Dim param As WhereParameter = New WhereParameter(ColumnNames.Descr_fin, Parameters.Descr_fin, WhereParameter.Operand.Equal)
                           Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                           Return param
                       End Get
                   End Property

                   Public ReadOnly Property UsrCad_fin() As WhereParameter
                       Get
                           Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrCad_fin, Parameters.UsrCad_fin, WhereParameter.Operand.Equal)
                           Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                           Return param
                       End Get
                   End Property

                   Public ReadOnly Property DataCad_fin() As WhereParameter
                       Get
                           Dim param As WhereParameter = New WhereParameter(ColumnNames.DataCad_fin, Parameters.DataCad_fin, WhereParameter.Operand.Equal)
                           Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                           Return param
                       End Get
                   End Property

                   Public ReadOnly Property AtInat_fin() As WhereParameter
                       Get
                           Dim param As WhereParameter = New WhereParameter(ColumnNames.AtInat_fin, Parameters.AtInat_fin, WhereParameter.Operand.Equal)
                           Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                           Return param
                       End Get
                   End Property


                   ''' <summary>
                   ''' Gives the getters access to the owning clause's private _entity, which a
                   ''' nested class is allowed to read.
                   ''' </summary>
                   Private _clause as WhereClause
               End Class
#End Region	

               Public Sub New(entity As Talledex.UAU.DAL.BusinessEntity)
                   Me._entity = entity
               End Sub
               
               ''' <summary>
               ''' Created on first use and then reused, so all tear-off getters of this clause
               ''' share one instance.
               ''' </summary>
               Public ReadOnly Property TearOff As TearOffWhereParameter
                   Get
                       If _tearOff Is Nothing then
                           _tearOff = new TearOffWhereParameter(Me)
                       End If

                       return _tearOff
                   End Get
               End Property


               ''' <summary>
               ''' The first read registers a filter through TearOff and caches it. Later reads
               ''' return that same parameter without registering another, until WhereClauseReset
               ''' clears the cache.
               ''' </summary>
               Public ReadOnly Property Num_fin() As WhereParameter 
                   Get
                       If _Num_fin_W Is Nothing Then
                           _Num_fin_W = TearOff.Num_fin
                       End If
                       Return _Num_fin_W
                   End Get
               End Property

               Public ReadOnly Property Descr_fin() As WhereParameter 
                   Get
                       If _Descr_fin_W Is Nothing Then
                           _Descr_fin_W = TearOff.Descr_fin
                       End If
                       Return _Descr_fin_W
                   End Get
               End Property

               Public ReadOnly Property UsrCad_fin() As WhereParameter 
                   Get
                       If _UsrCad_fin_W Is Nothing Then
                           _UsrCad_fin_W = TearOff.UsrCad_fin
                       End If
                       Return _UsrCad_fin_W
                   End Get
               End Property

               Public ReadOnly Property DataCad_fin() As WhereParameter 
                   Get
                       If _DataCad_fin_W Is Nothing Then
                           _DataCad_fin_W = TearOff.DataCad_fin
                       End If
                       Return _DataCad_fin_W
                   End Get
               End Property

               Public ReadOnly Property AtInat_fin() As WhereParameter 
                   Get
                       If _AtInat_fin_W Is Nothing Then
                           _AtInat_fin_W = TearOff.AtInat_fin
                       End If
                       Return _AtInat_fin_W
                   End Get
               End Property

               ''' <summary>
               ''' One cache slot per column. Nothing means that no filter has been registered
               ''' through the cached properties since the last reset.
               ''' </summary>
               Private _Num_fin_W As WhereParameter = Nothing
               Private _Descr_fin_W As WhereParameter = Nothing
               Private _UsrCad_fin_W As WhereParameter = Nothing
               Private _DataCad_fin_W As WhereParameter = Nothing
               Private _AtInat_fin_W As WhereParameter = Nothing

	
	''' <summary>
	''' Both halves are needed. Without the cache reset, a later read would return the old parameter
	''' without calling AddWhereParemeter again. Without the flush, the query would keep the earlier
	''' filters.
	''' </summary>
	Public Sub WhereClauseReset()

	_Num_fin_W = Nothing
	_Descr_fin_W = Nothing
	_UsrCad_fin_W = Nothing
	_DataCad_fin_W = Nothing
	_AtInat_fin_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
       End Class

       ''' <summary>
       ''' Loads every row with no parameters. Unlike LoadByPrimaryKey, the table name is not
       ''' wrapped in brackets here.
       ''' </summary>
       Public Function LoadAll() As Boolean
           Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
       End Function
       Public Overridable Function LoadByPrimaryKey(ByVal Num_fin As Int16) As Boolean 

           Dim parametros As ListDictionary = New ListDictionary()
           Dim cmd As String = ""
           ' The key is the parameter returned by a fresh read of Parameters.Num_fin, so the
           ' dictionary holds exactly one entry on every call.
           parametros.Add(_Finalidade.Parameters.Num_fin, Num_fin)
           cmd &= UAUADODBUtil.CriaDeclaracaoParametros(parametros)
           cmd &= "SELECT * FROM [" & Me.QuerySource & "] WHERE "
           
           Return MyBase.LoadFromSql(cmd & Me.GetWherePrimaryKey(), parametros, CommandTypeEnum.adCmdText) 

       End Function


#End Region	

#Region "Aggregate Clause"
       ''' <summary>
       ''' Mirrors WhereClause for aggregate parameters. These are registered through
       ''' Query.AddAggregateParameter, which is not given QuerySource.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class AggregateClause

#Region "TearOff's"
               <System.Runtime.InteropServices.ComVisible(False)> _
               Public class TearOffAggregateParameter

                   Public Sub New(ByVal clause As AggregateClause)
                       Me._clause = clause
                   End Sub

	
                   Public ReadOnly Property Num_fin() As AggregateParameter
                       Get
                          ' Every read builds a new AggregateParameter from the column name and
                          ' its ADODB parameter and adds it to the query. Two reads add two
                          ' aggregates.
                          Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_fin, Parameters.Num_fin)
                           Me._clause._entity.Query.AddAggregateParameter(param)
                           Return param
                       End Get
                   End Property

                   Public ReadOnly Property Descr_fin() As AggregateParameter
                       Get
                          Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Descr_fin, Parameters.Descr_fin)
                           Me._clause._entity.Query.AddAggregateParameter(param)
                           Return param
                       End Get
                   End Property

                   Public ReadOnly Property UsrCad_fin() As AggregateParameter
                       Get
                          Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_fin, Parameters.UsrCad_fin)
                           Me._clause._entity.Query.AddAggregateParameter(param)
                           Return param
                       End Get
                   End Property

                   Public ReadOnly Property DataCad_fin() As AggregateParameter
                       Get
                          Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_fin, Parameters.DataCad_fin)
                           Me._clause._entity.Query.AddAggregateParameter(param)
                           Return param
                       End Get
                   End Property

                   Public ReadOnly Property AtInat_fin() As AggregateParameter
                       Get
                          Dim param As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_fin, Parameters.AtInat_fin)
                           Me._clause._entity.Query.AddAggregateParameter(param)
                           Return param
                       End Get
                   End Property


                   Private _clause as AggregateClause
               End Class
#End Region	

               Public Sub New(entity As Talledex.UAU.DAL.BusinessEntity)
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

			
			''' <summary>
			''' Cached like the WhereClause properties. The first read registers through TearOff,
			''' and later reads reuse the stored parameter until AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property Num_fin() As AggregateParameter 
				Get
					If _Num_fin_W Is Nothing Then
						_Num_fin_W = TearOff.Num_fin
					End If
					Return _Num_fin_W
				End Get
			End Property

			Public ReadOnly Property Descr_fin() As AggregateParameter 
				Get
					If _Descr_fin_W Is Nothing Then
						_Descr_fin_W = TearOff.Descr_fin
					End If
					Return _Descr_fin_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_fin() As AggregateParameter 
				Get
					If _UsrCad_fin_W Is Nothing Then
						_UsrCad_fin_W = TearOff.UsrCad_fin
					End If
					Return _UsrCad_fin_W
				End Get
			End Property

			Public ReadOnly Property DataCad_fin() As AggregateParameter 
				Get
					If _DataCad_fin_W Is Nothing Then
						_DataCad_fin_W = TearOff.DataCad_fin
					End If
					Return _DataCad_fin_W
				End Get
			End Property

			Public ReadOnly Property AtInat_fin() As AggregateParameter 
				Get
					If _AtInat_fin_W Is Nothing Then
						_AtInat_fin_W = TearOff.AtInat_fin
					End If
					Return _AtInat_fin_W
				End Get
			End Property

		Private _Num_fin_W As AggregateParameter = Nothing
		Private _Descr_fin_W As AggregateParameter = Nothing
		Private _UsrCad_fin_W As AggregateParameter = Nothing
		Private _DataCad_fin_W As AggregateParameter = Nothing
		Private _AtInat_fin_W As AggregateParameter = Nothing

	
	''' <summary>
	''' As in WhereClauseReset, the caches and the query's aggregate list are cleared together, so
	''' the next read registers a new aggregate and none of the old ones remain.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Num_fin_W = Nothing
	_Descr_fin_W = Nothing
	_UsrCad_fin_W = Nothing
	_DataCad_fin_W = Nothing
	_AtInat_fin_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
       End Class

#End Region	

#Region "Fields Struct"
       ''' <summary>
       ''' Holds one UAUADODB.Field slot per column. Each property accessor passes its slot,
       ''' together with the column name, to GetField.
       ''' </summary>
       Private Class MyFields
               Public Property Num_fin As UAUADODB.Field
               Public Property Descr_fin As UAUADODB.Field
               Public Property UsrCad_fin As UAUADODB.Field
               Public Property DataCad_fin As UAUADODB.Field
               Public Property AtInat_fin As UAUADODB.Field
	End Class
#End Region	

#Region "Constructor"
       ''' <summary>
       ''' The value set here is the table name used by LoadAll, LoadByPrimaryKey, the insert and
       ''' delete commands and every registered where parameter.
       ''' </summary>
       Public Sub New()
           Me.QuerySource = "Finalidade"
       End Sub
#End Region

#Region "Where Methods"  
    ''' <summary>
    ''' Created on first read and kept in _whereClause, so filters added through Where accumulate on
    ''' one clause object for the entity's lifetime.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
           Get
               If _whereClause Is Nothing Then
                  _whereClause = New WhereClause(Me)
	        End If

               Return _whereClause
           End Get
       End Property

	''' <summary>
	''' Same lazy single instance as Where, so aggregates accumulate on one clause until
	''' AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get

               If _aggregateClause Is Nothing Then
                  _aggregateClause = New AggregateClause(Me)
	        End If
			Return _aggregateClause

		End Get
	End Property
#End Region	

#Region "Insert"
       ''' <summary>
       ''' Builds a positional INSERT. Column names come from the parameter names with @ removed,
       ''' and each gets a ? placeholder. Both come from one pass over the same collection, so
       ''' values bind in the order CreateParameters appended them. With all five parameters, the
       ''' text is INSERT INTO [Finalidade]
       ''' ([Num_fin],[Descr_fin],[UsrCad_fin],[DataCad_fin],[AtInat_fin]) VALUES (?,?,?,?,?).
       ''' </summary>
       Protected Overrides Function GetInsertCommand() As UAUADODB.Command

           '**************
           'SQL & Command
           '**************
           Dim cmd As UAUADODB.Command = New Command()
           Dim sqlNames As Text.StringBuilder = New Text.StringBuilder()
           Dim sqlValues As Text.StringBuilder = New Text.StringBuilder()
           cmd.CommandType = CommandTypeEnum.adCmdText

           CreateParameters(cmd)

           For Each param As Parameter In cmd.Parameters
               sqlNames.Append("[")
               sqlNames.Append(param.Name.Replace("@",""))
               sqlNames.Append("],")
               sqlValues.Append("?,")
           Next 

           ' ToString(0, Length - 1) drops the trailing comma each builder got from the loop. This
           ' depends on CreateParameters adding at least one parameter, since an empty builder
           ' would give a length of -1.
           cmd.CommandText =  String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlNames.ToString(0, sqlNames.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))
           
		Return cmd 
   End Function 
#End Region	

#Region "Update"      
       ''' <summary>
       ''' Uses the same five parameters as the insert, in the same order, and leaves the SQL text
       ''' to GetSQLUpdate in the base class.
       ''' </summary>
       Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
           Dim cmd As UAUADODB.Command = New Command()

          
           cmd.CommandType = CommandTypeEnum.adCmdText

           CreateParameters(cmd)

           cmd.CommandText =  MyBase.GetSQLUpdate(cmd.Parameters)

           Return cmd
       End Function
#End Region	

#Region "Delete"    
       ''' <summary>
       ''' Only the key parameter is appended, so this command binds just Num_fin. The text is the
       ''' output of CriaDeclaracaoParametros for the command, followed by DELETE FROM [Finalidade]
       ''' WHERE and the base key condition.
       ''' </summary>
       Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
           
           '**************
           'SQL & Command
           '**************
           Dim sql As Text.StringBuilder = New Text.StringBuilder()
           Dim cmd As UAUADODB.Command = New Command()

           cmd.CommandType = CommandTypeEnum.adCmdText
           cmd.Parameters.Append(_Finalidade.Parameters.Num_fin)

        cmd.CommandText =  UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText +="DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

           Return cmd
       End Function
#End Region	

#Region "Helper Methods"

       ''' <summary>
       ''' The append order here fixes the column order and the placeholder order of the INSERT, and
       ''' the order of the collection handed to GetSQLUpdate. A new column has to be added here and
       ''' in Parameters.
       ''' </summary>
       Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)  
           '*****************
           'Paramter definition
           '*****************

           'Num_fin
           cmd.Parameters.Append(_Finalidade.Parameters.Num_fin) 

           'Descr_fin
           cmd.Parameters.Append(_Finalidade.Parameters.Descr_fin) 

           'UsrCad_fin
           cmd.Parameters.Append(_Finalidade.Parameters.UsrCad_fin) 

           'DataCad_fin
           cmd.Parameters.Append(_Finalidade.Parameters.DataCad_fin) 

           'AtInat_fin
           cmd.Parameters.Append(_Finalidade.Parameters.AtInat_fin) 

       End Sub

	''' <summary>
	''' Names the single key column. It matches ColumnNames.Num_fin and the one parameter that
	''' GetDeleteCommand and LoadByPrimaryKey bind.
	''' </summary>
	protected overrides Function  GetPrimaryKeyFields() As String()

		dim primaryKeys As String(  ) = { _
			"Num_fin"
		}
		return primaryKeys
	End Function

       ''' <summary>
       ''' Moves to a row by rewinding and stepping forward, so the cost grows with Index. Index 0
       ''' or below gives the first row. Index at or past RowCount steps RowCount - 1 times and
       ''' ends on the last row. With 3 rows, Item(2) moves twice to the third row and Item(5)
       ''' moves twice, also to it.
       ''' </summary>
       Public Sub Item(ByVal Index As Integer)
           Dim i As Integer

           ' With no rows loaded, any Index of 0 or more lands here. The loop from 0 to -2 then
           ' runs zero times, leaving just the Rewind.
           If Index >= MyBase.RowCount Then
               MyBase.Rewind()
               For i = 0 To MyBase.RowCount - 2
                   MyBase.MoveNext()
               Next
           ElseIf Index <= 0 Then
               MyBase.Rewind()
           Else
               MyBase.Rewind()
               ' Runs Index times, so Item(1) moves once and ends on the second row.
               For i = 0 To Index - 1
                   MyBase.MoveNext()
               Next
           End If
       End Sub
	#End Region	

#Region "Parameters"
       ''' <summary>
       ''' Each property calls CriaADODBAParameter on every read, so callers get the result of a new
       ''' call each time rather than a stored parameter. The insert and AddJoinCondition strip the
       ''' @ prefix from these names to get column names.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class Parameters 
               Public Shared ReadOnly Property Num_fin() As UAUADODB.Parameter
                   Get
                       ' Size 0 is passed for the SmallInt, DateTime and TinyInt columns. The
                       ' VarChar columns pass 50 for Descr_fin and 8 for UsrCad_fin.
                       Return UAUADODBUtil.CriaADODBAParameter("@Num_fin", System.Data.SqlDbType.SmallInt, 0)
                   End Get
               End Property
               Public Shared ReadOnly Property Descr_fin() As UAUADODB.Parameter
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@Descr_fin", System.Data.SqlDbType.VarChar, 50)
                   End Get
               End Property
               Public Shared ReadOnly Property UsrCad_fin() As UAUADODB.Parameter
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_fin", System.Data.SqlDbType.VarChar, 8)
                   End Get
               End Property
               Public Shared ReadOnly Property DataCad_fin() As UAUADODB.Parameter
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@DataCad_fin", System.Data.SqlDbType.DateTime, 0)
                   End Get
               End Property
               Public Shared ReadOnly Property AtInat_fin() As UAUADODB.Parameter
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@AtInat_fin", System.Data.SqlDbType.TinyInt, 0)
                   End Get
               End Property
       End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Column names as constants, identical to the property names. The where, aggregate and join
	''' tear-offs and every property accessor use them.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
	
		Public Const Num_fin As String = "Num_fin"
		Public Const Descr_fin As String = "Descr_fin"
		Public Const UsrCad_fin As String = "UsrCad_fin"
		Public Const DataCad_fin As String = "DataCad_fin"
		Public Const AtInat_fin As String = "AtInat_fin"

	End Class
#End Region	

#Region "ColumnNamesCOM"

       ''' <summary>
       ''' ComClass exposes this wrapper to COM, which cannot see the Const members of ColumnNames.
       ''' Each property therefore returns the matching constant.
       ''' </summary>
       <Microsoft.VisualBasic.ComClass()> _
       Public Class FinalidadeColumnNames

           Public ReadOnly Property Num_fin() As String
               Get
                   Return ColumnNames.Num_fin
               End Get
           End Property
           Public ReadOnly Property Descr_fin() As String
               Get
                   Return ColumnNames.Descr_fin
               End Get
           End Property
           Public ReadOnly Property UsrCad_fin() As String
               Get
                   Return ColumnNames.UsrCad_fin
               End Get
           End Property
           Public ReadOnly Property DataCad_fin() As String
               Get
                   Return ColumnNames.DataCad_fin
               End Get
           End Property
           Public ReadOnly Property AtInat_fin() As String
               Get
                   Return ColumnNames.AtInat_fin
               End Get
           End Property
       End Class


       Dim td As FinalidadeColumnNames
       ''' <summary>
       ''' Returns one wrapper per entity, created on the first call and held in td.
       ''' </summary>
       Public Function ColumnNamesCOM() As FinalidadeColumnNames

           If td Is Nothing Then
               td = New FinalidadeColumnNames()
           End If
           Return td

       End Function
       
#End Region	

#Region "Properties" 
	''' <summary>
	''' Typed accessors read and write the current row through GetField, using the field slot and
	''' the column name. The conversion to Int16, String, DateTime or Byte is done by the matching
	''' base Get or Set method.
	''' </summary>
	Public overridable Property Num_fin As Int16 
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Num_fin, ColumnNames.Num_fin))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.Num_fin, ColumnNames.Num_fin), Value)
			End Set
	End Property

	Public overridable Property Descr_fin As String 
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_fin, ColumnNames.Descr_fin))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Descr_fin, ColumnNames.Descr_fin), Value)
			End Set
	End Property

	Public overridable Property UsrCad_fin As String 
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_fin, ColumnNames.UsrCad_fin))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_fin, ColumnNames.UsrCad_fin), Value)
			End Set
	End Property

	Public overridable Property DataCad_fin As DateTime 
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_fin, ColumnNames.DataCad_fin))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_fin, ColumnNames.DataCad_fin), Value)
			End Set
	End Property

	Public overridable Property AtInat_fin As Byte 
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_fin, ColumnNames.AtInat_fin))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_fin, ColumnNames.AtInat_fin), Value)
			End Set
	End Property


	''' <summary>
	''' The s_ properties map database null to an empty string and back. The getter checks
	''' IsColumnNull before converting. The setter treats an empty value as null; otherwise it
	''' parses the text with SetShortAsString and assigns it through Num_fin, reusing the typed
	''' setter.
	''' </summary>
	Public overridable Property s_Num_fin As String 
			Get
				If MyBase.IsColumnNull(ColumnNames.Num_fin) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Num_fin, ColumnNames.Num_fin))
				End If
			End Get
			Set(ByVal Value As String)
				' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
				' also sets the column to null.
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Num_fin)
				Else
					Me.Num_fin = MyBase.SetShortAsString(Value)
				End If
			End Set
	End Property

	''' <summary>
	''' Same null mapping for a text column. An empty description therefore cannot be stored through
	''' s_Descr_fin, because it is written as null instead.
	''' </summary>
	Public overridable Property s_Descr_fin As String 
			Get
				If MyBase.IsColumnNull(ColumnNames.Descr_fin) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_fin, ColumnNames.Descr_fin))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Descr_fin)
				Else
					Me.Descr_fin = MyBase.SetStringAsString(Value)
				End If
			End Set
	End Property

	Public overridable Property s_UsrCad_fin As String 
			Get
				If MyBase.IsColumnNull(ColumnNames.UsrCad_fin) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_fin, ColumnNames.UsrCad_fin))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.UsrCad_fin)
				Else
					Me.UsrCad_fin = MyBase.SetStringAsString(Value)
				End If
			End Set
	End Property

	''' <summary>
	''' Same pattern. The text is converted with SetDateTimeAsString before going through
	''' DataCad_fin, and an empty string or Nothing writes null.
	''' </summary>
	Public overridable Property s_DataCad_fin As String 
			Get
				If MyBase.IsColumnNull(ColumnNames.DataCad_fin) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_fin, ColumnNames.DataCad_fin))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.DataCad_fin)
				Else
					Me.DataCad_fin = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
	End Property

	Public overridable Property s_AtInat_fin As String 
			Get
				If MyBase.IsColumnNull(ColumnNames.AtInat_fin) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_fin, ColumnNames.AtInat_fin))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.AtInat_fin)
				Else
					Me.AtInat_fin = MyBase.SetByteAsString(Value)
				End If
			End Set
	End Property


#End Region  	

#Region "Persistence Properties"

	''' <summary>
	''' Per-entity state. The two clause objects are created lazily by Where and Aggregate, and
	''' fields is created with the entity and shared by all property accessors.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private fields As MyFields = new MyFields()
	
#End Region  	

#Region "Join Clause"    
    ''' <summary>
    ''' Wraps one JoinParameter and exposes its join conditions per column. The column properties
    ''' cache conditions in this wrapper, while the conditions themselves are kept in the
    ''' JoinParameter's JoinConditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinClause 

           Public Sub New(ByVal JParameter As JoinParameter)
               Me._joinparameter = JParameter
           End Sub

           Public sub AddResultColumn(byVal ColumnName as String)
               Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
           End sub

           Public Sub ClearResultColumn()
               Me._joinparameter.ClearResultColumnFromJoinedTable()
           End Sub

           ''' <summary>
           ''' Clears both the stored conditions and this wrapper's caches. Otherwise a later
           ''' property read would return a condition that is no longer in the list.
           ''' </summary>
           Protected Sub ClearJoinConditions()
               Me._joinparameter.JoinConditions.Clear()
               Me._Num_fin_J = Nothing
               Me._Descr_fin_J = Nothing
               Me._UsrCad_fin_J = Nothing
               Me._DataCad_fin_J = Nothing
               Me._AtInat_fin_J = Nothing
           End Sub

           ' Add a custom join condition usser defined
           Public function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter as UAUADODB.Parameter, Optional byVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
               
               ' Without a source clause the bare column name is used, e.g. Num_fin. With a source
               ' clause whose alias is F, the name becomes [F].[Num_fin], qualified by that other
               ' joined table.
               Dim ParentColumnName as String
               If FromJoinClause Is Nothing then
                   ParentColumnName = ColumnParameter.Name.Replace("@","")
               Else
                   ParentColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].["& ColumnParameter.Name.Replace("@","") &"]"
               End If

               Dim condicao as JoinCondition
               ' Procura parâmetro
               If Me._joinparameter.JoinConditions.ContainsKey(ParentColumnName) Then
                   condicao = Me._joinparameter.JoinConditions(ParentColumnName)
               Else
                   ' New custom conditions get an empty string and no table name, unlike the
                   ' tear-off conditions, which pass Finalidade.
                   condicao = New JoinCondition(ParentColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                   Me._joinparameter.AddJoinCondition(condicao)
               End If

               Return condicao 
           End function


	    
        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on each lookup, so
        ''' this cache lasts only for one lookup, and repeated lookups depend on the tear-off
        ''' finding the existing condition by column name.
        ''' </summary>
        Public ReadOnly Property Num_fin() As Talledex.UAU.DAL.JoinCondition 
               Get
                   If Me._Num_fin_J Is Nothing Then
                       Me._Num_fin_J = Me.TearOff.Num_fin 
                   End If
                   Return Me._Num_fin_J
               End Get
           End Property

           Public ReadOnly Property Descr_fin() As Talledex.UAU.DAL.JoinCondition 
               Get
                   If Me._Descr_fin_J Is Nothing Then
                       Me._Descr_fin_J = Me.TearOff.Descr_fin 
                   End If
                   Return Me._Descr_fin_J
               End Get
           End Property

           Public ReadOnly Property UsrCad_fin() As Talledex.UAU.DAL.JoinCondition 
               Get
                   If Me._UsrCad_fin_J Is Nothing Then
                       Me._UsrCad_fin_J = Me.TearOff.UsrCad_fin 
                   End If
                   Return Me._UsrCad_fin_J
               End Get
           End Property

           Public ReadOnly Property DataCad_fin() As Talledex.UAU.DAL.JoinCondition 
               Get
                   If Me._DataCad_fin_J Is Nothing Then
                       Me._DataCad_fin_J = Me.TearOff.DataCad_fin 
                   End If
                   Return Me._DataCad_fin_J
               End Get
           End Property

           Public ReadOnly Property AtInat_fin() As Talledex.UAU.DAL.JoinCondition 
               Get
                   If Me._AtInat_fin_J Is Nothing Then
                       Me._AtInat_fin_J = Me.TearOff.AtInat_fin 
                   End If
                   Return Me._AtInat_fin_J
               End Get
           End Property


	    Private _Num_fin_J As Talledex.UAU.DAL.JoinCondition = Nothing
           Private _Descr_fin_J As Talledex.UAU.DAL.JoinCondition = Nothing
           Private _UsrCad_fin_J As Talledex.UAU.DAL.JoinCondition = Nothing
           Private _DataCad_fin_J As Talledex.UAU.DAL.JoinCondition = Nothing
           Private _AtInat_fin_J As Talledex.UAU.DAL.JoinCondition = Nothing

           ''' <summary>
           ''' Works directly on the JoinParameter. It looks up conditions by their ColumnNames key
           ''' and adds an Equal condition tagged Finalidade when the key is absent.
           ''' </summary>
           <System.Runtime.InteropServices.ComVisible(False)> _
           Public class TearOffJoinParameter

               Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                   Me._clause = clause
               End Sub

	        Public ReadOnly Property Num_fin() As Talledex.UAU.DAL.JoinCondition
                   Get
                       Dim condicao As Talledex.UAU.DAL.JoinCondition
	                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_fin) Then
		                condicao = Me._clause.JoinConditions(ColumnNames.Num_fin)
	                Else
		                condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_fin, Parameters.Num_fin, "", WhereParameter.Operand.Equal, False, Nothing, "Finalidade") 
			            Me._clause.AddJoinCondition(condicao)
	                End If
	                Return condicao
                   End Get
               End Property

               Public ReadOnly Property Descr_fin() As Talledex.UAU.DAL.JoinCondition
                   Get
                       Dim condicao As Talledex.UAU.DAL.JoinCondition
	                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_fin) Then
		                condicao = Me._clause.JoinConditions(ColumnNames.Descr_fin)
	                Else
		                condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descr_fin, Parameters.Descr_fin, "", WhereParameter.Operand.Equal, False, Nothing, "Finalidade") 
			            Me._clause.AddJoinCondition(condicao)
	                End If
	                Return condicao
                   End Get
               End Property

               Public ReadOnly Property UsrCad_fin() As Talledex.UAU.DAL.JoinCondition
                   Get
                       Dim condicao As Talledex.UAU.DAL.JoinCondition
	                If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_fin) Then
		                condicao = Me._clause.JoinConditions(ColumnNames.UsrCad_fin)
	                Else
		                condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_fin, Parameters.UsrCad_fin, "", WhereParameter.Operand.Equal, False, Nothing, "Finalidade") 
			            Me._clause.AddJoinCondition(condicao)
	                End If
	                Return condicao
                   End Get
               End Property

               Public ReadOnly Property DataCad_fin() As Talledex.UAU.DAL.JoinCondition
                   Get
                       Dim condicao As Talledex.UAU.DAL.JoinCondition
	                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_fin) Then
		                condicao = Me._clause.JoinConditions(ColumnNames.DataCad_fin)
	                Else
		                condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_fin, Parameters.DataCad_fin, "", WhereParameter.Operand.Equal, False, Nothing, "Finalidade") 
			            Me._clause.AddJoinCondition(condicao)
	                End If
	                Return condicao
                   End Get
               End Property

               Public ReadOnly Property AtInat_fin() As Talledex.UAU.DAL.JoinCondition
                   Get
                       Dim condicao As Talledex.UAU.DAL.JoinCondition
	                If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_fin) Then
		                condicao = Me._clause.JoinConditions(ColumnNames.AtInat_fin)
	                Else
		                condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_fin, Parameters.AtInat_fin, "", WhereParameter.Operand.Equal, False, Nothing, "Finalidade") 
			            Me._clause.AddJoinCondition(condicao)
	                End If
	                Return condicao
                   End Get
               End Property

	
               Private _clause as Talledex.UAU.DAL.JoinParameter
               End Class
           
               ''' <summary>
               ''' Built over _joinparameter rather than over this wrapper, and reused for the life
               ''' of the JoinClause.
               ''' </summary>
               Public ReadOnly Property TearOff As TearOffJoinParameter
                   Get
                       If _tearOff Is Nothing then
                           _tearOff = new TearOffJoinParameter(_joinparameter)
                       End If

                       return _tearOff
                   End Get
               End Property

	    Private _tearOff As TearOffJoinParameter
	    Private _joinparameter as Talledex.UAU.DAL.JoinParameter
       End class

    ''' <summary>
    ''' Shadows the base indexer so that a lookup by alias returns a JoinClause wrapper instead of
    ''' the stored JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinsProxy
           Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
   		    Get
   		        Dim clause As JoinClause 

                   ' An unknown alias yields Nothing rather than an error, so callers must check
                   ' the result before using it. Each successful lookup builds a new wrapper
                   ' around the stored parameter.
                   If MyBase.Contains(JoinedAlias) Then
                       clause = New JoinClause(MyBase.Item(JoinedAlias))
                   Else
                       clause = Nothing
                   End If
                   
                   Return clause
               End Get
           End Property

       End Class

	Dim _joins As JoinsProxy = Nothing
	
	''' <summary>
	''' Created once and passed to Query.SetJoins on first read. That same instance is what the
	''' query holds, so joins reached through it are the query's joins.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
           Get

               If _joins is Nothing then
                   _joins = New JoinsProxy()			
                   MyBase.Query.SetJoins(_joins)
               End If
		
               Return _joins
           End Get
    End Property
#End Region

#Region "Validação e Manutenção"
''' <summary>
''' Runs the required-field checks. The bare Throw rethrows while keeping the original stack, so
''' validation errors reach the caller unchanged.
''' </summary>
Private Sub ValidaDados(ByVal objFinalidadeInfo As FinalidadeInfo)

       Try

           ValidaDadosNotNull(objFinalidadeInfo)

       Catch ex As Exception

           Throw

       End Try

End Sub

   Private Sub ValidaDELETE(ByVal Num_fin As Int16)

   End Sub 
   ''' <summary>
   ''' Collects the name of every missing required field before failing, so one exception lists them
   ''' all. With Descr_fin Nothing and DataCad_fin at the midnight value, the list passed to
   ''' ExceptionValoresInvalidos is Descr_fin,DataCad_fin, with its trailing comma.
   ''' </summary>
   Private Sub ValidaDadosNotNull(ByVal objFinalidadeInfo As FinalidadeInfo)

       Dim strCamposPreenchidosIncorretamente As String = ""

       Try

           ' Only Nothing counts as missing here, so an empty string passes. Num_fin and
           ' AtInat_fin are value types and are not checked.
           If objFinalidadeInfo.Descr_fin Is Nothing Then
               strCamposPreenchidosIncorretamente += "Descr_fin,"
           End If

           If objFinalidadeInfo.UsrCad_fin Is Nothing Then
               strCamposPreenchidosIncorretamente += "UsrCad_fin,"
           End If

           ' DataCad_fin is flagged when it equals the date CDate yields for this midnight
           ' literal.
           If objFinalidadeInfo.DataCad_fin = CDate("#12:00:00 AM#") Then
               strCamposPreenchidosIncorretamente += "DataCad_fin,"
           End If

           If strCamposPreenchidosIncorretamente <> "" Then
               Throw New ExceptionValoresInvalidos("", strCamposPreenchidosIncorretamente)
           End If

       Catch ex As Exception

           Throw

       End Try

   End Sub

''' <summary>
''' Validates, then positions on a row and copies the five values into it. With rows loaded, a key
''' search that leaves the view at EOF adds a new row, and a search that finds a row leaves that row
''' current so it is overwritten. With no rows loaded, a new row is always added.
''' </summary>
Public Overloads Sub AddNew(ByVal objFinalidadeInfo As FinalidadeInfo)
       Try


           Call Me.ValidaDados(objFinalidadeInfo)


           If MyBase.RowCount <> 0 Then

	        MyBase.FindByPrimaryKey(objFinalidadeInfo)
	        If Me.DefaultView.EOF Then

                       MyBase.AddNew()

	        End If

           Else

                   MyBase.AddNew()

           End If

           ' The copy runs in every branch, through the typed properties, onto whatever row is
           ' current after the branch above.
           Num_fin = objFinalidadeInfo.Num_fin
           Descr_fin = objFinalidadeInfo.Descr_fin
           UsrCad_fin = objFinalidadeInfo.UsrCad_fin
           DataCad_fin = objFinalidadeInfo.DataCad_fin
           AtInat_fin = objFinalidadeInfo.AtInat_fin

       Catch ex As Exception

           Throw
       End Try

End Sub

''' <summary>
''' Validation runs first, so an object that fails ValidaDados never reaches the base Insert.
''' </summary>
Public Overloads Sub Insert(ByVal objFinalidadeInfo As FinalidadeInfo)
       Try


           Call Me.ValidaDados(objFinalidadeInfo)


           MyBase.Insert(objFinalidadeInfo)

       Catch ex As Exception

           Throw
       End Try

End Sub

''' <summary>
''' Same order as Insert: ValidaDados must pass before the base Alter receives the object.
''' </summary>
Public Overloads Sub Alter(ByVal objFinalidadeInfo As FinalidadeInfo)
       Try


           Call Me.ValidaDados(objFinalidadeInfo)


		MyBase.Alter(objFinalidadeInfo)

       Catch ex As Exception

           Throw
       End Try

   End Sub

   ''' <summary>
   ''' Builds a FinalidadeInfo holding only the key and delegates to the other overload, so
   ''' ValidaDELETE runs twice for one call.
   ''' </summary>
   Public Overloads Sub Delete(ByVal Num_fin As Int16)
       Try


           Call Me.ValidaDELETE(Num_fin)


           Dim objRemove As FinalidadeInfo
           objRemove = New FinalidadeInfo()
           objRemove.Num_fin = Num_fin

           Me.Delete(objRemove)

       Catch ex As Exception

           Throw
       End Try

End Sub
''' <summary>
''' Deletes through the base class first. Then, if rows are loaded, it saves the current position
''' and filter, finds the row by key, deletes and accepts it, and restores the position and filter.
''' </summary>
Public Overloads Sub Delete(ByVal objFinalidadeInfo As FinalidadeInfo)
       Dim objFinalidade As Finalidade
       objFinalidade = New Finalidade()

       Try


           Call Me.ValidaDELETE(objFinalidadeInfo.Num_fin)

           MyBase.Delete(objFinalidadeInfo)

           If MyBase.RowCount <> 0 Then

               MyBase.ArmazenarPosicaoEFiltro()

               Dim objFinalidadeParaRemover As FinalidadeInfo
               objFinalidadeParaRemover = New FinalidadeInfo()

               ' Only the key is copied to the search object, so the other fields of the argument
               ' do not affect which row is found.
               objFinalidadeParaRemover.Num_fin = objFinalidadeInfo.Num_fin

               MyBase.FindByPrimaryKey(objFinalidadeParaRemover)

               ' When the key is not among the loaded rows nothing is removed, but the saved
               ' position and filter are still restored.
               If Not Me.DefaultView.EOF Then

                   Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                   ' Both calls pass adAffectCurrent, limiting them to the row just found.
                   Me.AcceptChanges(AffectEnum.adAffectCurrent)

               End If

               MyBase.RestaurarPosicaoFiltro()

           End If

       Catch ex As Exception

           Throw
       End Try

End Sub

''' <summary>
''' Builds a snapshot of the current row as a new FinalidadeInfo, reading each value through the
''' typed properties.
''' </summary>
Public Function GetInfoData() As FinalidadeInfo

   Dim AFinalidadeInfo As FinalidadeInfo
       AFinalidadeInfo = New FinalidadeInfo()
       ' Fields are copied unless the view is at BOF or EOF, where there is no current row. In
       ' that case the returned FinalidadeInfo keeps its default values.
       If (Not Me.DefaultView.EOF) AndAlso (Not DefaultView.BOF) Then
       
		AFinalidadeInfo.Num_fin = Me.Num_fin
		AFinalidadeInfo.Descr_fin = Me.Descr_fin
		AFinalidadeInfo.UsrCad_fin = Me.UsrCad_fin
		AFinalidadeInfo.DataCad_fin = Me.DataCad_fin
		AFinalidadeInfo.AtInat_fin = Me.AtInat_fin

       End If

       Return AFinalidadeInfo

   End Function
#End Region

#Region "Overrides"     
''' <summary>
''' Only forwards to the base. AddNew(FinalidadeInfo) calls MyBase.AddNew directly, which in VB
''' skips this override and any override in a subclass.
''' </summary>
Public Overrides Sub AddNew()
MyBase.AddNew()
		End Sub 
#End Region


End Class
