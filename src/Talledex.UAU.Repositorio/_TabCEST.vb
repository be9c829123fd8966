' Maps the TabCEST table onto an entity built on SqlClientEntity. Rows are loaded into the base
' class's recordset view, and typed properties read and write the current row. The s_ string
' properties do the same but turn empty strings into column nulls. Insert, Alter and Delete take a
' TabCESTInfo, run the null checks and hand the object to the base class, which uses the commands
' built in GetInsertCommand, GetUpdateCommand and GetDeleteCommand. The Where, Aggregate and Joins
' builders push their parameters into the shared base Query object, so they must be set before
' that query runs.
Imports System
Imports System.Data
Imports System.Text
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL

Public MustInherit Class _TabCEST
	Inherits SqlClientEntity

		''' <summary>
		''' Every SQL text built below takes the table name from QuerySource, so it must be set
		''' before any load or command is built.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "TabCEST"
		End Sub

	''' <summary>
	''' Only forwards to the base class. The overload that takes a TabCESTInfo adds the lookup and
	''' field copying.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
			
		End Sub

	''' <summary>
	''' Passes no parameters and reads every row and column of the table into the base recordset. It
	''' returns the base LoadFromSql result.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing
	

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row or rows whose Codigo_cest equals the argument. The single parameter dictionary
	''' both declares the parameter text and supplies its value to LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Codigo_cest As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim _Where As String = ""

		parameters.Add(_TabCEST.Parameters.Codigo_cest, Codigo_cest)


		' The parameter declaration text comes first and the SELECT follows it, so the final text
		' is the declarations, then the query.
		Dim _param As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		_param &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _Where
		' _Where was still empty when the text above was built, so that text ends with "WHERE ".
		' The primary key predicate is only joined on in the return below.
		_Where = MyBase.GetWherePrimaryKey

		Return MyBase.LoadFromSql(_param & _Where, parameters, CommandTypeEnum.adCmdText)

	End Function

  Private _Item_NovoCEST As TabCESTColumnNames
  ''' <summary>
  ''' Creates one TabCESTColumnNames on first call and hands back that same instance on later calls.
  ''' </summary>
  Public Function ColumnNamesCOM() As TabCESTColumnNames
    If _Item_NovoCEST Is Nothing Then
      _Item_NovoCEST = New TabCESTColumnNames()
    End If

    Return _Item_NovoCEST

  End Function

  ''' <summary>
  ''' Each typed and s_ property passes its MyFields slot and the column name to the base GetField.
  ''' </summary>
  Private fields As New MyFields()

    ''' <summary>
    ''' The typed properties read and write the current row through the base Get/Set helpers. Move
    ''' to a row, for example with a load, Item or FindByPrimaryKey, before using them.
    ''' </summary>
    Public Overridable Property Codigo_cest() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Codigo_cest, "Codigo_cest"))

        End Get

        Set(ByVal value As String)

            MyBase.SetString(MyBase.GetField(fields.Codigo_cest, "Codigo_cest"), Value)

        End Set

    End Property

    Public Overridable Property Descricao_cest() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_cest, "Descricao_cest"))

        End Get

        Set(ByVal value As String)

            MyBase.SetString(MyBase.GetField(fields.Descricao_cest, "Descricao_cest"), Value)

        End Set

    End Property

    Public Overridable Property UsrCad_cest() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cest, "UsrCad_cest"))

        End Get

        Set(ByVal value As String)

            MyBase.SetString(MyBase.GetField(fields.UsrCad_cest, "UsrCad_cest"), Value)

        End Set

    End Property

    ''' <summary>
    ''' Typed as DateTime. The s_DataCad_cest property gives the same column as text.
    ''' </summary>
    Public Overridable Property DataCad_cest() As DateTime

        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cest, "DataCad_cest"))

        End Get

        Set(ByVal value As DateTime)

            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cest, "DataCad_cest"), Value)

        End Set

    End Property

    ''' <summary>
    ''' Stored and read as a Byte, matching the TinyInt parameter declared for AtInat_cest.
    ''' </summary>
    Public Overridable Property AtInat_cest() As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_cest, "AtInat_cest"))

        End Get

        Set(ByVal value As Byte)

            MyBase.SetByte(MyBase.GetField(fields.AtInat_cest, "AtInat_cest"), Value)

        End Set

    End Property

    ''' <summary>
    ''' The s_ properties give each column as text. A null column reads as String.Empty, and writing
    ''' String.Empty stores a null rather than an empty value. So setting "" and then reading gives
    ''' "" back, with the column null in the row.
    ''' </summary>
    Public Overridable Property s_Codigo_cest() As String

        Get


            If IsColumnNull("Codigo_cest") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_cest, "Codigo_cest"))

        End Get

        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("Codigo_cest")
            Else
                ' A non-empty value goes through SetStringAsString and then the typed setter, so
                ' it lands in the same field as Codigo_cest.
                Me.Codigo_cest = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property

    Public Overridable Property s_Descricao_cest() As String

        Get


            If IsColumnNull("Descricao_cest") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_cest, "Descricao_cest"))

        End Get

        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("Descricao_cest")
            Else
                Me.Descricao_cest = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property

    Public Overridable Property s_UsrCad_cest() As String

        Get


            If IsColumnNull("UsrCad_cest") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cest, "UsrCad_cest"))

        End Get

        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("UsrCad_cest")
            Else
                Me.UsrCad_cest = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' The text is converted by the base date helpers both ways. Only String.Empty maps to null, so
    ''' a blank-looking value such as " " is handed to SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataCad_cest() As String

        Get


            If IsColumnNull("DataCad_cest") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cest, "DataCad_cest"))

        End Get

        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("DataCad_cest")
            Else
                Me.DataCad_cest = MyBase.SetDateTimeAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' The text is converted through the base byte helpers. String.Empty stores a null, not zero.
    ''' </summary>
    Public Overridable Property s_AtInat_cest() As String

        Get


            If IsColumnNull("AtInat_cest") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_cest, "AtInat_cest"))

        End Get

        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("AtInat_cest")
            Else
                Me.AtInat_cest = MyBase.SetByteAsString(Value)
            End If

        End Set

    End Property

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first read and kept, so the cached parameters in the WhereClause last for the
    ''' life of this entity.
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
		''' Created on first read and kept, the same way as Where.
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

		''' <summary>
		''' Builds a positional INSERT with one column and one "?" placeholder per parameter. The
		''' values must follow the same order in which CreateParameters appended them.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
		
			Dim cmd As Command = New Command()
			Dim col As StringBuilder = New StringBuilder()
			Dim par As StringBuilder = New StringBuilder()
			
			cmd.CommandType = CommandTypeEnum.adCmdText

			CreateParameters(cmd)
			For Each p As Parameter In cmd.Parameters
				
				col.Append("[")
				' Parameter names carry an "@" prefix, so stripping it gives the column name, for
				' example "@Codigo_cest" becomes "[Codigo_cest]".
				col.Append(p.Name.Replace("@",""))
				col.Append("],")
				par.Append("?,")

			Next

			' Length - 1 drops the trailing comma. With the five parameters this gives INSERT INTO
			' [TabCEST]
			' ([Codigo_cest],[Descricao_cest],[UsrCad_cest],[DataCad_cest],[AtInat_cest]) VALUES
			' (?,?,?,?,?).
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
					Me.QuerySource, col.ToString(0, col.Length - 1), par.ToString(0, par.Length - 1))

	    	Return cmd
		
		End Function


		''' <summary>
		''' Uses the same five parameters as the insert. The SQL text itself comes from the base
		''' GetSQLUpdate, built from that parameter collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command

			Dim cmd As Command = New Command()
			
			cmd.CommandType = CommandTypeEnum.adCmdText

			CreateParameters(cmd)

					cmd.CommandText = MyBase.GetSQLUpdate( cmd.Parameters )

	    Return cmd
	
		End Function

		''' <summary>
		''' Only the key parameter is appended. The text is its declaration followed by a DELETE
		''' limited by the base primary key predicate.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command

			Dim _Where As New StringBuilder
			Dim cmd As Command = New Command()

			cmd.CommandType = CommandTypeEnum.adCmdText
			cmd.Parameters.Append(_TabCEST.Parameters.Codigo_cest)
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

			Return cmd

		End Function

		''' <summary>
		''' The append order sets both the INSERT column order and the placeholder order. Any column
		''' added here must also be added to the typed properties and to the Parameters class.
		''' </summary>
		Private Sub CreateParameters(cmd As Command)

				cmd.Parameters.Append(_TabCEST.Parameters.Codigo_cest)
				cmd.Parameters.Append(_TabCEST.Parameters.Descricao_cest)
				cmd.Parameters.Append(_TabCEST.Parameters.UsrCad_cest)
				cmd.Parameters.Append(_TabCEST.Parameters.DataCad_cest)
				cmd.Parameters.Append(_TabCEST.Parameters.AtInat_cest)
			
		End Sub

		''' <summary>
		''' Codigo_cest is the only key column listed.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()

			Return New String() { _
				  "Codigo_cest" _
				 }

		End Function

		''' <summary>
		''' Moves the cursor to a zero-based row by rewinding and stepping forward. Index 0 or below
		''' gives the first row. Index at or past RowCount steps RowCount - 1 times, which leaves
		''' the cursor on the last row. For example, with 3 rows Item(2) lands on the third row and
		''' Item(5) lands on it too.
		''' </summary>
		Public Sub Item(Index As Integer)

			If Index >= Me.RowCount Then
				Me.Rewind()
				For i As Integer = 0 To Me.RowCount - 2
					Me.MoveNext()
				Next
			ElseIf Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				For i As Integer = 0 To Index - 1
					Me.MoveNext()
				Next
			End If
	
		End Sub

		Private _joins As JoinsProxy = Nothing
		''' <summary>
		''' The first read creates the proxy and registers it with the base Query through SetJoins.
		''' Later reads return that same registered list, so joins added through it reach the query.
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

#Region "Métodos Implementados"
    ''' <summary>
    ''' Runs the not-null checks. Any exception propagates to the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(objTabCESTInfo As TabCESTInfo)
        Try
            ValidaDadosNotNull(objTabCESTInfo)
        Catch ex As Exception
            Throw 
        End Try
    End Sub


    Private Sub ValidaDELETE(Codigo_cest As String)

    End Sub

    ''' <summary>
    ''' Collects the name of each missing field, followed by a comma, into one string. For example,
    ''' a missing Codigo_cest and UsrCad_cest gives "Codigo_cest,UsrCad_cest,". AtInat_cest is not
    ''' checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objTabCESTInfo As TabCESTInfo)
        Dim CampoVazio As String = ""

        Try
            If objTabCESTInfo.Codigo_cest Is Nothing Then
                CampoVazio += "Codigo_cest,"
            End If
            If objTabCESTInfo.Descricao_cest Is Nothing Then
                CampoVazio += "Descricao_cest,"
            End If
            If objTabCESTInfo.UsrCad_cest Is Nothing Then
                CampoVazio += "UsrCad_cest,"
            End If
            ' DataCad_cest is tested against this literal rather than against Nothing, since a
            ' DateTime value cannot be Nothing here.
            If objTabCESTInfo.DataCad_cest = "#12:00:00 AM#" Then
                CampoVazio += "DataCad_cest,"
            End If
            ' Throws once, after all fields are checked, so the caller sees every missing field in
            ' one message.
            If Not CampoVazio = "" Then
                Throw New ExceptionValoresInvalidos("", CampoVazio)
            End If
        Catch ex As Exception
            Throw 
        End Try
    End Sub

    ''' <summary>
    ''' Writes the Info values into a row of the loaded recordset. The row is an existing one with
    ''' the same key if found, or a new one otherwise. So calling it twice with the same key changes
    ''' one row and does not add two.
    ''' </summary>
    Public Overloads Sub AddNew(objTabCESTInfo As TabCESTInfo)
        Try
            'Verifica se dados não são nulos ("" ou nothing) para colunas declaradas como not null
            ValidaDados(objTabCESTInfo)

            'metodo AddNew faz com que o ponteiro do Recordset fique posicionado no novo registro
            If Me.RowCount Then
                ' A nonzero RowCount counts as True. The key lookup moves the cursor, and EOF
                ' afterwards means no loaded row has that key, so a new row is added.
                Me.FindByPrimaryKey(objTabCESTInfo)
                If Me.DefaultView.EOF Then
                        MyBase.AddNew()
                End If
            Else
                    ' With no rows loaded there is nothing to search, so a new row is always
                    ' added.
                    MyBase.AddNew()
            End If

            'Colunas a serem preenchidas


            Codigo_cest = objTabCESTInfo.Codigo_cest

            ' The setters write into whichever row the steps above left current, whether a new row
            ' or the matching existing one.
            Descricao_cest = objTabCESTInfo.Descricao_cest

            UsrCad_cest = objTabCESTInfo.UsrCad_cest

            DataCad_cest = objTabCESTInfo.DataCad_cest

            AtInat_cest = objTabCESTInfo.AtInat_cest

        Catch ex As Exception
            Throw 
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an Info with missing required fields never reaches the base Insert.
    ''' </summary>
    Public Sub Insert(objTabCESTInfo As TabCESTInfo)
        Try
            'Verifica se dados não são nulos ("" ou nothing) para colunas declaradas como not null
            ValidaDados(objTabCESTInfo)

            'Metodo Insert herdado de BusinessEntity, recebe como parametro uma classe do tipo Info 
            MyBase.Insert(objTabCESTInfo)

        Catch ex As Exception
            Throw 
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same null checks as Insert before the base Alter.
    ''' </summary>
    Public Sub Alter(objTabCESTInfo As TabCESTInfo)
        Try
            'Verifica se dados não são nulos ("" ou nothing) para colunas declaradas como not null
            ValidaDados(objTabCESTInfo)

            'Metodo Alter herdado de BusinessEntity, recebe como parametro uma classe do tipo Info 
            MyBase.Alter(objTabCESTInfo)

        Catch ex As Exception
            Throw 
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the key and hands it to the Info overload, so both Delete paths
    ''' behave the same.
    ''' </summary>
    Public Sub Delete(Codigo_cest As String)
        Dim objTabCESTInfo As TabCESTInfo
        Try
            ValidaDELETE(Codigo_cest)

            'Metodo Delete herdado de BusinessEntity, recebe como parametro uma classe do tipo Info 
            objTabCESTInfo = New TabCESTInfo
            objTabCESTInfo.Codigo_cest= Codigo_cest
            Me.Delete(objTabCESTInfo)

        Catch ex As Exception
            Throw 
        End Try
    End Sub

    ''' <summary>
    ''' Removes the record through the base Delete. It then also removes the matching row from the
    ''' loaded recordset, so the in-memory view agrees with the database.
    ''' </summary>
    Public Sub Delete(objTabCESTInfo As TabCESTInfo)
        Dim objOldTabCEST As New TabCEST
        Dim objOldTabCESTInfo As TabCESTInfo
        Try
            ValidaDELETE(objTabCESTInfo.Codigo_cest)

            'Metodo Delete herdado de BusinessEntity, recebe como parametro uma classe do tipo Info 
            MyBase.Delete(objTabCESTInfo)

            'Metodo FindByPrimaryKey que fara com que o ponteiro do Recordset fique posicionado no item 
            '  identificado pelo objeto passado como parametro (parametro deve ser do tipo Info) 
            If Me.RowCount Then
                ' The caller's cursor position and filter are saved here because the key lookup
                ' below moves the cursor. They are put back at the end whether or not a row was
                ' found.
                Me.ArmazenarPosicaoEFiltro()

                objOldTabCESTInfo = New TabCESTInfo
                objOldTabCESTInfo.Codigo_cest = objTabCESTInfo.Codigo_cest

                ' A fresh Info holding only the key drives the lookup, so the other fields of the
                ' caller's object play no part in finding the row.
                Me.FindByPrimaryKey(objOldTabCESTInfo)
                If Not Me.DefaultView.EOF Then

                    'metodo Delete do objeto Recordset, remove registro apontado pelo ponteiro 
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)

                    'com a alteração no BD, executa o metodo AcceptChanges para refletir a alteração no objeto 
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If
                ' Runs whether or not a matching row was found, so the cursor and filter always
                ' return to what the caller had.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw 
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new TabCESTInfo. If the cursor is before the first row or past
    ''' the last, the Info comes back with only its default values.
    ''' </summary>
    Public Function GetInfoData() As TabCESTInfo
        Dim objTabCEST As New TabCESTInfo

        'Verificar se consulta retornou alguma linha
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            'Pegar dados do RecordSet 

            objTabCEST.Codigo_cest = Codigo_cest

            objTabCEST.Descricao_cest = Descricao_cest

            objTabCEST.UsrCad_cest = UsrCad_cest

            objTabCEST.DataCad_cest = DataCad_cest

            objTabCEST.AtInat_cest = AtInat_cest

        End If

        GetInfoData = objTabCEST
    End Function
#End Region


	''' <summary>
	''' Each property calls the factory on every read and returns its result, giving the column's
	''' ADO name, SQL type and size. The sizes are VarChar 7, 500 and 8, and 0 for the DateTime and
	''' TinyInt columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters 
		
			Public Shared ReadOnly Property Codigo_cest As UAUADODB.Parameter
				Get
					' The declared size of 7 is passed with the parameter for this column.
					Return UAUADODBUtil.CriaADODBAParameter("@Codigo_cest", SqlDbType.VarChar, 7)
				End Get
			End Property

			Public Shared ReadOnly Property Descricao_cest As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Descricao_cest", SqlDbType.VarChar, 500)
				End Get
			End Property

			Public Shared ReadOnly Property UsrCad_cest As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cest", SqlDbType.VarChar, 8)
				End Get
			End Property

			Public Shared ReadOnly Property DataCad_cest As UAUADODB.Parameter
				Get
					' A size of 0 is passed for the DateTime type.
					Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cest", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property AtInat_cest As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cest", SqlDbType.TinyInt, 0)
				End Get
			End Property

	End Class

	''' <summary>
	''' Gives the column names as instance properties on a COM-visible class, returned through
	''' ColumnNamesCOM. ColumnNames below holds the same names as constants for .NET callers.
	''' </summary>
	<ComClass()>
	Public Class TabCESTColumnNames
		
		Public ReadOnly Property Codigo_cest As String
			Get
				Return "Codigo_cest"
			End Get
		End Property
		
		Public ReadOnly Property Descricao_cest As String
			Get
				Return "Descricao_cest"
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_cest As String
			Get
				Return "UsrCad_cest"
			End Get
		End Property
		
		Public ReadOnly Property DataCad_cest As String
			Get
				Return "DataCad_cest"
			End Get
		End Property
		
		Public ReadOnly Property AtInat_cest As String
			Get
				Return "AtInat_cest"
			End Get
		End Property
		
	End Class

	''' <summary>
	''' These constants are the column names used by the where, aggregate and join builders below.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		
        Public Const Codigo_cest As String = "Codigo_cest"
        Public Const Descricao_cest As String = "Descricao_cest"
        Public Const UsrCad_cest As String = "UsrCad_cest"
        Public Const DataCad_cest As String = "DataCad_cest"
        Public Const AtInat_cest As String = "AtInat_cest"

	End Class

	''' <summary>
	''' One Field slot per column, passed with the column name into the base GetField.
	''' </summary>
	Private Class MyFields
		Public Property Codigo_cest As UAUADODB.Field
		Public Property Descricao_cest As UAUADODB.Field
		Public Property UsrCad_cest As UAUADODB.Field
		Public Property DataCad_cest As UAUADODB.Field
		Public Property AtInat_cest As UAUADODB.Field
	End Class
	
	''' <summary>
	''' Builds filter conditions on the owning entity's Query. Each property adds an equality
	''' WhereParameter the first time it is read and keeps it, so setting its value later changes
	''' the condition already registered.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(entity As BusinessEntity)
			_entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter = Nothing
		''' <summary>
		''' Created once and kept. It is the only way the cached properties below add new
		''' parameters.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each property read here creates a new WhereParameter and adds it to the query. Reading
		''' the same property twice therefore registers two conditions on the same column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
		
	        Public ReadOnly Property Codigo_cest() As WhereParameter
	            Get
		            ' Pairs the column name with its typed parameter and an Equal operand, then
		            ' registers it under the entity's QuerySource.
		            Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_cest, Parameters.Codigo_cest, WhereParameter.Operand.Equal)
		            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		            Return where
	            End Get
	        End Property

	        Public ReadOnly Property Descricao_cest() As WhereParameter
	            Get
		            Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_cest, Parameters.Descricao_cest, WhereParameter.Operand.Equal)
		            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		            Return where
	            End Get
	        End Property

	        Public ReadOnly Property UsrCad_cest() As WhereParameter
	            Get
		            Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cest, Parameters.UsrCad_cest, WhereParameter.Operand.Equal)
		            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		            Return where
	            End Get
	        End Property

	        Public ReadOnly Property DataCad_cest() As WhereParameter
	            Get
		            Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cest, Parameters.DataCad_cest, WhereParameter.Operand.Equal)
		            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		            Return where
	            End Get
	        End Property

	        Public ReadOnly Property AtInat_cest() As WhereParameter
	            Get
		            Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_cest, Parameters.AtInat_cest, WhereParameter.Operand.Equal)
		            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		            Return where
	            End Get
	        End Property

			Private _clause as WhereClause
		End Class

		Private _Codigo_cest_W As WhereParameter
		
		Private _Descricao_cest_W As WhereParameter
		
		Private _UsrCad_cest_W As WhereParameter
		
		Private _DataCad_cest_W As WhereParameter
		
		Private _AtInat_cest_W As WhereParameter
		
	    ''' <summary>
	    ''' Caches the first TearOff result, so repeated reads return the same single condition
	    ''' until WhereClauseReset.
	    ''' </summary>
	    Public ReadOnly Property Codigo_cest() As WhereParameter
	        Get
	            If _Codigo_cest_W Is Nothing Then
	                _Codigo_cest_W = TearOff.Codigo_cest
	            End If
	            Return _Codigo_cest_W
	        End Get
	    End Property

	    Public ReadOnly Property Descricao_cest() As WhereParameter
	        Get
	            If _Descricao_cest_W Is Nothing Then
	                _Descricao_cest_W = TearOff.Descricao_cest
	            End If
	            Return _Descricao_cest_W
	        End Get
	    End Property

	    Public ReadOnly Property UsrCad_cest() As WhereParameter
	        Get
	            If _UsrCad_cest_W Is Nothing Then
	                _UsrCad_cest_W = TearOff.UsrCad_cest
	            End If
	            Return _UsrCad_cest_W
	        End Get
	    End Property

	    Public ReadOnly Property DataCad_cest() As WhereParameter
	        Get
	            If _DataCad_cest_W Is Nothing Then
	                _DataCad_cest_W = TearOff.DataCad_cest
	            End If
	            Return _DataCad_cest_W
	        End Get
	    End Property

	    Public ReadOnly Property AtInat_cest() As WhereParameter
	        Get
	            If _AtInat_cest_W Is Nothing Then
	                _AtInat_cest_W = TearOff.AtInat_cest
	            End If
	            Return _AtInat_cest_W
	        End Get
	    End Property

			''' <summary>
			''' Clears the cached conditions and flushes all where parameters from the query. The
			''' next read of a property registers a fresh condition.
			''' </summary>
			Public Sub WhereClauseReset()
			


			_Codigo_cest_W = Nothing
			_Descricao_cest_W = Nothing
			_UsrCad_cest_W = Nothing
			_DataCad_cest_W = Nothing
			_AtInat_cest_W = Nothing
					Me._entity.Query.FlushWhereParameters()

			End Sub
	
		Private _entity As BusinessEntity
	End Class	

	''' <summary>
	''' Works like WhereClause but registers AggregateParameters, again caching one per column until
	''' AggregateClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(entity As BusinessEntity)
			_entity = entity
		End Sub
	
		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	        Public ReadOnly Property Codigo_cest() As AggregateParameter
	            Get
		            ' The aggregate parameter is added without the QuerySource argument that the
		            ' where parameters take.
		            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_cest, Parameters.Codigo_cest)
		            Me._clause._entity.Query.AddAggregateParameter(where)
		            Return where
	            End Get
	        End Property

	        Public ReadOnly Property Descricao_cest() As AggregateParameter
	            Get
		            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_cest, Parameters.Descricao_cest)
		            Me._clause._entity.Query.AddAggregateParameter(where)
		            Return where
	            End Get
	        End Property

	        Public ReadOnly Property UsrCad_cest() As AggregateParameter
	            Get
		            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cest, Parameters.UsrCad_cest)
		            Me._clause._entity.Query.AddAggregateParameter(where)
		            Return where
	            End Get
	        End Property

	        Public ReadOnly Property DataCad_cest() As AggregateParameter
	            Get
		            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cest, Parameters.DataCad_cest)
		            Me._clause._entity.Query.AddAggregateParameter(where)
		            Return where
	            End Get
	        End Property

	        Public ReadOnly Property AtInat_cest() As AggregateParameter
	            Get
		            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cest, Parameters.AtInat_cest)
		            Me._clause._entity.Query.AddAggregateParameter(where)
		            Return where
	            End Get
	        End Property

			Private _clause as AggregateClause
		End Class

		Private _Codigo_cest_W As AggregateParameter
		
		Private _Descricao_cest_W As AggregateParameter
		
		Private _UsrCad_cest_W As AggregateParameter
		
		Private _DataCad_cest_W As AggregateParameter
		
		Private _AtInat_cest_W As AggregateParameter
		
	    Public ReadOnly Property Codigo_cest() As AggregateParameter
	        Get
	            If _Codigo_cest_W Is Nothing Then
	                _Codigo_cest_W = TearOff.Codigo_cest
	            End If
	            Return _Codigo_cest_W
	        End Get
	    End Property

	    Public ReadOnly Property Descricao_cest() As AggregateParameter
	        Get
	            If _Descricao_cest_W Is Nothing Then
	                _Descricao_cest_W = TearOff.Descricao_cest
	            End If
	            Return _Descricao_cest_W
	        End Get
	    End Property

	    Public ReadOnly Property UsrCad_cest() As AggregateParameter
	        Get
	            If _UsrCad_cest_W Is Nothing Then
	                _UsrCad_cest_W = TearOff.UsrCad_cest
	            End If
	            Return _UsrCad_cest_W
	        End Get
	    End Property

	    Public ReadOnly Property DataCad_cest() As AggregateParameter
	        Get
	            If _DataCad_cest_W Is Nothing Then
	                _DataCad_cest_W = TearOff.DataCad_cest
	            End If
	            Return _DataCad_cest_W
	        End Get
	    End Property

	    Public ReadOnly Property AtInat_cest() As AggregateParameter
	        Get
	            If _AtInat_cest_W Is Nothing Then
	                _AtInat_cest_W = TearOff.AtInat_cest
	            End If
	            Return _AtInat_cest_W
	        End Get
	    End Property

			''' <summary>
			''' Both the cached parameters and those in the query are cleared, so the two stay in
			''' step.
			''' </summary>
			Public Sub AggregateClauseReset()
			


			_Codigo_cest_W = Nothing
			_Descricao_cest_W = Nothing
			_UsrCad_cest_W = Nothing
			_DataCad_cest_W = Nothing
			_AtInat_cest_W = Nothing
					Me._entity.Query.FlushAggregateParameters()

			End Sub
	
		Private _entity As BusinessEntity
	End Class	

	''' <summary>
	''' Wraps one JoinParameter. It sets the columns taken from the joined table and the join
	''' conditions, which are kept in that JoinParameter's JoinConditions dictionary keyed by column
	''' name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		Public Sub New( JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' The column name is passed to the JoinParameter's list of result columns from the joined
		''' table.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the cached conditions together. Otherwise a cached property
		''' would keep handing back a condition that is no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Codigo_cest_J = Nothing
			_Descricao_cest_J = Nothing
			_UsrCad_cest_J = Nothing
			_DataCad_cest_J = Nothing
			_AtInat_cest_J = Nothing
		End Sub

		''' <summary>
		''' Finds or adds a condition on the wrapped join, so calling it twice for the same column
		''' returns the same JoinCondition.
		''' </summary>
		Public Function AddJoinCondition( 
			FromJoinClause As JoinClause,
			ColumnParameter As UAUADODB.Parameter, 
			Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal 
		) As JoinCondition

			Dim JoinCond As JoinCondition
			Dim ColumnName As String

			' With no source clause the key is the bare column name. With one it is qualified by
			' that join's alias, for example alias T2 and "@Codigo_cest" give
			' "[T2].[Codigo_cest]". So the same column from two different aliases gets two
			' separate conditions.
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' A key already present returns the stored condition, and in that case the Operand
			' argument is not applied.
			If _joinparameter.JoinConditions.ContainsKey( ColumnName ) Then
				JoinCond = _joinparameter.JoinConditions(ColumnName)
			Else
				JoinCond = New JoinCondition( ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing )
				_joinparameter.AddJoinCondition( JoinCond )
			End If

			Return JoinCond

		End Function

		Private _Codigo_cest_J As JoinCondition
		
		Private _Descricao_cest_J As JoinCondition
		
		Private _UsrCad_cest_J As JoinCondition
		
		Private _DataCad_cest_J As JoinCondition
		
		Private _AtInat_cest_J As JoinCondition
		
	    ''' <summary>
	    ''' Caches the TearOff result for this column until ClearJoinConditions.
	    ''' </summary>
	    Public ReadOnly Property Codigo_cest() As JoinCondition
	        Get
	            If _Codigo_cest_J Is Nothing Then
	                _Codigo_cest_J = TearOff.Codigo_cest
	            End If
	            Return _Codigo_cest_J
	        End Get
	    End Property
	    
	    Public ReadOnly Property Descricao_cest() As JoinCondition
	        Get
	            If _Descricao_cest_J Is Nothing Then
	                _Descricao_cest_J = TearOff.Descricao_cest
	            End If
	            Return _Descricao_cest_J
	        End Get
	    End Property
	    
	    Public ReadOnly Property UsrCad_cest() As JoinCondition
	        Get
	            If _UsrCad_cest_J Is Nothing Then
	                _UsrCad_cest_J = TearOff.UsrCad_cest
	            End If
	            Return _UsrCad_cest_J
	        End Get
	    End Property
	    
	    Public ReadOnly Property DataCad_cest() As JoinCondition
	        Get
	            If _DataCad_cest_J Is Nothing Then
	                _DataCad_cest_J = TearOff.DataCad_cest
	            End If
	            Return _DataCad_cest_J
	        End Get
	    End Property
	    
	    Public ReadOnly Property AtInat_cest() As JoinCondition
	        Get
	            If _AtInat_cest_J Is Nothing Then
	                _AtInat_cest_J = TearOff.AtInat_cest
	            End If
	            Return _AtInat_cest_J
	        End Get
	    End Property
	    
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Created on first read over the same JoinParameter, so conditions it adds land in the
		''' dictionary this clause reads.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter = Nothing
		''' <summary>
		''' Each property looks up its column by its bare name and only adds a new Equal condition,
		''' tied to "TabCEST", when none exists. So it never adds a duplicate, even across fresh
		''' JoinClause wrappers.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	        Public ReadOnly Property Codigo_cest() As JoinCondition
	            Get
						Dim JoinCond As JoinCondition
						If (Me._clause.JoinConditions.ContainsKey( "Codigo_cest" )) Then
							JoinCond = Me._clause.JoinConditions("Codigo_cest")
						Else
							' The last argument names this table, and the key is the unqualified
							' column name, so it matches a condition added through
							' AddJoinCondition with no source clause.
							JoinCond = New JoinCondition( "Codigo_cest", Parameters.Codigo_cest, "", WhereParameter.Operand.Equal, False, Nothing, "TabCEST")
							Me._clause.AddJoinCondition( JoinCond )
						End If
						Return JoinCond
					End Get
	        End Property

	        Public ReadOnly Property Descricao_cest() As JoinCondition
	            Get
						Dim JoinCond As JoinCondition
						If (Me._clause.JoinConditions.ContainsKey( "Descricao_cest" )) Then
							JoinCond = Me._clause.JoinConditions("Descricao_cest")
						Else
							JoinCond = New JoinCondition( "Descricao_cest", Parameters.Descricao_cest, "", WhereParameter.Operand.Equal, False, Nothing, "TabCEST")
							Me._clause.AddJoinCondition( JoinCond )
						End If
						Return JoinCond
					End Get
	        End Property

	        Public ReadOnly Property UsrCad_cest() As JoinCondition
	            Get
						Dim JoinCond As JoinCondition
						If (Me._clause.JoinConditions.ContainsKey( "UsrCad_cest" )) Then
							JoinCond = Me._clause.JoinConditions("UsrCad_cest")
						Else
							JoinCond = New JoinCondition( "UsrCad_cest", Parameters.UsrCad_cest, "", WhereParameter.Operand.Equal, False, Nothing, "TabCEST")
							Me._clause.AddJoinCondition( JoinCond )
						End If
						Return JoinCond
					End Get
	        End Property

	        Public ReadOnly Property DataCad_cest() As JoinCondition
	            Get
						Dim JoinCond As JoinCondition
						If (Me._clause.JoinConditions.ContainsKey( "DataCad_cest" )) Then
							JoinCond = Me._clause.JoinConditions("DataCad_cest")
						Else
							JoinCond = New JoinCondition( "DataCad_cest", Parameters.DataCad_cest, "", WhereParameter.Operand.Equal, False, Nothing, "TabCEST")
							Me._clause.AddJoinCondition( JoinCond )
						End If
						Return JoinCond
					End Get
	        End Property

	        Public ReadOnly Property AtInat_cest() As JoinCondition
	            Get
						Dim JoinCond As JoinCondition
						If (Me._clause.JoinConditions.ContainsKey( "AtInat_cest" )) Then
							JoinCond = Me._clause.JoinConditions("AtInat_cest")
						Else
							JoinCond = New JoinCondition( "AtInat_cest", Parameters.AtInat_cest, "", WhereParameter.Operand.Equal, False, Nothing, "TabCEST")
							Me._clause.AddJoinCondition( JoinCond )
						End If
						Return JoinCond
					End Get
	        End Property

			
			Private _clause as JoinParameter
		End Class

	End Class


	''' <summary>
	''' Indexes the registered joins by alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
	Inherits DynamicQuery.ListJoinsParameter	

		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
		Get
				' Each lookup wraps the stored JoinParameter in a new JoinClause, or returns
				' Nothing for an unknown alias. The conditions survive between lookups because
				' they live in the JoinParameter, though each wrapper's cached fields do not.
				If (MyBase.Contains(JoinedAlias)) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
		End Get
		End Property
	End Class
End Class
