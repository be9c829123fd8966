' Maps the ServItemManut table onto an ADO-backed SqlClientEntity. Rows are keyed by four integer
' columns and carry one double percentage column, and they reach the entity through LoadAll,
' LoadByPrimaryKey or a dynamic query. That query is assembled through the Where, Aggregate and
' Joins helpers, which all register their pieces on the entity's shared Query object. Typed and
' string-formatted properties read and write the current row, and AddNew, Insert, Alter and Delete
' move values between the entity and ServItemManutInfo objects. Insert and Alter hand the info
' object to the base class, and the base class obtains its SQL from the GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand overrides. The class is MustInherit, so callers work
' through a derived type such as ServItemManut.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices

Public MustInherit Class _ServItemManut
		Inherits SqlClientEntity
		
		Public Sub New() 
			' Every SQL statement and query registration in this class reads QuerySource, so this
			' table name must be set before any load or command is built.
			MyBase.QuerySource = "ServItemManut"
		End Sub
		
		Public  Overrides Sub AddNew() 
			MyBase.AddNew
		End Sub
					
		Public Function LoadAll() As Boolean
			' Loads every row of the table unfiltered and returns whatever LoadFromSql reports.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
		End Function
		
		''' <summary>
		''' The four arguments must be given in the same key order that GetPrimaryKeyFields returns,
		''' since each one is bound to the parameter of the same column.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey( CodPes_ServMnt As Integer,  NumItem_ServMnt As Integer,  NumMnt_ServMnt As Integer,  NumPat_ServMnt As Integer) As Boolean

			
            ' The dictionary pairs each ADO parameter with its value, and it serves both to
            ' declare the parameters in the SQL text and to bind them in LoadFromSql.
            Dim listParameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
            Dim derivedColumns As String = ""
			
            listParameters.Add(_ServItemManut.Parameters.CodPes_ServMnt, CodPes_ServMnt)
            listParameters.Add(_ServItemManut.Parameters.NumItem_ServMnt, NumItem_ServMnt)
            listParameters.Add(_ServItemManut.Parameters.NumMnt_ServMnt, NumMnt_ServMnt)
            listParameters.Add(_ServItemManut.Parameters.NumPat_ServMnt, NumPat_ServMnt)

			
            Dim strSQL As String 
            ' The SQL starts with the parameter declarations produced from the dictionary, and the
            ' SELECT is appended after them.
            strSQL = UAUADODBUtil.CriaDeclaracaoParametros(listParameters) 

			
            ' derivedColumns is still empty at this point, so the text ends with "WHERE " and the
            ' key predicate is supplied by the next step.
            strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + derivedColumns 

            derivedColumns = MyBase.GetWherePrimaryKey()
			
            ' The primary-key predicate is concatenated here, giving the declarations, then the
            ' SELECT ... WHERE, then the condition on the four key columns.
            Return MyBase.LoadFromSql(strSQL + derivedColumns, listParameters)
						
		End Function
		
		''' <summary>
		''' The instance is created on first call to ColumnNamesCOM and reused after that.
		''' </summary>
		Dim sqc As ServItemManutColumnNames
	    Public Function ColumnNamesCOM() As ServItemManutColumnNames
		
		    If sqc Is Nothing Then
			    sqc = New ServItemManutColumnNames()
		    End If
		    Return sqc
	    End Function	

		''' <summary>
		''' Each property passes its slot in this holder, together with the column name, to
		''' GetField.
		''' </summary>
		Private fields As new MyFields()

		private Class MyFields
    		Public Property CodPes_ServMnt As UAUADODB.Field 
			Public Property NumItem_ServMnt As UAUADODB.Field 
			Public Property NumMnt_ServMnt As UAUADODB.Field 
			Public Property NumPat_ServMnt As UAUADODB.Field 
			Public Property PorcentServ_ServMnt As UAUADODB.Field 
		End Class   

		''' <summary>
		''' Each property calls the parameter factory again on every read instead of caching a
		''' value, and the names carry an "@" prefix that later code strips to get column names.
		''' </summary>
		<ComVisible(False)>
		Public Class Parameters
		
			Public Shared ReadOnly Property CodPes_ServMnt As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodPes_ServMnt", SqlDbType.Int, 0)
				End Get
			End Property
		
			Public Shared ReadOnly Property NumItem_ServMnt As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumItem_ServMnt", SqlDbType.Int, 0)
				End Get
			End Property
		
			Public Shared ReadOnly Property NumMnt_ServMnt As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumMnt_ServMnt", SqlDbType.Int, 0)
				End Get
			End Property
		
			Public Shared ReadOnly Property NumPat_ServMnt As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumPat_ServMnt", SqlDbType.Int, 0)
				End Get
			End Property
		
			Public Shared ReadOnly Property PorcentServ_ServMnt As UAUADODB.Parameter
				Get
					' Unlike the integer keys, this parameter is created with an ADO double type
					' and two extra arguments, 18 and 6.
					Return UAUADODBUtil.CriaADODBAParameter("@PorcentServ_ServMnt", DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property
		End Class

		''' <summary>
		''' Returns the same strings as ColumnNames, but through instance properties on a COM class,
		''' because ColumnNames is hidden from COM.
		''' </summary>
		<ComClass()>
		Public Class ServItemManutColumnNames

			Public ReadOnly Property CodPes_ServMnt As String
				Get
					Return "CodPes_ServMnt"
				End Get
			End Property

			Public ReadOnly Property NumItem_ServMnt As String
				Get
					Return "NumItem_ServMnt"
				End Get
			End Property

			Public ReadOnly Property NumMnt_ServMnt As String
				Get
					Return "NumMnt_ServMnt"
				End Get
			End Property

			Public ReadOnly Property NumPat_ServMnt As String
				Get
					Return "NumPat_ServMnt"
				End Get
			End Property

			Public ReadOnly Property PorcentServ_ServMnt As String
				Get
					Return "PorcentServ_ServMnt"
				End Get
			End Property
		End Class

		''' <summary>
		''' These constants are the single source of column names for the primary-key list and for
		''' every Where, Aggregate and Join parameter built below.
		''' </summary>
		<ComVisible(False)>
		Public Class ColumnNames
			Public Const CodPes_ServMnt As String = "CodPes_ServMnt"
			Public Const NumItem_ServMnt As String = "NumItem_ServMnt"
			Public Const NumMnt_ServMnt As String = "NumMnt_ServMnt"
			Public Const NumPat_ServMnt As String = "NumPat_ServMnt"
			Public Const PorcentServ_ServMnt As String = "PorcentServ_ServMnt"
		End Class

		#Region "Properties"
        Public Overridable Property CodPes_ServMnt As Integer
            Get
                ' Typed accessors go through the base GetInteger and SetInteger on the current
                ' row, so the value always belongs to whichever row the cursor is on.
                Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_ServMnt, "CodPes_ServMnt"))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(fields.CodPes_ServMnt, "CodPes_ServMnt"), value)
            End Set
        End Property

        Public Overridable Property NumItem_ServMnt As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumItem_ServMnt, "NumItem_ServMnt"))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(fields.NumItem_ServMnt, "NumItem_ServMnt"), value)
            End Set
        End Property

        Public Overridable Property NumMnt_ServMnt As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumMnt_ServMnt, "NumMnt_ServMnt"))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(fields.NumMnt_ServMnt, "NumMnt_ServMnt"), value)
            End Set
        End Property

        Public Overridable Property NumPat_ServMnt As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumPat_ServMnt, "NumPat_ServMnt"))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(fields.NumPat_ServMnt, "NumPat_ServMnt"), value)
            End Set
        End Property

        Public Overridable Property PorcentServ_ServMnt As Double
            Get
                ' This is the only non-key column, and it is the only one that AddNew and
                ' GetInfoData check for null before copying.
                Return MyBase.GetDouble(MyBase.GetField(fields.PorcentServ_ServMnt, "PorcentServ_ServMnt"))
            End Get
            Set
                MyBase.SetDouble(MyBase.GetField(fields.PorcentServ_ServMnt, "PorcentServ_ServMnt"), value)
            End Set
        End Property


		''' <summary>
		''' The string-formatted variants map a database null to an empty string and back, so ""
		''' clears the column instead of being parsed.
		''' </summary>
		Public Overridable Property s_CodPes_ServMnt As String
		Get
				If MyBase.IsColumnNull("CodPes_ServMnt") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_ServMnt, "CodPes_ServMnt"))
				End If
			End Get
			Set(value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull("CodPes_ServMnt")
				Else
					' A non-empty value is converted by SetIntegerAsString and then stored through
					' the typed property, so it goes through the same path as an integer
					' assignment.
					Me.CodPes_ServMnt = MyBase.SetIntegerAsString(value)
				End If	
			End Set
		End Property

		Public Overridable Property s_NumItem_ServMnt As String
		Get
				If MyBase.IsColumnNull("NumItem_ServMnt") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumItem_ServMnt, "NumItem_ServMnt"))
				End If
			End Get
			Set(value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull("NumItem_ServMnt")
				Else
					Me.NumItem_ServMnt = MyBase.SetIntegerAsString(value)
				End If	
			End Set
		End Property

		Public Overridable Property s_NumMnt_ServMnt As String
		Get
				If MyBase.IsColumnNull("NumMnt_ServMnt") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMnt_ServMnt, "NumMnt_ServMnt"))
				End If
			End Get
			Set(value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull("NumMnt_ServMnt")
				Else
					Me.NumMnt_ServMnt = MyBase.SetIntegerAsString(value)
				End If	
			End Set
		End Property

		Public Overridable Property s_NumPat_ServMnt As String
		Get
				If MyBase.IsColumnNull("NumPat_ServMnt") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPat_ServMnt, "NumPat_ServMnt"))
				End If
			End Get
			Set(value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull("NumPat_ServMnt")
				Else
					Me.NumPat_ServMnt = MyBase.SetIntegerAsString(value)
				End If	
			End Set
		End Property

		Public Overridable Property s_PorcentServ_ServMnt As String
		Get
				If MyBase.IsColumnNull("PorcentServ_ServMnt") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcentServ_ServMnt, "PorcentServ_ServMnt"))
				End If
			End Get
			Set(value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull("PorcentServ_ServMnt")
				Else
					' For example, assigning "" to this property sets PorcentServ_ServMnt to null,
					' while any other string is converted by SetDoubleAsString and written as a
					' double.
					Me.PorcentServ_ServMnt = MyBase.SetDoubleAsString(value)
				End If	
			End Set
		End Property


		#End Region	

		#Region "Where Clause"
		Private _whereClause as WhereClause = Nothing
    
		''' <summary>
		''' Each entity creates one WhereClause on first access, and the same instance is returned
		''' on later reads.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = new WhereClause(Me)
				End If
				Return _whereClause
			End Get
		End Property
		
		''' <summary>
		''' Each named property registers an equality condition for its column on the entity's Query
		''' the first time it is read, then returns that same cached parameter on later reads.
		''' Because of this, a column enters the filter only once until WhereClauseReset.
		''' </summary>
		<ComVisible(False)>
		Public Class WhereClause
	
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			''' <summary>
			''' Reading a column through TearOff directly skips the cache, so every read adds one
			''' more WhereParameter. This lets a caller put more than one condition on the same
			''' column.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If
	
					Return _tearOff
				End Get
			End Property
	
			Private _CodPes_ServMnt_W As WhereParameter = Nothing
			Public ReadOnly Property CodPes_ServMnt() As WhereParameter
				Get
					If _CodPes_ServMnt_W Is Nothing Then
						' This property is lazy: only the first read goes through TearOff and adds
						' a condition to the query.
						_CodPes_ServMnt_W = TearOff.CodPes_ServMnt
					End If
					Return _CodPes_ServMnt_W
				End Get
			End Property
		
			Private _NumItem_ServMnt_W As WhereParameter = Nothing
			Public ReadOnly Property NumItem_ServMnt() As WhereParameter
				Get
					If _NumItem_ServMnt_W Is Nothing Then
						_NumItem_ServMnt_W = TearOff.NumItem_ServMnt
					End If
					Return _NumItem_ServMnt_W
				End Get
			End Property
		
			Private _NumMnt_ServMnt_W As WhereParameter = Nothing
			Public ReadOnly Property NumMnt_ServMnt() As WhereParameter
				Get
					If _NumMnt_ServMnt_W Is Nothing Then
						_NumMnt_ServMnt_W = TearOff.NumMnt_ServMnt
					End If
					Return _NumMnt_ServMnt_W
				End Get
			End Property
		
			Private _NumPat_ServMnt_W As WhereParameter = Nothing
			Public ReadOnly Property NumPat_ServMnt() As WhereParameter
				Get
					If _NumPat_ServMnt_W Is Nothing Then
						_NumPat_ServMnt_W = TearOff.NumPat_ServMnt
					End If
					Return _NumPat_ServMnt_W
				End Get
			End Property
		
			Private _PorcentServ_ServMnt_W As WhereParameter = Nothing
			Public ReadOnly Property PorcentServ_ServMnt() As WhereParameter
				Get
					If _PorcentServ_ServMnt_W Is Nothing Then
						_PorcentServ_ServMnt_W = TearOff.PorcentServ_ServMnt
					End If
					Return _PorcentServ_ServMnt_W
				End Get
			End Property
		
			''' <summary>
			''' The cached parameters and the query's where list are both cleared. If only the cache
			''' were cleared, old conditions would stay in the query. If only the query were
			''' flushed, reading a cached property would hand back a parameter that is no longer
			''' registered.
			''' </summary>
			Public Sub WhereClauseReset()
			
				_CodPes_ServMnt_W = Nothing
				_NumItem_ServMnt_W = Nothing
				_NumMnt_ServMnt_W = Nothing
				_NumPat_ServMnt_W = Nothing
				_PorcentServ_ServMnt_W = Nothing
					Me._entity.Query.FlushWhereParameters()
			
			End Sub
		
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
	
			<ComVisible(False)>
			Public Class TearOffWhereParameter
		
	
				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
			
				Public ReadOnly Property CodPes_ServMnt() As WhereParameter
					Get
						' Each column condition uses the Equal operand, and its ADO parameter
						' comes from the Parameters class.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_ServMnt, Parameters.CodPes_ServMnt, WhereParameter.Operand.Equal)
						' The condition is registered under the entity's QuerySource, which ties
						' it to the ServItemManut table in the query.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumItem_ServMnt() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumItem_ServMnt, Parameters.NumItem_ServMnt, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumMnt_ServMnt() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMnt_ServMnt, Parameters.NumMnt_ServMnt, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumPat_ServMnt() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPat_ServMnt, Parameters.NumPat_ServMnt, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PorcentServ_ServMnt() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentServ_ServMnt, Parameters.PorcentServ_ServMnt, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class
		End Class	
		#End Region	

		#Region "Aggregate Clause"
		Private _aggregateClause as AggregateClause = Nothing
    
		''' <summary>
		''' Built on first access in the same way as Where, but it feeds the aggregate list of the
		''' query instead of the filter.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = new AggregateClause(Me)
				End If
				
				Return _aggregateClause
			End Get
		End Property
		
		''' <summary>
		''' Mirrors WhereClause. A named property adds an aggregate parameter for its column on
		''' first read only, while TearOff adds a new one on every read.
		''' </summary>
		<ComVisible(False)>
		Public Class AggregateClause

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

			Private _CodPes_ServMnt_W As AggregateParameter = Nothing
			Public ReadOnly Property CodPes_ServMnt() As AggregateParameter
				Get
					If _CodPes_ServMnt_W Is Nothing Then
						_CodPes_ServMnt_W = TearOff.CodPes_ServMnt
					End If
					Return _CodPes_ServMnt_W
				End Get
			End Property

			Private _NumItem_ServMnt_W As AggregateParameter = Nothing
			Public ReadOnly Property NumItem_ServMnt() As AggregateParameter
				Get
					If _NumItem_ServMnt_W Is Nothing Then
						_NumItem_ServMnt_W = TearOff.NumItem_ServMnt
					End If
					Return _NumItem_ServMnt_W
				End Get
			End Property

			Private _NumMnt_ServMnt_W As AggregateParameter = Nothing
			Public ReadOnly Property NumMnt_ServMnt() As AggregateParameter
				Get
					If _NumMnt_ServMnt_W Is Nothing Then
						_NumMnt_ServMnt_W = TearOff.NumMnt_ServMnt
					End If
					Return _NumMnt_ServMnt_W
				End Get
			End Property

			Private _NumPat_ServMnt_W As AggregateParameter = Nothing
			Public ReadOnly Property NumPat_ServMnt() As AggregateParameter
				Get
					If _NumPat_ServMnt_W Is Nothing Then
						_NumPat_ServMnt_W = TearOff.NumPat_ServMnt
					End If
					Return _NumPat_ServMnt_W
				End Get
			End Property

			Private _PorcentServ_ServMnt_W As AggregateParameter = Nothing
			Public ReadOnly Property PorcentServ_ServMnt() As AggregateParameter
				Get
					If _PorcentServ_ServMnt_W Is Nothing Then
						_PorcentServ_ServMnt_W = TearOff.PorcentServ_ServMnt
					End If
					Return _PorcentServ_ServMnt_W
				End Get
			End Property

			''' <summary>
			''' Clears the cached parameters and flushes the query's aggregate list together, so
			''' later reads register again.
			''' </summary>
			Public Sub AggregateClauseReset()

			 	_CodPes_ServMnt_W = Nothing
			 	_NumItem_ServMnt_W = Nothing
			 	_NumMnt_ServMnt_W = Nothing
			 	_NumPat_ServMnt_W = Nothing
			 	_PorcentServ_ServMnt_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
		
			Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter
	
			<ComVisible(False)>
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
			
				Public ReadOnly Property CodPes_ServMnt() As AggregateParameter
					Get
						' Unlike a where parameter, this one takes no operand and is added without
						' a table name.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_ServMnt, Parameters.CodPes_ServMnt)
						Me._clause._entity.Query.AddAggregateParameter(where)			
						Return where
					End Get
				End Property

				Public ReadOnly Property NumItem_ServMnt() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumItem_ServMnt, Parameters.NumItem_ServMnt)
						Me._clause._entity.Query.AddAggregateParameter(where)			
						Return where
					End Get
				End Property

				Public ReadOnly Property NumMnt_ServMnt() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMnt_ServMnt, Parameters.NumMnt_ServMnt)
						Me._clause._entity.Query.AddAggregateParameter(where)			
						Return where
					End Get
				End Property

				Public ReadOnly Property NumPat_ServMnt() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPat_ServMnt, Parameters.NumPat_ServMnt)
						Me._clause._entity.Query.AddAggregateParameter(where)			
						Return where
					End Get
				End Property

				Public ReadOnly Property PorcentServ_ServMnt() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentServ_ServMnt, Parameters.PorcentServ_ServMnt)
						Me._clause._entity.Query.AddAggregateParameter(where)			
						Return where
					End Get
				End Property


				Private _clause as AggregateClause
			End Class
		End Class	
		#End Region	



		''' <summary>
		''' The statement has one bracketed column and one "?" placeholder per parameter, in the
		''' order CreateParameters appends them. The column name is the parameter name with "@"
		''' removed. For example, the five parameters give INSERT INTO [ServItemManut]
		''' ([CodPes_ServMnt],...,[PorcentServ_ServMnt]) VALUES (?,?,?,?,?).
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
			Dim cmd As UAUADODB.Command = new UAUADODB.Command()
			Dim strSQL As New System.Text.StringBuilder()
			Dim strValueSQL As New System.Text.StringBuilder()
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			Me.CreateParameters(cmd)
			
			Dim p As UAUADODB.Parameter
			For Each p In cmd.Parameters
			
				strSQL.Append("[" + p.Name.Replace("@","") + "]" + ",")
				strValueSQL.Append("?" + ",")
			
			Next
			
			' ToString(0, Length - 1) drops the trailing comma that the loop leaves after the last
			' column and after the last placeholder.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + " ", Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1), strValueSQL.ToString(0, strValueSQL.Length - 1))
			
			Return cmd
		End Function	
	
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

            Dim cmd As UAUADODB.Command = new UAUADODB.Command()
      
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			Me.CreateParameters(cmd)
			 
			' The update text is built by the base class from the same five parameters that the
			' insert uses.
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
				
			Return cmd
		End Function	
		
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    
			Dim cmdWhere As New System.Text.StringBuilder()
    
            Dim cmd as UAUADODB.Command = new UAUADODB.Command()
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            ' Only the four key parameters are appended, in the same order that
            ' GetPrimaryKeyFields lists the key columns.
            cmd.Parameters.Append(_ServItemManut.Parameters.CodPes_ServMnt)
            cmd.Parameters.Append(_ServItemManut.Parameters.NumItem_ServMnt)
            cmd.Parameters.Append(_ServItemManut.Parameters.NumMnt_ServMnt)
            cmd.Parameters.Append(_ServItemManut.Parameters.NumPat_ServMnt)

 	        ' The command text starts with the parameter declarations, and the DELETE with the
 	        ' primary-key predicate from the base class is appended after them.
 	        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
            cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
  
			Return cmd
			
		End Function	

		''' <summary>
		''' Appends all five column parameters. Both the insert and update commands use this shared
		''' list, so a new column must be added here to reach either statement.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
    
            cmd.Parameters.Append(_ServItemManut.Parameters.CodPes_ServMnt)
            cmd.Parameters.Append(_ServItemManut.Parameters.NumItem_ServMnt)
            cmd.Parameters.Append(_ServItemManut.Parameters.NumMnt_ServMnt)
            cmd.Parameters.Append(_ServItemManut.Parameters.NumPat_ServMnt)
            cmd.Parameters.Append(_ServItemManut.Parameters.PorcentServ_ServMnt)


		End Sub


	    ''' <summary>
	    ''' The base class builds its key predicates from these four columns, for example in
	    ''' GetWherePrimaryKey as used by LoadByPrimaryKey and GetDeleteCommand.
	    ''' </summary>
	    Protected Overrides Function GetPrimaryKeyFields() As String()

	        Return New String() { ColumnNames.CodPes_ServMnt ,  ColumnNames.NumItem_ServMnt ,  ColumnNames.NumMnt_ServMnt ,  ColumnNames.NumPat_ServMnt   }

	    End Function					

	    ''' <summary>
	    ''' Moves the cursor by rewinding and stepping forward. For example, with 3 rows and index
	    ''' 2, the cursor rewinds and then moves twice, landing on the third row.
	    ''' </summary>
	    Public Sub Item(Index As Integer)

        	Dim i as Integer

        	' An index at or past RowCount leaves the cursor on the last row. For example, with 3
        	' rows and index 5, the cursor rewinds and then moves 2 times.
        	If Index >= Me.RowCount then
            	Me.Rewind
            	for i = 0 to Me.RowCount -2
                	Me.MoveNext
            	Next
            	Exit sub
        	End If

        	' Zero and any negative index both leave the cursor on the first row.
        	If Index <= 0 then
            	Me.Rewind
            	Exit sub
        	End If

        	Me.Rewind
        	for i = 0 to Index -1
            	Me.MoveNext
        	Next

		End Sub
		
		Private _joins as JoinsProxy = Nothing
    
		''' <summary>
		''' The proxy is created and registered with the query on first access only, so every join
		''' that is added ends up in that one registered list.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = new JoinsProxy()
					query.SetJoins(_joins)
				End If
	
				Return _joins
			End Get
		End Property
	
		<ComVisible(False)>
		Public Class JoinsProxy
			inherits DynamicQuery.ListJoinsParameter
	
			''' <summary>
			''' Returns Nothing for an unknown alias. Each call wraps the stored JoinParameter in a
			''' new JoinClause, so the per-column caches in one JoinClause are not shared with a
			''' JoinClause from another call.
			''' </summary>
			Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					If MyBase.Contains(JoinedAlias) then
						return new JoinClause( MyBase.Item(JoinedAlias)  )
					Else
						Return Nothing
					End If
				End Get
			End Property
			
		End Class
	       
    
		<ComVisible(False)>
		Public Class JoinClause
	

			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub
			
			''' <summary>
			''' Built on first access around the same JoinParameter that this JoinClause wraps.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					if _tearOff is Nothing then
							_tearOff = new TearOffJoinParameter(_joinparameter)
					end if
	
					return _tearOff
				End Get
			End Property
	
			Public Sub AddResultColumn(ByVal ColumnName As String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
			
			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
			
			''' <summary>
			''' The underlying condition dictionary and the cached column properties are cleared
			''' together, so the next read of a column property adds its condition again.
			''' </summary>
			Protected Sub ClearJoinConditions()
				_joinparameter.JoinConditions.Clear()
				_CodPes_ServMnt_J = Nothing
				_NumItem_ServMnt_J = Nothing
				_NumMnt_ServMnt_J = Nothing
				_NumPat_ServMnt_J = Nothing
				_PorcentServ_ServMnt_J = Nothing
			End Sub
			
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim jc As JoinCondition
				Dim key As String
				If FromJoinClause Is Nothing Then
					key = ColumnParameter.Name.Replace("@","")
				Else
					key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
				End If
				If _joinparameter.JoinConditions.ContainsKey(key) Then
					jc = _joinparameter.JoinConditions(key)
				Else
					' New conditions start with an empty string, False and two Nothing arguments,
					' whereas the column properties below pass "ServItemManut" as the last
					' argument.
					jc = new JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(jc)
				End If
				Return jc
			End Function
    
			Private _CodPes_ServMnt_J As JoinCondition = Nothing
			''' <summary>
			''' Cached after the first read, which goes through TearOff and either finds or adds the
			''' condition keyed by the plain column name.
			''' </summary>
			Public ReadOnly Property CodPes_ServMnt() As JoinCondition
				Get
					If _CodPes_ServMnt_J Is Nothing Then
						_CodPes_ServMnt_J = TearOff.CodPes_ServMnt
					End If
					Return _CodPes_ServMnt_J
				End Get
			End Property

			Private _NumItem_ServMnt_J As JoinCondition = Nothing
			Public ReadOnly Property NumItem_ServMnt() As JoinCondition
				Get
					If _NumItem_ServMnt_J Is Nothing Then
						_NumItem_ServMnt_J = TearOff.NumItem_ServMnt
					End If
					Return _NumItem_ServMnt_J
				End Get
			End Property

			Private _NumMnt_ServMnt_J As JoinCondition = Nothing
			Public ReadOnly Property NumMnt_ServMnt() As JoinCondition
				Get
					If _NumMnt_ServMnt_J Is Nothing Then
						_NumMnt_ServMnt_J = TearOff.NumMnt_ServMnt
					End If
					Return _NumMnt_ServMnt_J
				End Get
			End Property

			Private _NumPat_ServMnt_J As JoinCondition = Nothing
			Public ReadOnly Property NumPat_ServMnt() As JoinCondition
				Get
					If _NumPat_ServMnt_J Is Nothing Then
						_NumPat_ServMnt_J = TearOff.NumPat_ServMnt
					End If
					Return _NumPat_ServMnt_J
				End Get
			End Property

			Private _PorcentServ_ServMnt_J As JoinCondition = Nothing
			Public ReadOnly Property PorcentServ_ServMnt() As JoinCondition
				Get
					If _PorcentServ_ServMnt_J Is Nothing Then
						_PorcentServ_ServMnt_J = TearOff.PorcentServ_ServMnt
					End If
					Return _PorcentServ_ServMnt_J
				End Get
			End Property

			Private _joinparameter As JoinParameter
			Private _tearOff As TearOffJoinParameter
	
			''' <summary>
			''' Each property looks up its condition by the plain column name and adds it only when
			''' it is missing, so reading a property again never creates a second condition for that
			''' column.
			''' </summary>
			<ComVisible(False)>
			Public Class TearOffJoinParameter
		
				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
		
			
				Public ReadOnly Property CodPes_ServMnt() As JoinCondition
					Get
						Dim jc As JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_ServMnt) Then
							jc = _clause.JoinConditions(ColumnNames.CodPes_ServMnt)
						Else
							' The new condition uses the Equal operand and names ServItemManut as
							' its last constructor argument.
							jc = new JoinCondition(ColumnNames.CodPes_ServMnt, Parameters.CodPes_ServMnt, "", WhereParameter.Operand.Equal, False, Nothing, "ServItemManut")
							_clause.AddJoinCondition(jc)
						End If
						Return jc
					End Get
				End Property

				Public ReadOnly Property NumItem_ServMnt() As JoinCondition
					Get
						Dim jc As JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumItem_ServMnt) Then
							jc = _clause.JoinConditions(ColumnNames.NumItem_ServMnt)
						Else
							jc = new JoinCondition(ColumnNames.NumItem_ServMnt, Parameters.NumItem_ServMnt, "", WhereParameter.Operand.Equal, False, Nothing, "ServItemManut")
							_clause.AddJoinCondition(jc)
						End If
						Return jc
					End Get
				End Property

				Public ReadOnly Property NumMnt_ServMnt() As JoinCondition
					Get
						Dim jc As JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumMnt_ServMnt) Then
							jc = _clause.JoinConditions(ColumnNames.NumMnt_ServMnt)
						Else
							jc = new JoinCondition(ColumnNames.NumMnt_ServMnt, Parameters.NumMnt_ServMnt, "", WhereParameter.Operand.Equal, False, Nothing, "ServItemManut")
							_clause.AddJoinCondition(jc)
						End If
						Return jc
					End Get
				End Property

				Public ReadOnly Property NumPat_ServMnt() As JoinCondition
					Get
						Dim jc As JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumPat_ServMnt) Then
							jc = _clause.JoinConditions(ColumnNames.NumPat_ServMnt)
						Else
							jc = new JoinCondition(ColumnNames.NumPat_ServMnt, Parameters.NumPat_ServMnt, "", WhereParameter.Operand.Equal, False, Nothing, "ServItemManut")
							_clause.AddJoinCondition(jc)
						End If
						Return jc
					End Get
				End Property

				Public ReadOnly Property PorcentServ_ServMnt() As JoinCondition
					Get
						Dim jc As JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.PorcentServ_ServMnt) Then
							jc = _clause.JoinConditions(ColumnNames.PorcentServ_ServMnt)
						Else
							jc = new JoinCondition(ColumnNames.PorcentServ_ServMnt, Parameters.PorcentServ_ServMnt, "", WhereParameter.Operand.Equal, False, Nothing, "ServItemManut")
							_clause.AddJoinCondition(jc)
						End If
						Return jc
					End Get
				End Property


				Private _clause as JoinParameter
			End Class
		End Class	
	
		''' <summary>
		''' Any exception from the null check is rethrown unchanged, so callers see the original
		''' error.
		''' </summary>
		Private Sub ValidaDados(ByVal objServItemManutInfo As ServItemManutInfo)
		
			Try
			
		        ValidaDadosNotNull(objServItemManutInfo)
        
		    Catch ex As Exception

				Throw
    
			End Try
			
		End Sub
		
		Private Sub ValidaDELETE(ByVal CodPes_ServMnt As Integer,  ByVal NumItem_ServMnt As Integer,  ByVal NumMnt_ServMnt As Integer,  ByVal NumPat_ServMnt As Integer)

		End Sub

	    
		Private Sub ValidaDadosNotNull(ByVal objServItemManutInfo As ServItemManutInfo)
		
			Dim msgBuilder As String = ""
		    Try
			 	If msgBuilder <> "" Then
					Throw New ExceptionValoresInvalidos("", msgBuilder)
				End If
			 
		    Catch ex As Exception

				Throw
    
			End Try

	   End Sub
		
		''' <summary>
		''' When rows are already loaded, the row with the same key is searched for first. If it is
		''' found, the values below overwrite that row instead of adding a duplicate. For example,
		''' with two rows loaded and one of them matching the key, no row is added and that existing
		''' row is updated in place.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objServItemManutInfo As ServItemManutInfo)
	    
			Try
	
				ValidaDados(objServItemManutInfo)
				
				If Me.RowCount <> 0 then
					Me.FindByPrimaryKey(objServItemManutInfo)
					' EOF after the search means no loaded row has this key, so a new row is
					' appended and becomes the current row.
					If Me.DefaultView.EOF() Then 
				    	MyBase.AddNew()	
					End If
				Else
					' With no rows loaded there is nothing to search, so a new row is always
					' added.
					MyBase.AddNew()
				End If    
	
				' The key columns are written into whichever row is current, either the row found
				' by the search or the newly added one.
				Me.CodPes_ServMnt = objServItemManutInfo.CodPes_ServMnt							
				Me.NumItem_ServMnt = objServItemManutInfo.NumItem_ServMnt							
				Me.NumMnt_ServMnt = objServItemManutInfo.NumMnt_ServMnt							
				Me.NumPat_ServMnt = objServItemManutInfo.NumPat_ServMnt							
				' A null percentage on the info object is copied as a database null instead of
				' being read as a number.
				If objServItemManutInfo.IsColumnNull(objServItemManutInfo.ColumnNames().PorcentServ_ServMnt) Then
					MyBase.SetColumnNull(objServItemManutInfo.ColumnNames().PorcentServ_ServMnt)
				Else
					Me.PorcentServ_ServMnt = objServItemManutInfo.PorcentServ_ServMnt
				End If
	
			Catch ex As Exception

				Throw
    
			End Try
	
		End Sub
	
		''' <summary>
		''' Validates the data, then passes the whole info object to the base Insert, which uses
		''' this class's GetInsertCommand.
		''' </summary>
		Public Sub Insert(ByVal objServItemManutInfo As ServItemManutInfo)
	
			Try
	
				ValidaDados(objServItemManutInfo)
	
				MyBase.Insert(objServItemManutInfo)

			Catch ex As Exception

				Throw
    
			End Try

		End Sub
	
		''' <summary>
		''' Follows the same path as Insert, but the base Alter is used, and that path gets its SQL
		''' from GetUpdateCommand.
		''' </summary>
		Public Sub Alter(ByVal objServItemManutInfo As ServItemManutInfo)
	
			Try

				ValidaDados(objServItemManutInfo)
		
				MyBase.Alter(objServItemManutInfo)
	
			Catch ex As Exception

				Throw
    
			End Try
	
		End Sub
	
		''' <summary>
		''' Deleta um registro na tabela ServItemManut
		''' </summary>
		Public Sub Delete(ByVal CodPes_ServMnt As Integer,  ByVal NumItem_ServMnt As Integer,  ByVal NumMnt_ServMnt As Integer,  ByVal NumPat_ServMnt As Integer)

			Try
	
				ValidaDELETE(CodPes_ServMnt, NumItem_ServMnt, NumMnt_ServMnt, NumPat_ServMnt)

				' Only the four key columns are filled in, which is all the other Delete overload
				' reads before it calls the base class.
				Dim objServItemManutInfo as New ServItemManutInfo()
				objServItemManutInfo.CodPes_ServMnt = CodPes_ServMnt
				objServItemManutInfo.NumItem_ServMnt = NumItem_ServMnt
				objServItemManutInfo.NumMnt_ServMnt = NumMnt_ServMnt
				objServItemManutInfo.NumPat_ServMnt = NumPat_ServMnt
	
				Me.Delete(objServItemManutInfo)

			Catch ex As Exception

				Throw
    
			End Try

		End Sub
	
		''' <summary>
		''' Deleta um registro na tabela ServItemManut
		''' </summary>
		Public Sub Delete(ByVal objServItemManutInfo As ServItemManutInfo)
	
			Dim objServItemManut as New ServItemManut()
	
			Try

				ValidaDELETE(objServItemManutInfo.CodPes_ServMnt, objServItemManutInfo.NumItem_ServMnt, objServItemManutInfo.NumMnt_ServMnt, objServItemManutInfo.NumPat_ServMnt)

				' Deletes the row in the database first. The local copy is adjusted afterwards
				' only when rows are loaded.
				MyBase.Delete(objServItemManutInfo)
				
				If Me.RowCount <> 0 then

					' Saves the cursor position and filter before the search, because
					' FindByPrimaryKey moves DefaultView, as the EOF check after it shows.
					Me.ArmazenarPosicaoEFiltro()
					
					' A separate info object holding only the key columns is used as the search
					' criterion.
					Dim objServItemManutInfoAux As New ServItemManutInfo()
					
		            objServItemManutInfoAux.CodPes_ServMnt = objServItemManutInfo.CodPes_ServMnt
		            objServItemManutInfoAux.NumItem_ServMnt = objServItemManutInfo.NumItem_ServMnt
		            objServItemManutInfoAux.NumMnt_ServMnt = objServItemManutInfo.NumMnt_ServMnt
		            objServItemManutInfoAux.NumPat_ServMnt = objServItemManutInfo.NumPat_ServMnt
	
					Me.FindByPrimaryKey(objServItemManutInfoAux)
					
				    If Not Me.DefaultView.EOF Then
				        ' Deletes the matching local row and accepts that change, so the loaded
				        ' recordset matches the database after the row is removed there.
				        Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
			            Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
	
				    End If
				    
				    ' Restores the position and filter saved before the search, whether or not a
				    ' local row was found.
				    Me.RestaurarPosicaoFiltro()

				End If

			Catch ex As Exception

				Throw
    
			End Try

		End Sub
	
		''' <summary>
		''' Retorna um objeto preenchido com os dados contidos na tabela ServItemManut
		''' </summary>
		''' <returns> Um objeto (ServItemManutInfo) com os dados carregados </returns>
		Public Function GetInfoData()  As ServItemManutInfo

			
			Dim objServItemManutInfo As New ServItemManutInfo()
			
			' This is false when EOF or BOF is set, which means no row is current. In that case a
			' blank info object is returned.
			If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			    objServItemManutInfo.CodPes_ServMnt = Me.CodPes_ServMnt 
			    objServItemManutInfo.NumItem_ServMnt = Me.NumItem_ServMnt 
			    objServItemManutInfo.NumMnt_ServMnt = Me.NumMnt_ServMnt 
			    objServItemManutInfo.NumPat_ServMnt = Me.NumPat_ServMnt 
			    ' A null percentage is not copied, so the info object keeps its own default for
			    ' that field.
			    If Not MyBase.IsColumnNull("PorcentServ_ServMnt") Then
			        objServItemManutInfo.PorcentServ_ServMnt = Me.PorcentServ_ServMnt 
			    End If
			End If    
	    
	        Return objServItemManutInfo
	
		End Function					
	End Class
