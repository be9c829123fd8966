' Data-access entity for the Relacionamento table, built on SqlClientEntity and ADO command
' objects. It loads rows either all at once or by key. It exposes typed and string-form accessors
' over the current row. It builds insert, update and delete commands whose parameter order comes
' from CreateParameters. Nested clause classes add where, aggregate and join entries to the
' entity's Query, and each caches its per-column object until reset. The business methods check a
' RelacionamentoInfo before inserting, altering or writing it into the recordset, and Delete
' removes a row from both the database and the loaded rows.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports System.Collections.Specialized


Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SQLClient
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB


	''' <summary>
	''' Encapsulates the 'Relacionamento' table
	''' </summary>

Public MustInherit Class _Relacionamento
	Inherits SqlClientEntity

		''' <summary>
		''' Every SQL string and every where registration in this class reads QuerySource. LoadAll,
		''' LoadByPrimaryKey and the insert, update and delete commands therefore all target the
		''' table named here.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "Relacionamento"
		End Sub

        ''' <summary>
        ''' Passes straight to the base. The AddNew overload that takes a RelacionamentoInfo calls
        ''' MyBase.AddNew directly, so it never goes through this override.
        ''' </summary>
        Public Overrides Sub AddNew()
            MyBase.AddNew()
        End Sub

		''' <summary>
		''' Loads every row and column of the table. paramList stays Nothing because the statement
		''' has no placeholders.
		''' </summary>
		Public Function LoadAll() As Boolean
            Dim paramList As ListDictionary = Nothing
			
   
            Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)

        End Function

		''' <summary>
		''' Builds a parameter-declaration prefix from the single key value, then a SELECT whose
		''' WHERE text is finished by the base's primary-key predicate. The query therefore returns
		''' the rows matching Num_rlc.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Num_rlc As Integer) As Boolean

                        Dim paramList As ListDictionary  = New ListDictionary()

            Dim sqlAux As String = ""

			paramList.Add(_Relacionamento.Parameters.Num_rlc, Num_rlc)

			Dim queryReturn As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)			

            ' sqlAux is still empty here, so the string ends in "WHERE ". The key predicate is
            ' fetched on the next line and appended only in the LoadFromSql call.
            queryReturn += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlAux

			sqlAux = MyBase.GetWherePrimaryKey()

            ' The final text is the declaration prefix, then SELECT ... WHERE, then the predicate
            ' from GetWherePrimaryKey.
            Return MyBase.LoadFromSql(queryReturn + sqlAux, paramList, UAUADODB.CommandTypeEnum.adCmdText)

        End Function
		
''' <summary>
''' Gives out one RelacionamentoColumnNames per entity. It is created on the first call and kept in
''' aph, so later calls return the same object.
''' </summary>
Public Function ColumnNamesCOM() As RelacionamentoColumnNames
 If aph Is Nothing Then
            aph = New RelacionamentoColumnNames
    End If
    Return aph
End Function

        ''' <summary>
        ''' The typed accessors find their column through GetField, passing both the MyFields slot
        ''' and the column name, and then read or write through the base's typed helpers. All six
        ''' typed properties follow this pattern.
        ''' </summary>
        Public Overridable Property Num_rlc() As Integer
            Get
                Return MyBase.GetInteger(Me.GetField(fields.Num_rlc, "Num_rlc"))
            End Get
            Set(ByVal value As Integer)
                MyBase.SetInteger(Me.GetField(fields.Num_rlc, "Num_rlc"), value)
            End Set
        End Property

        Public Overridable Property Descr_rlc() As String
            Get
                Return MyBase.GetString(Me.GetField(fields.Descr_rlc, "Descr_rlc"))
            End Get
            Set(ByVal value As String)
                MyBase.SetString(Me.GetField(fields.Descr_rlc, "Descr_rlc"), value)
            End Set
        End Property

        Public Overridable Property Tempo_rlc() As Integer
            Get
                Return MyBase.GetInteger(Me.GetField(fields.Tempo_rlc, "Tempo_rlc"))
            End Get
            Set(ByVal value As Integer)
                MyBase.SetInteger(Me.GetField(fields.Tempo_rlc, "Tempo_rlc"), value)
            End Set
        End Property

        Public Overridable Property UsrCad_rlc() As String
            Get
                Return MyBase.GetString(Me.GetField(fields.UsrCad_rlc, "UsrCad_rlc"))
            End Get
            Set(ByVal value As String)
                MyBase.SetString(Me.GetField(fields.UsrCad_rlc, "UsrCad_rlc"), value)
            End Set
        End Property

        Public Overridable Property DataCad_rlc() As DateTime
            Get
                Return MyBase.GetDateTime(Me.GetField(fields.DataCad_rlc, "DataCad_rlc"))
            End Get
            Set(ByVal value As DateTime)
                MyBase.SetDateTime(Me.GetField(fields.DataCad_rlc, "DataCad_rlc"), value)
            End Set
        End Property

        Public Overridable Property AtInat_rlc() As Byte
            Get
                Return MyBase.GetByte(Me.GetField(fields.AtInat_rlc, "AtInat_rlc"))
            End Get
            Set(ByVal value As Byte)
                MyBase.SetByte(Me.GetField(fields.AtInat_rlc, "AtInat_rlc"), value)
            End Set
        End Property


        ''' <summary>
        ''' The string-form accessors map database NULL to String.Empty and back: reading a NULL
        ''' Num_rlc gives "", and assigning "" calls SetColumnNull instead of parsing. Any other
        ''' text is converted by SetIntegerAsString and written through the Overridable Num_rlc
        ''' setter, so an override of that setter also applies here.
        ''' </summary>
        Public Overridable Property s_Num_rlc() As String
            Get
                If MyBase.IsColumnNull("Num_rlc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_rlc, "Num_rlc"))
                End If
            End Get
            Set(ByVal Value As String)
                ' Only the exact empty string means NULL. Text such as " " is not equal to
                ' String.Empty and goes to the conversion helper.
                If String.Empty = Value Then
                    MyBase.SetColumnNull("Num_rlc")
                Else
                    Me.Num_rlc = MyBase.SetIntegerAsString(Value)
                End If 
            End Set
        End Property

        ''' <summary>
        ''' Uses the same NULL mapping for the text column. Through this property an empty Descr_rlc
        ''' is stored as NULL, never as an empty string.
        ''' </summary>
        Public Overridable Property s_Descr_rlc() As String
            Get
                If MyBase.IsColumnNull("Descr_rlc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_rlc, "Descr_rlc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull("Descr_rlc")
                Else
                    Me.Descr_rlc = MyBase.SetStringAsString(Value)
                End If 
            End Set
        End Property

        Public Overridable Property s_Tempo_rlc() As String
            Get
                If MyBase.IsColumnNull("Tempo_rlc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Tempo_rlc, "Tempo_rlc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull("Tempo_rlc")
                Else
                    Me.Tempo_rlc = MyBase.SetIntegerAsString(Value)
                End If 
            End Set
        End Property

        Public Overridable Property s_UsrCad_rlc() As String
            Get
                If MyBase.IsColumnNull("UsrCad_rlc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_rlc, "UsrCad_rlc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull("UsrCad_rlc")
                Else
                    Me.UsrCad_rlc = MyBase.SetStringAsString(Value)
                End If 
            End Set
        End Property

        ''' <summary>
        ''' The date round-trips through GetDateTimeAsString and SetDateTimeAsString, so the text
        ''' format accepted and produced is the one those base helpers use.
        ''' </summary>
        Public Overridable Property s_DataCad_rlc() As String
            Get
                If MyBase.IsColumnNull("DataCad_rlc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_rlc, "DataCad_rlc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull("DataCad_rlc")
                Else
                    Me.DataCad_rlc = MyBase.SetDateTimeAsString(Value)
                End If 
            End Set
        End Property

        Public Overridable Property s_AtInat_rlc() As String
            Get
                If MyBase.IsColumnNull("AtInat_rlc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_rlc, "AtInat_rlc"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull("AtInat_rlc")
                Else
                    Me.AtInat_rlc = MyBase.SetByteAsString(Value)
                End If 
            End Set
        End Property


        ''' <summary>
        ''' Created once per entity on first read. Because WhereClause caches its per-column
        ''' parameters, this one instance keeps its filters across reads until WhereClauseReset.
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
        ''' Created lazily in the same way as Where. Its per-column aggregate parameters stay cached
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Aggregate() As AggregateClause
            Get
                If _aggregateClause Is Nothing Then
                    _aggregateClause = New AggregateClause(Me)
                End If
                Return _aggregateClause
            End Get
        End Property

		''' <summary>
		''' Both the column list and the placeholder list come from the parameters appended by
		''' CreateParameters. The INSERT columns follow that order, and each positional "?" binds
		''' the parameter at the same index. With the six parameters the text is INSERT INTO
		''' [Relacionamento]
		''' ([Num_rlc],[Descr_rlc],[Tempo_rlc],[UsrCad_rlc],[DataCad_rlc],[AtInat_rlc]) VALUES
		''' (?,?,?,?,?,?).
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
			Dim cmd As UAUADODB.Command = New CommandClass
            Dim strColumns As StringBuilder = New StringBuilder
            Dim strParameterList As StringBuilder = New StringBuilder

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            CreateParameters(cmd)

        	Dim p As UAUADODB.Parameter

            For Each p In cmd.Parameters
                strColumns.Append("[")
                ' Stripping the "@" lets the parameter name serve as the bracketed column name. A
                ' parameter whose name differs from its column would therefore name a different
                ' column in the INSERT.
                strColumns.Append(p.Name.Replace("@", ""))
                strColumns.Append("],")
                
                strParameterList.Append("?,")
            Next

            ' ToString(0, Length - 1) drops the trailing comma from each list. This needs at least
            ' one parameter, and CreateParameters always appends six.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " _
                                        , Me.QuerySource _
                                        , strColumns.ToString(0, strColumns.Length - 1) _
                                        , strParameterList.ToString(0, strParameterList.Length - 1))
			
			Return cmd

		End Function

		''' <summary>
		''' The SQL text comes from the base GetSQLUpdate, which receives the same six parameters in
		''' CreateParameters order.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
			Dim cmd As UAUADODB.Command = New CommandClass
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
			Me.CreateParameters(cmd)

            cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

			Return cmd

		End Function

		''' <summary>
		''' Only the key parameter is attached. CriaDeclaracaoParametros(cmd) writes a declaration
		''' prefix for it, and the DELETE is then appended after that prefix, filtered by the base's
		''' primary-key predicate.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

            Dim sqlWhere As StringBuilder = new StringBuilder()

            Dim cmd As UAUADODB.Command = New CommandClass
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
				
			cmd.Parameters.Append(_Relacionamento.Parameters.Num_rlc)
			            
            ' This is an assignment, not +=, so the declaration prefix starts the command text and
            ' the next line appends to it.
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

            cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()


			Return cmd

		End Function

		''' <summary>
		''' The order here fixes the INSERT's column and placeholder order and the parameter order
		''' given to GetSQLUpdate. A new column needs its parameter appended here and a matching
		''' property in the Parameters class.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

			cmd.Parameters.Append(_Relacionamento.Parameters.Num_rlc)
			cmd.Parameters.Append(_Relacionamento.Parameters.Descr_rlc)
			cmd.Parameters.Append(_Relacionamento.Parameters.Tempo_rlc)
			cmd.Parameters.Append(_Relacionamento.Parameters.UsrCad_rlc)
			cmd.Parameters.Append(_Relacionamento.Parameters.DataCad_rlc)
			cmd.Parameters.Append(_Relacionamento.Parameters.AtInat_rlc)


	    End Sub

		''' <summary>
		''' Reports Num_rlc as the only key column. It uses the ColumnNames constant, so the name
		''' matches the parameter and property names.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()

            Return New String(){_Relacionamento.ColumnNames.Num_rlc}

        End Function

        ''' <summary>
        ''' Positions the cursor by rewinding and stepping forward, so Index is zero-based. With
        ''' RowCount 5, Index 2 lands on the third row. Index 7 steps forward 4 times, to the last
        ''' row. Index 0 or any negative value stays on the first row.
        ''' </summary>
        Public Sub Item(ByVal Index As Integer)

            ' With RowCount 0 and Index 0 this branch is taken, the loop runs 0 To -2 and does
            ' nothing, and the cursor is only rewound.
            If Index >= MyBase.RowCount() Then
                MyBase.Rewind()

                For i As Integer = 0 To (MyBase.RowCount()-2)
                    MyBase.MoveNext()
                Next
            Else
                If Index <=0 Then
                    MyBase.Rewind()
                Else
                    MyBase.Rewind()

                    For i As Integer = 0 To (Index - 1)
                        MyBase.MoveNext()
                    Next

                End If
            End If

        End Sub

        ''' <summary>
        ''' Creates the proxy on first read and registers it once with the entity's Query through
        ''' SetJoins. Later reads return the same proxy, so joins added to it stay attached to that
        ''' query.
        ''' </summary>
        Public ReadOnly Property Joins() As JoinsProxy
            Get
                If _joins Is Nothing Then
                    _joins = new JoinsProxy()
                    MyBase.Query.SetJoins(_joins)
                End If
                Return _joins
            End Get
        End Property

        ''' <summary>
        ''' Holds one Field slot per column, which the typed properties pass to GetField.
        ''' </summary>
        Private fields As MyFields = New MyFields()
        Private _whereClause As WhereClause = Nothing
        Private _aggregateClause As AggregateClause = Nothing
        Private _joins As JoinsProxy = Nothing

	    ''' <summary>
	    ''' Cache for ColumnNamesCOM. It stays Nothing until that method is first called.
	    ''' </summary>
	    private aph as RelacionamentoColumnNames

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read rather than caching a value. It passes
    ''' "@" plus the column name, the SQL type and a size. The fixed-width types use size 0, and the
    ''' two VarChar columns use 50 and 8.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

  
		Public Shared ReadOnly Property Num_rlc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_rlc", SqlDbType.Int, 0)
			End Get
	    End Property

		Public Shared ReadOnly Property Descr_rlc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_rlc", SqlDbType.VarChar, 50)
			End Get
	    End Property

		Public Shared ReadOnly Property Tempo_rlc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tempo_rlc", SqlDbType.Int, 0)
			End Get
	    End Property

		Public Shared ReadOnly Property UsrCad_rlc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_rlc", SqlDbType.VarChar, 8)
			End Get
	    End Property

		Public Shared ReadOnly Property DataCad_rlc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_rlc", SqlDbType.DateTime, 0)
			End Get
	    End Property

		Public Shared ReadOnly Property AtInat_rlc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_rlc", SqlDbType.TinyInt, 0)
			End Get
	    End Property


	End Class

    ''' <summary>
    ''' COM-visible counterpart of ColumnNames, which is marked ComVisible(False). Each property
    ''' returns the same string as the constant of the same name.
    ''' </summary>
    <ComClass()>
    Public Class RelacionamentoColumnNames

        Public ReadOnly Property Num_rlc() As String
            Get
                Return "Num_rlc"
            End Get
        End Property

        Public ReadOnly Property Descr_rlc() As String
            Get
                Return "Descr_rlc"
            End Get
        End Property

        Public ReadOnly Property Tempo_rlc() As String
            Get
                Return "Tempo_rlc"
            End Get
        End Property

        Public ReadOnly Property UsrCad_rlc() As String
            Get
                Return "UsrCad_rlc"
            End Get
        End Property

        Public ReadOnly Property DataCad_rlc() As String
            Get
                Return "DataCad_rlc"
            End Get
        End Property

        Public ReadOnly Property AtInat_rlc() As String
            Get
                Return "AtInat_rlc"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column-name constants used by GetPrimaryKeyFields and by the where, aggregate and join
    ''' builders. Each matches the corresponding parameter name without the "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_rlc As String = "Num_rlc"
        Public Const Descr_rlc As String = "Descr_rlc"
        Public Const Tempo_rlc As String = "Tempo_rlc"
        Public Const UsrCad_rlc As String = "UsrCad_rlc"
        Public Const DataCad_rlc As String = "DataCad_rlc"
        Public Const AtInat_rlc As String = "AtInat_rlc"
    End Class


        Private Class MyFields

		    Public Property Num_rlc() As Field
		    Public Property Descr_rlc() As Field
		    Public Property Tempo_rlc() As Field
		    Public Property UsrCad_rlc() As Field
		    Public Property DataCad_rlc() As Field
		    Public Property AtInat_rlc() As Field

        End Class

    ''' <summary>
    ''' Adds equality filters on this table to the entity's Query. Reading a column property here
    ''' registers its WhereParameter once and caches it. Reading the same column on TearOff
    ''' registers a new parameter on every read, which allows two conditions on one column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
Public Class WhereClause

        Public Sub New( byVal entity As BusinessEntity)       
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first read and bound to this clause. Through the clause's _entity, the
		''' tear-off reaches Query and QuerySource.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
		
				Return _tearOff
			End Get
		End Property

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TearOffWhereParameter

        Public Sub New(byval clause As WhereClause)
            Me._clause = clause
        End Sub
	
	
		''' <summary>
		''' Each read builds a new WhereParameter with the Equal operand, adds it to the query under
		''' QuerySource, and returns that same registered object.
		''' </summary>
		Public ReadOnly Property Num_rlc() As WhereParameter
			Get  
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_rlc, Parameters.Num_rlc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource , where)
				Return where
			
			End Get
		End Property

		Public ReadOnly Property Descr_rlc() As WhereParameter
			Get  
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_rlc, Parameters.Descr_rlc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource , where)
				Return where
			
			End Get
		End Property

		Public ReadOnly Property Tempo_rlc() As WhereParameter
			Get  
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Tempo_rlc, Parameters.Tempo_rlc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource , where)
				Return where
			
			End Get
		End Property

		Public ReadOnly Property UsrCad_rlc() As WhereParameter
			Get  
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_rlc, Parameters.UsrCad_rlc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource , where)
				Return where
			
			End Get
		End Property

		Public ReadOnly Property DataCad_rlc() As WhereParameter
			Get  
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_rlc, Parameters.DataCad_rlc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource , where)
				Return where
			
			End Get
		End Property

		Public ReadOnly Property AtInat_rlc() As WhereParameter
			Get  
				Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_rlc, Parameters.AtInat_rlc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource , where)
				Return where
			
			End Get
		End Property


	    Private _clause as WhereClause
    End Class
	
	    ''' <summary>
	    ''' The first read goes through TearOff and so registers the parameter. Later reads return
	    ''' the cached one without adding it again. After WhereClauseReset, the next read registers
	    ''' a new parameter.
	    ''' </summary>
	    Public ReadOnly Property Num_rlc() As WhereParameter 
		    Get
                If _Num_rlc_W Is Nothing Then
                    _Num_rlc_W = TearOff.Num_rlc
                End If
                Return _Num_rlc_W
            End Get
		End Property

	    Public ReadOnly Property Descr_rlc() As WhereParameter 
		    Get
                If _Descr_rlc_W Is Nothing Then
                    _Descr_rlc_W = TearOff.Descr_rlc
                End If
                Return _Descr_rlc_W
            End Get
		End Property

	    Public ReadOnly Property Tempo_rlc() As WhereParameter 
		    Get
                If _Tempo_rlc_W Is Nothing Then
                    _Tempo_rlc_W = TearOff.Tempo_rlc
                End If
                Return _Tempo_rlc_W
            End Get
		End Property

	    Public ReadOnly Property UsrCad_rlc() As WhereParameter 
		    Get
                If _UsrCad_rlc_W Is Nothing Then
                    _UsrCad_rlc_W = TearOff.UsrCad_rlc
                End If
                Return _UsrCad_rlc_W
            End Get
		End Property

	    Public ReadOnly Property DataCad_rlc() As WhereParameter 
		    Get
                If _DataCad_rlc_W Is Nothing Then
                    _DataCad_rlc_W = TearOff.DataCad_rlc
                End If
                Return _DataCad_rlc_W
            End Get
		End Property

	    Public ReadOnly Property AtInat_rlc() As WhereParameter 
		    Get
                If _AtInat_rlc_W Is Nothing Then
                    _AtInat_rlc_W = TearOff.AtInat_rlc
                End If
                Return _AtInat_rlc_W
            End Get
		End Property

		Private _Num_rlc_W As WhereParameter = Nothing
		Private _Descr_rlc_W As WhereParameter = Nothing
		Private _Tempo_rlc_W As WhereParameter = Nothing
		Private _UsrCad_rlc_W As WhereParameter = Nothing
		Private _DataCad_rlc_W As WhereParameter = Nothing
		Private _AtInat_rlc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both the cached parameters and the query's registered ones. If only the query
		''' were flushed, the column properties would keep returning cached parameters and never
		''' register them again.
		''' </summary>
		Public Sub WhereClauseReset()

		Me._Num_rlc_W = Nothing
		Me._Descr_rlc_W = Nothing
		Me._Tempo_rlc_W = Nothing
		Me._UsrCad_rlc_W = Nothing
		Me._DataCad_rlc_W = Nothing
		Me._AtInat_rlc_W = Nothing
			Me._entity.Query.FlushWhereParameters() 

	End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
End Class	

	''' <summary>
	''' Follows the WhereClause pattern for aggregate parameters. Column properties register once
	''' and cache, TearOff registers on every read, and AggregateClauseReset clears the cache
	''' together with the query's aggregate list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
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

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
        	
	
		Public ReadOnly Property Num_rlc() As AggregateParameter
			Get  
				' Unlike the where tear-off, no operand is passed here. The parameter is added
				' with AddAggregateParameter, which takes no table name.
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Num_rlc, Parameters.Num_rlc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_rlc() As AggregateParameter
			Get  
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Descr_rlc, Parameters.Descr_rlc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tempo_rlc() As AggregateParameter
			Get  
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Tempo_rlc, Parameters.Tempo_rlc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_rlc() As AggregateParameter
			Get  
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.UsrCad_rlc, Parameters.UsrCad_rlc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_rlc() As AggregateParameter
			Get  
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.DataCad_rlc, Parameters.DataCad_rlc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_rlc() As AggregateParameter
			Get  
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.AtInat_rlc, Parameters.AtInat_rlc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


	    Private _clause as AggregateClause
    End Class
	
	    Public ReadOnly Property Num_rlc() As AggregateParameter 
		    Get
                If _Num_rlc_W Is Nothing Then
                    _Num_rlc_W = TearOff.Num_rlc
                End If
                Return _Num_rlc_W
            End Get
		End Property

	    Public ReadOnly Property Descr_rlc() As AggregateParameter 
		    Get
                If _Descr_rlc_W Is Nothing Then
                    _Descr_rlc_W = TearOff.Descr_rlc
                End If
                Return _Descr_rlc_W
            End Get
		End Property

	    Public ReadOnly Property Tempo_rlc() As AggregateParameter 
		    Get
                If _Tempo_rlc_W Is Nothing Then
                    _Tempo_rlc_W = TearOff.Tempo_rlc
                End If
                Return _Tempo_rlc_W
            End Get
		End Property

	    Public ReadOnly Property UsrCad_rlc() As AggregateParameter 
		    Get
                If _UsrCad_rlc_W Is Nothing Then
                    _UsrCad_rlc_W = TearOff.UsrCad_rlc
                End If
                Return _UsrCad_rlc_W
            End Get
		End Property

	    Public ReadOnly Property DataCad_rlc() As AggregateParameter 
		    Get
                If _DataCad_rlc_W Is Nothing Then
                    _DataCad_rlc_W = TearOff.DataCad_rlc
                End If
                Return _DataCad_rlc_W
            End Get
		End Property

	    Public ReadOnly Property AtInat_rlc() As AggregateParameter 
		    Get
                If _AtInat_rlc_W Is Nothing Then
                    _AtInat_rlc_W = TearOff.AtInat_rlc
                End If
                Return _AtInat_rlc_W
            End Get
		End Property

		Private _Num_rlc_W As AggregateParameter = Nothing
		Private _Descr_rlc_W As AggregateParameter = Nothing
		Private _Tempo_rlc_W As AggregateParameter = Nothing
		Private _UsrCad_rlc_W As AggregateParameter = Nothing
		Private _DataCad_rlc_W As AggregateParameter = Nothing
		Private _AtInat_rlc_W As AggregateParameter = Nothing

		Public Sub AggregateClauseReset()

		Me._Num_rlc_W = Nothing
		Me._Descr_rlc_W = Nothing
		Me._Tempo_rlc_W = Nothing
		Me._UsrCad_rlc_W = Nothing
		Me._DataCad_rlc_W = Nothing
		Me._AtInat_rlc_W = Nothing
			Me._entity.Query.FlushAggregateParameters() 

	End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	


    ''' <summary>
    ''' Wraps one JoinParameter from the entity's join list. The per-column properties find or
    ''' create a JoinCondition keyed by column name in that parameter's JoinConditions. Conditions
    ''' therefore persist in the JoinParameter even when a new JoinClause is built around it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

			Public Sub New(byval JParameter As JoinParameter)		
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
		
				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' Result-column handling is passed straight to the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub 
			
	    ''' <summary>
	    ''' Clears the dictionary and the six cached conditions together, so the properties never
	    ''' return conditions that are no longer stored.
	    ''' </summary>
	    Protected Sub ClearJoinConditions()	
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_rlc_J = Nothing
			Me._Descr_rlc_J = Nothing
			Me._Tempo_rlc_J = Nothing
			Me._UsrCad_rlc_J = Nothing
			Me._DataCad_rlc_J = Nothing
			Me._AtInat_rlc_J = Nothing
		End Sub		
	

		''' <summary>
		''' The dictionary key is the bare column name when FromJoinClause is Nothing, for example
		''' "Num_rlc". Otherwise it is qualified by the other clause's alias, for example
		''' "[T1].[Num_rlc]" for alias T1. If the key already exists, the stored condition is
		''' returned and the Operand argument is ignored. If not, a new condition with that key and
		''' operand is added.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim csRs As JoinCondition
			Dim column As String
			If FromJoinClause Is Nothing Then
				column = ColumnParameter.Name.Replace("@","")
			Else
				column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			
			If _joinparameter.JoinConditions.ContainsKey(column) Then
			   csRs = _joinparameter.JoinConditions(column)
			Else					
			   csRs = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
			   _joinparameter.AddJoinCondition(csRs)
			End If

		    Return csRs
		End Function	
		
	
		 ''' <summary>
		 ''' The cache lives in this JoinClause instance. JoinsProxy.Item builds a new JoinClause on
		 ''' each read, so across reads it is the TearOff lookup that returns the condition already
		 ''' stored under "Num_rlc".
		 ''' </summary>
		 Public ReadOnly Property Num_rlc as JoinCondition
			Get
				If _Num_rlc_J Is Nothing Then
					_Num_rlc_J = TearOff.Num_rlc
				End If
				Return _Num_rlc_J
			End Get
		End Property
		 
		 Public ReadOnly Property Descr_rlc as JoinCondition
			Get
				If _Descr_rlc_J Is Nothing Then
					_Descr_rlc_J = TearOff.Descr_rlc
				End If
				Return _Descr_rlc_J
			End Get
		End Property
		 
		 Public ReadOnly Property Tempo_rlc as JoinCondition
			Get
				If _Tempo_rlc_J Is Nothing Then
					_Tempo_rlc_J = TearOff.Tempo_rlc
				End If
				Return _Tempo_rlc_J
			End Get
		End Property
		 
		 Public ReadOnly Property UsrCad_rlc as JoinCondition
			Get
				If _UsrCad_rlc_J Is Nothing Then
					_UsrCad_rlc_J = TearOff.UsrCad_rlc
				End If
				Return _UsrCad_rlc_J
			End Get
		End Property
		 
		 Public ReadOnly Property DataCad_rlc as JoinCondition
			Get
				If _DataCad_rlc_J Is Nothing Then
					_DataCad_rlc_J = TearOff.DataCad_rlc
				End If
				Return _DataCad_rlc_J
			End Get
		End Property
		 
		 Public ReadOnly Property AtInat_rlc as JoinCondition
			Get
				If _AtInat_rlc_J Is Nothing Then
					_AtInat_rlc_J = TearOff.AtInat_rlc
				End If
				Return _AtInat_rlc_J
			End Get
		End Property
		 
		
		Private _Num_rlc_J as JoinCondition = Nothing
		Private _Descr_rlc_J as JoinCondition = Nothing
		Private _Tempo_rlc_J as JoinCondition = Nothing
		Private _UsrCad_rlc_J as JoinCondition = Nothing
		Private _DataCad_rlc_J as JoinCondition = Nothing
		Private _AtInat_rlc_J as JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		 
		
    ''' <summary>
    ''' Each property looks up its bare column name in the JoinParameter's conditions and returns
    ''' the entry it finds. If there is none, it adds a new Equal condition that carries the table
    ''' name "Relacionamento". These keys match the ones AddJoinCondition uses when FromJoinClause
    ''' is Nothing, so both routes share a single entry.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>		
	Public Class TearOffJoinParameter

				Public Sub New(byval clause As JoinParameter)
			Me._clause = clause
		End Sub
		

			Public ReadOnly Property Num_rlc as JoinCondition

				Get
					Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(_Relacionamento.ColumnNames.Num_rlc) Then
					   where = Me._clause.JoinConditions( _Relacionamento.ColumnNames.Num_rlc)
                    else					
					   where = New JoinCondition(_Relacionamento.ColumnNames.Num_rlc, _Relacionamento.Parameters.Num_rlc, "", WhereParameter.Operand.Equal, False, Nothing, "Relacionamento")
	    			   Me._clause.AddJoinCondition(where)
                    end If
				Return where
				End Get
			End Property
		
			Public ReadOnly Property Descr_rlc as JoinCondition

				Get
					Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(_Relacionamento.ColumnNames.Descr_rlc) Then
					   where = Me._clause.JoinConditions( _Relacionamento.ColumnNames.Descr_rlc)
                    else					
					   where = New JoinCondition(_Relacionamento.ColumnNames.Descr_rlc, _Relacionamento.Parameters.Descr_rlc, "", WhereParameter.Operand.Equal, False, Nothing, "Relacionamento")
	    			   Me._clause.AddJoinCondition(where)
                    end If
				Return where
				End Get
			End Property
		
			Public ReadOnly Property Tempo_rlc as JoinCondition

				Get
					Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(_Relacionamento.ColumnNames.Tempo_rlc) Then
					   where = Me._clause.JoinConditions( _Relacionamento.ColumnNames.Tempo_rlc)
                    else					
					   where = New JoinCondition(_Relacionamento.ColumnNames.Tempo_rlc, _Relacionamento.Parameters.Tempo_rlc, "", WhereParameter.Operand.Equal, False, Nothing, "Relacionamento")
	    			   Me._clause.AddJoinCondition(where)
                    end If
				Return where
				End Get
			End Property
		
			Public ReadOnly Property UsrCad_rlc as JoinCondition

				Get
					Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(_Relacionamento.ColumnNames.UsrCad_rlc) Then
					   where = Me._clause.JoinConditions( _Relacionamento.ColumnNames.UsrCad_rlc)
                    else					
					   where = New JoinCondition(_Relacionamento.ColumnNames.UsrCad_rlc, _Relacionamento.Parameters.UsrCad_rlc, "", WhereParameter.Operand.Equal, False, Nothing, "Relacionamento")
	    			   Me._clause.AddJoinCondition(where)
                    end If
				Return where
				End Get
			End Property
		
			Public ReadOnly Property DataCad_rlc as JoinCondition

				Get
					Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(_Relacionamento.ColumnNames.DataCad_rlc) Then
					   where = Me._clause.JoinConditions( _Relacionamento.ColumnNames.DataCad_rlc)
                    else					
					   where = New JoinCondition(_Relacionamento.ColumnNames.DataCad_rlc, _Relacionamento.Parameters.DataCad_rlc, "", WhereParameter.Operand.Equal, False, Nothing, "Relacionamento")
	    			   Me._clause.AddJoinCondition(where)
                    end If
				Return where
				End Get
			End Property
		
			Public ReadOnly Property AtInat_rlc as JoinCondition

				Get
					Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(_Relacionamento.ColumnNames.AtInat_rlc) Then
					   where = Me._clause.JoinConditions( _Relacionamento.ColumnNames.AtInat_rlc)
                    else					
					   where = New JoinCondition(_Relacionamento.ColumnNames.AtInat_rlc, _Relacionamento.Parameters.AtInat_rlc, "", WhereParameter.Operand.Equal, False, Nothing, "Relacionamento")
	    			   Me._clause.AddJoinCondition(where)
                    end If
				Return where
				End Get
			End Property
		
	
   		Private _clause as JoinParameter
End Class
	End Class
   
    ''' <summary>
    ''' The indexer returns Nothing for an unknown alias. For a known alias it returns a new
    ''' JoinClause around the stored JoinParameter on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy 
        Inherits ListJoinsParameter

        Default Public Overloads Readonly Property Item(ByVal JoinedAlias As string) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                
                Return Nothing
            End Get
        End Property
    End Class

#Region "Busines Rules"

    ''' <summary>
    ''' Runs the not-null checks. The Catch only rethrows with a bare Throw, which keeps the
    ''' original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRelacionamentoInfo As RelacionamentoInfo )

        Try
            ValidaDadosNotNull(objRelacionamentoInfo)


        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub
    Private Sub ValidaDELETE(ByVal Num_rlc As Integer )
    End Sub
    ''' <summary>
    ''' Collects every missing required column into one comma-separated list before throwing, so the
    ''' caller sees all failures at once. With Descr_rlc and UsrCad_rlc both Nothing, the message
    ''' argument is "Descr_rlc,UsrCad_rlc,". An empty string passes, because only Nothing is
    ''' checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRelacionamentoInfo As RelacionamentoInfo)

        Dim sMensagemErro As String = ""
        Try

            If objRelacionamentoInfo.Descr_rlc Is Nothing Then
                sMensagemErro &= "Descr_rlc,"
            End If

            If objRelacionamentoInfo.UsrCad_rlc Is Nothing Then
                sMensagemErro &= "UsrCad_rlc,"
            End If

            If objRelacionamentoInfo.DataCad_rlc = "#12:00:00 AM#" Then
                sMensagemErro &= "DataCad_rlc,"
            End If

            If sMensagemErro <> "" Then
                Throw New ExceptionValoresInvalidos("", sMensagemErro)
            End If
        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub


#End Region

    ''' <summary>
    ''' Writes the info into the loaded recordset. When rows are loaded and FindByPrimaryKey finds
    ''' the key, the found row is overwritten. When the key is not found, or nothing is loaded, a
    ''' new row is added. For example, with a row for key 3 loaded, info.Num_rlc = 3 overwrites that
    ''' row and 4 appends a new one.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRelacionamentoInfo As RelacionamentoInfo)
        Try
            Me.ValidaDados(objRelacionamentoInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objRelacionamentoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These assignments target whichever row is current after the search or AddNew, so
            ' positioning must come before them.
            Me.Num_rlc = objRelacionamentoInfo.Num_rlc
            Me.Descr_rlc = objRelacionamentoInfo.Descr_rlc
            Me.Tempo_rlc = objRelacionamentoInfo.Tempo_rlc
            Me.UsrCad_rlc = objRelacionamentoInfo.UsrCad_rlc
            Me.DataCad_rlc = objRelacionamentoInfo.DataCad_rlc
            Me.AtInat_rlc = objRelacionamentoInfo.AtInat_rlc
        Catch ex As Exception
            Throw
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert. An invalid info raises ExceptionValoresInvalidos and
    ''' never reaches MyBase.Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objRelacionamentoInfo As RelacionamentoInfo)

        Try
            Me.ValidaDados(objRelacionamentoInfo)
            MyBase.Insert(objRelacionamentoInfo)

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Uses the same validate-then-delegate order for updates through the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objRelacionamentoInfo As RelacionamentoInfo)
        Try
            Me.ValidaDados(objRelacionamentoInfo)
            MyBase.Alter(objRelacionamentoInfo)
        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Builds an info carrying only Num_rlc, with the other fields left at their defaults, and
    ''' passes it to the info overload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_rlc As Integer)

        Try
            ValidaDELETE(Num_rlc)

            Dim objRelacionamentoInfo As New RelacionamentoInfo()

            objRelacionamentoInfo.Num_rlc = Num_rlc

            Delete(objRelacionamentoInfo)
        Catch ex As Exception
            Throw
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' The database row is removed first through the base. The loaded recordset is then updated
    ''' separately, so it matches without a reload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRelacionamentoInfo As RelacionamentoInfo)

        Dim objRelacionamento As New Relacionamento()
        Try
            ValidaDELETE(objRelacionamentoInfo.Num_rlc)

            'Remove do banco de dados
            MyBase.Delete(objRelacionamentoInfo)

            ' When rows are loaded, the current position and filter are saved, the cursor is moved
            ' to the deleted key with FindByPrimaryKey, and both are restored afterwards. Saving
            ' has to come before the search, because the search repositions the cursor.
            If Me.RowCount <> 0 Then
                'Remove do recordset
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objRelacionamentoInfoFILTER As New RelacionamentoInfo()

                objRelacionamentoInfoFILTER.Num_rlc = objRelacionamentoInfo.Num_rlc

                MyBase.FindByPrimaryKey(objRelacionamentoInfoFILTER)
                ' EOF means the key was not among the loaded rows. Only a found row is deleted
                ' from the view and has its change accepted, and only for that current row.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

    Public Function GetInfoData() As RelacionamentoInfo
        Dim objRelacionamentoInfo As New RelacionamentoInfo

        ' Fields are copied only when the view is at neither EOF nor BOF, that is, when there is
        ' a current row. Otherwise the returned object keeps its defaults. A new object is always
        ' returned, never Nothing.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objRelacionamentoInfo.Num_rlc = Me.Num_rlc
            objRelacionamentoInfo.Descr_rlc = Me.Descr_rlc
            objRelacionamentoInfo.Tempo_rlc = Me.Tempo_rlc
            objRelacionamentoInfo.UsrCad_rlc = Me.UsrCad_rlc
            objRelacionamentoInfo.DataCad_rlc = Me.DataCad_rlc
            objRelacionamentoInfo.AtInat_rlc = Me.AtInat_rlc

        End If
        Return objRelacionamentoInfo

    End Function


End Class
