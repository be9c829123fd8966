' Maps the ObrUsr table, keyed by Emp_uo, Obr_uo and Usr_uo, onto an ADO-style entity that loads
' rows, exposes the current row through typed and string properties, and builds INSERT, UPDATE and
' DELETE commands. Parameter definitions come from the nested Parameters class, and
' CreateParameters fixes their order, which the insert column list and "?" placeholders follow.
' The public AddNew, Insert and Alter overloads validate an ObrUsrInfo before they touch the row
' or the base. Delete passes to the base and then removes the matching row from any loaded
' recordset. Where, Aggregate and Joins are created on first use and add conditions to the
' entity's Query, which keeps them until their reset methods flush it.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Esta classe permite a abertura de queries, leitura e inserção.
''' </summary>

Public MustInherit Class _ObrUsr
	Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot together with the
    ''' column name to GetField, so these six names must match the column names used throughout the
    ''' class.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created lazily by Where, with one per entity instance, so conditions built through it
    ''' collect on this entity's Query until WhereClauseReset runs.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created and handed to Query.SetJoins on the first read of Joins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Sets the table name that every SQL string built here embeds, e.g. "DELETE FROM [ObrUsr]
    ''' WHERE ...".
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ObrUsr"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' No parameters are passed, so the statement is the plain text "SELECT * FROM ObrUsr", and the
    ''' result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The parameter dictionary gets the key in the order Usr_uo, Obr_uo, Emp_uo. The final text is
    ''' the helper's prefix built from those parameters, then the SELECT, then the key condition
    ''' from the base.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Emp_uo As Short, ByVal Obr_uo As String, ByVal Usr_uo As String) As Boolean
        Dim params As ListDictionary = New ListDictionary()
        Dim where As String = ""
        params.Add(Parameters.Usr_uo, Usr_uo)
        params.Add(Parameters.Obr_uo, Obr_uo)
        params.Add(Parameters.Emp_uo, Emp_uo)
        ' Whatever the helper builds from the three parameters is placed ahead of the SELECT text.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' At this point where is still empty, so this line ends with "WHERE ". The real condition
        ' is appended in the LoadFromSql call below.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
        where = MyBase.GetWherePrimaryKey()
        ' The final text is the prefix & "SELECT * FROM [ObrUsr] WHERE " & the key condition
        ' returned by GetWherePrimaryKey.
        Return MyBase.LoadFromSql(sql & where, params, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As ObrUsrColumnNames
        ' A Static local in an instance method lives per object, so each entity builds its
        ' ObrUsrColumnNames once and returns that same object on later calls.
        Static objColumnNames As ObrUsrColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New ObrUsrColumnNames()
        End If
        Return objColumnNames
    End Function

#Region "Properties"
    ''' <summary>
    ''' Typed accessors read and write the current row through GetField, which receives the cached
    ''' slot and the column name. Null handling is left to the base Get/Set calls, while the s_
    ''' variants below handle null explicitly.
    ''' </summary>
    Public Overridable Property Usr_uo() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Usr_uo, "Usr_uo"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Usr_uo, "Usr_uo"), Value)
        End Set
    End Property

    Public Overridable Property Obr_uo() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obr_uo, "Obr_uo"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obr_uo, "Obr_uo"), Value)
        End Set
    End Property

    Public Overridable Property Emp_uo() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Emp_uo, "Emp_uo"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Emp_uo, "Emp_uo"), Value)
        End Set
    End Property

    Public Overridable Property Quem_uo() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Quem_uo, "Quem_uo"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Quem_uo, "Quem_uo"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_uo() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_uo, "Anexos_uo"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_uo, "Anexos_uo"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_Uo() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Uo, "DataAlt_Uo"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Uo, "DataAlt_Uo"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' String views map a null column to "" and map "" back to null. Any other text is converted by
    ''' the base ...AsString helper and stored through the typed property, so s_Emp_uo = "12" sets
    ''' Emp_uo to 12.
    ''' </summary>
    Public Overridable Property s_Usr_uo() As String
        Get
            If MyBase.IsColumnNull("Usr_uo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Usr_uo, "Usr_uo"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty string clears the column. Text made only of spaces still goes
            ' through conversion.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Usr_uo")
            Else
                Me.Usr_uo = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obr_uo() As String
        Get
            If MyBase.IsColumnNull("Obr_uo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obr_uo, "Obr_uo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obr_uo")
            Else
                Me.Obr_uo = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Emp_uo() As String
        Get
            If MyBase.IsColumnNull("Emp_uo") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Emp_uo, "Emp_uo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Emp_uo")
            Else
                ' The text becomes a Short inside SetShortAsString, before the value is assigned
                ' to Emp_uo.
                Me.Emp_uo = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Quem_uo() As String
        Get
            If MyBase.IsColumnNull("Quem_uo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Quem_uo, "Quem_uo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Quem_uo")
            Else
                Me.Quem_uo = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_uo() As String
        Get
            If MyBase.IsColumnNull("Anexos_uo") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_uo, "Anexos_uo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_uo")
            Else
                Me.Anexos_uo = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_Uo() As String
        Get
            If MyBase.IsColumnNull("DataAlt_Uo") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Uo, "DataAlt_Uo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_Uo")
            Else
                Me.DataAlt_Uo = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Created on the first read and reused afterwards. WhereClauseReset empties its conditions
    ''' without replacing the object.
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
    ''' Created on the first read and reused afterwards, and AggregateClauseReset empties it in the
    ''' same way.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#Region "Commands"
    ''' <summary>
    ''' The column list and the placeholder list come from the same loop over the parameters, so
    ''' their order matches CreateParameters. For the six parameters the text is INSERT INTO
    ''' [ObrUsr] ([Usr_uo],[Obr_uo],[Emp_uo],[Quem_uo],[Anexos_uo],[DataAlt_Uo]) VALUES
    ''' (?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim columns As New StringBuilder()
        Dim values As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        For Each param As Parameter In cmd.Parameters
            columns.Append("[")
            ' Parameter names carry an "@" prefix (see Parameters), and stripping it leaves the
            ' bare column name.
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")
            values.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma left by the loop. This relies on at
        ' least one parameter, and CreateParameters always appends six.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' All six columns are appended, and the base then builds the UPDATE text from that parameter
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, in the order Usr_uo, Obr_uo, Emp_uo. The key
    ''' condition itself comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Usr_uo)
        cmd.Parameters.Append(Parameters.Obr_uo)
        cmd.Parameters.Append(Parameters.Emp_uo)
        ' The command text begins with what the helper builds from those parameters, and the
        ' DELETE statement is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This order fixes both the column order and the positional "?" order in GetInsertCommand, so
    ''' reordering these lines changes both together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Usr_uo)
        cmd.Parameters.Append(Parameters.Obr_uo)
        cmd.Parameters.Append(Parameters.Emp_uo)
        cmd.Parameters.Append(Parameters.Quem_uo)
        cmd.Parameters.Append(Parameters.Anexos_uo)
        cmd.Parameters.Append(Parameters.DataAlt_Uo)
    End Sub

    ''' <summary>
    ''' Supplies the three-column composite key, listed as Emp_uo, Obr_uo, Usr_uo, whenever the base
    ''' asks for the key fields.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Emp_uo", "Obr_uo", "Usr_uo"}
    End Function
#End Region

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For example,
    ''' Index 3 makes three MoveNext calls and lands on the fourth row. Index at or beyond RowCount
    ''' leaves the cursor on the last row, and Index 0 or below leaves it on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' The loop runs RowCount - 1 times, so with RowCount 5 it makes four moves and stops
            ' on index 4. With RowCount 0 the range 0 To -2 is empty, so only Rewind runs.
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

#Region "Joins"
	''' <summary>
	''' The indexer wraps the stored join parameter for an alias in a new JoinClause, or returns
	''' Nothing when the alias is absent, so callers must check for Nothing.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Each read builds a new wrapper, so its cached conditions do not persist
					' between lookups. The tear-off reuses conditions already stored in the join
					' parameter, so repeated lookups add no duplicates.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	Public ReadOnly Property Joins As JoinsProxy
		Get 
			If Me._joins Is Nothing Then
				Me._joins = new JoinsProxy()
				Query.SetJoins(Me._joins)
			End If
			Return Me._joins
		End Get
	End Property

#End Region

#Region "Validações"

    ''' <summary>
    ''' Runs the not-null check, and the Catch block rethrows the original exception unchanged to
    ''' the caller.
    ''' </summary>
    Private Sub ValidaDados(objObrUsrInfo As ObrUsrInfo)
        Try
            ValidaDadosNotNull(objObrUsrInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Emp_uo As System.Int16, ByVal Obr_uo As String, ByVal Usr_uo As String)

    End Sub

    ''' <summary>
    ''' Collects every missing field in one pass instead of stopping at the first, so Usr_uo and
    ''' Quem_uo both Nothing give "Usr_uo,Quem_uo,". Only the three string fields are checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objObrUsrInfo As ObrUsrInfo)
        Dim campo As String = ""
        Try
            If objObrUsrInfo.Usr_uo Is Nothing Then
                campo &= "Usr_uo" & ","
            End If
            If objObrUsrInfo.Obr_uo Is Nothing Then
                campo &= "Obr_uo" & ","
            End If
            If objObrUsrInfo.Quem_uo Is Nothing Then
                campo &= "Quem_uo" & ","
            End If

            If campo <> "" Then
                ' The list keeps its trailing comma and is passed as the second argument, with an
                ' empty string as the first.
                Throw New ExceptionValoresInvalidos("", campo)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew e Insert Públicos"

    ''' <summary>
    ''' Validates the object, then either reuses a loaded row with the same key or appends a new
    ''' one, and finally copies every field into that row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objObrUsrInfo As ObrUsrInfo)

        Try
            ValidaDados(objObrUsrInfo)

            'O fragmento de código abaixo permite inibir duplicatas com base na chave primária
            If MyBase.RowCount <> 0 Then
                ' The key search moves the cursor. On a match the cursor stays on that row, and
                ' the assignments below overwrite it rather than adding a second row. Only EOF,
                ' meaning no match, leads to MyBase.AddNew.
                MyBase.FindByPrimaryKey(objObrUsrInfo)
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no loaded rows there is nothing to search, so a row is always appended.
                MyBase.AddNew()
            End If

            ' These four fields are assigned without a null check, since ValidaDados has already
            ' rejected Nothing for the three string ones.
            Me.Usr_uo = objObrUsrInfo.Usr_uo
            Me.Obr_uo = objObrUsrInfo.Obr_uo
            Me.Emp_uo = objObrUsrInfo.Emp_uo
            Me.Quem_uo = objObrUsrInfo.Quem_uo

            ' The nullable columns copy their nullness from the info object, so a null there also
            ' clears any value the overwritten row held.
            If objObrUsrInfo.IsColumnNull(objObrUsrInfo.ColumnNames.Anexos_uo) Then
                MyBase.SetColumnNull(objObrUsrInfo.ColumnNames.Anexos_uo)
            Else
                Me.Anexos_uo = objObrUsrInfo.Anexos_uo
            End If
            If objObrUsrInfo.IsColumnNull(objObrUsrInfo.ColumnNames.DataAlt_Uo) Then
                MyBase.SetColumnNull(objObrUsrInfo.ColumnNames.DataAlt_Uo)
            Else
                Me.DataAlt_Uo = objObrUsrInfo.DataAlt_Uo
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs first, so an object that fails the not-null check never reaches the base
    ''' Insert.
    ''' </summary>
    Public Overloads Sub Insert(objObrUsrInfo As ObrUsrInfo)

        Try
            ValidaDados(objObrUsrInfo)

            MyBase.Insert(objObrUsrInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Alter follows the same order as Insert: validate first, then pass the object to the base.
    ''' </summary>
    Public Overloads Sub Alter(objObrUsrInfo As ObrUsrInfo)

        Try
            ValidaDados(objObrUsrInfo)

            MyBase.Alter(objObrUsrInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Delete Público"

    ''' <summary>
    ''' Builds an info object with only the three key fields set and delegates to the other
    ''' overload. The remaining fields stay at their defaults.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Emp_uo As System.Int16, ByVal Obr_uo As String, ByVal Usr_uo As String)
        Try
            ValidaDELETE(Emp_uo, Obr_uo, Usr_uo)

            Dim info As New ObrUsrInfo
            info.Usr_uo = Usr_uo
            info.Obr_uo = Obr_uo
            info.Emp_uo = Emp_uo
            Delete(info)
        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Passes the object to the base Delete. Then, if any rows are loaded, it also removes the row
    ''' with the same key from the in-memory recordset.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objObrUsrInfo As ObrUsrInfo)
        Dim bl As New ObrUsr
        Try
            ValidaDELETE(objObrUsrInfo.Emp_uo, objObrUsrInfo.Obr_uo, objObrUsrInfo.Usr_uo)

            MyBase.Delete(objObrUsrInfo)

            If MyBase.RowCount <> 0 Then
                ' Position and filter are saved before the search because FindByPrimaryKey moves
                ' the cursor. RestaurarPosicaoFiltro puts them back once the local row is handled.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh info object that carries only the key fields.
                Dim objChaveprimariaInfo As New ObrUsrInfo
                objChaveprimariaInfo.Usr_uo = objObrUsrInfo.Usr_uo
                objChaveprimariaInfo.Obr_uo = objObrUsrInfo.Obr_uo
                objChaveprimariaInfo.Emp_uo = objObrUsrInfo.Emp_uo
                MyBase.FindByPrimaryKey(objChaveprimariaInfo)
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' adAffectCurrent limits both the delete and the accept to the row under the
                    ' cursor. When the search ends at EOF, the loaded rows are left unchanged.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch
            Throw
        End Try

    End Sub
#End Region

#Region "Preenche Info"
    ''' <summary>
    ''' Copies the current row into a new info object. The nullable columns are copied only when
    ''' they hold a value, so a null leaves that info field at its default.
    ''' </summary>
    Public Function GetInfoData() As ObrUsrInfo
        Dim info As New ObrUsrInfo
        ' EOF or BOF means there is no current row; in that case a blank ObrUsrInfo is
        ' returned.
        If Not (CType(Me.DefaultView, RecordsetClass).EOF OrElse CType(Me.DefaultView, RecordsetClass).BOF) Then
            info.Usr_uo = Me.Usr_uo
            info.Obr_uo = Me.Obr_uo
            info.Emp_uo = Me.Emp_uo
            info.Quem_uo = Me.Quem_uo
            If Not MyBase.IsColumnNull("Anexos_uo") Then
                info.Anexos_uo = Me.Anexos_uo
            End If
            If Not MyBase.IsColumnNull("DataAlt_Uo") Then
                info.DataAlt_Uo = Me.DataAlt_Uo
            End If
        End If
        Return info
    End Function
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Offers two ways to add a condition. The named properties cache one WhereParameter per
    ''' column, so repeated reads return the same condition, while each TearOff read creates and
    ''' registers a new one, allowing several conditions on one column.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
		<ComVisible(False)>
		Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Usr_uo() As WhereParameter
				Get
					' Each read registers a new Equal condition with the entity's Query under
					' QuerySource and returns it to the caller.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usr_uo, Parameters.Usr_uo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obr_uo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obr_uo, Parameters.Obr_uo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Emp_uo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_uo, Parameters.Emp_uo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_uo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Quem_uo, Parameters.Quem_uo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_uo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_uo, Parameters.Anexos_uo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Uo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Uo, Parameters.DataAlt_Uo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

	
			Private _clause as WhereClause
		End Class
#End Region	

		Public ReadOnly Property Usr_uo() As WhereParameter 
			Get
				If _Usr_uo_W Is Nothing Then
					' The first read goes through the tear-off, which registers the condition.
					' Later reads return the cached instance without registering it again.
					_Usr_uo_W = TearOff.Usr_uo
				End If
				Return _Usr_uo_W
			End Get
		End Property

		Public ReadOnly Property Obr_uo() As WhereParameter 
			Get
				If _Obr_uo_W Is Nothing Then
					_Obr_uo_W = TearOff.Obr_uo
				End If
				Return _Obr_uo_W
			End Get
		End Property

		Public ReadOnly Property Emp_uo() As WhereParameter 
			Get
				If _Emp_uo_W Is Nothing Then
					_Emp_uo_W = TearOff.Emp_uo
				End If
				Return _Emp_uo_W
			End Get
		End Property

		Public ReadOnly Property Quem_uo() As WhereParameter 
			Get
				If _Quem_uo_W Is Nothing Then
					_Quem_uo_W = TearOff.Quem_uo
				End If
				Return _Quem_uo_W
			End Get
		End Property

		Public ReadOnly Property Anexos_uo() As WhereParameter 
			Get
				If _Anexos_uo_W Is Nothing Then
					_Anexos_uo_W = TearOff.Anexos_uo
				End If
				Return _Anexos_uo_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Uo() As WhereParameter 
			Get
				If _DataAlt_Uo_W Is Nothing Then
					_DataAlt_Uo_W = TearOff.DataAlt_Uo
				End If
				Return _DataAlt_Uo_W
			End Get
		End Property

		Private _Usr_uo_W As WhereParameter = Nothing
		Private _Obr_uo_W As WhereParameter = Nothing
		Private _Emp_uo_W As WhereParameter = Nothing
		Private _Quem_uo_W As WhereParameter = Nothing
		Private _Anexos_uo_W As WhereParameter = Nothing
		Private _DataAlt_Uo_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the cache would leave the conditions in Query, and
		''' flushing only Query would leave stale cached objects. After both, the next read
		''' registers afresh.
		''' </summary>
		Public Sub WhereClauseReset()

		_Usr_uo_W = Nothing
		_Obr_uo_W = Nothing
		_Emp_uo_W = Nothing
		_Quem_uo_W = Nothing
		_Anexos_uo_W = Nothing
		_DataAlt_Uo_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
				

    End Class    
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause: the named properties cache one AggregateParameter per column, while the
    ''' TearOff properties register a new one on every read.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
    <ComVisible(False)>
    Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
		
	
			Public ReadOnly Property Usr_uo() As AggregateParameter
				Get
					' Aggregates are registered through AddAggregateParameter without the table
					' name, unlike where conditions, which pass QuerySource.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usr_uo, Parameters.Usr_uo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obr_uo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obr_uo, Parameters.Obr_uo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Emp_uo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_uo, Parameters.Emp_uo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_uo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_uo, Parameters.Quem_uo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_uo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_uo, Parameters.Anexos_uo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Uo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Uo, Parameters.DataAlt_Uo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

	
			Private _clause as AggregateClause
		End Class
#End Region	

		Public ReadOnly Property Usr_uo() As AggregateParameter 
			Get
				If _Usr_uo_W Is Nothing Then
					' The first read registers the aggregate through the tear-off, and later reads
					' reuse the cached one.
					_Usr_uo_W = TearOff.Usr_uo
				End If
				Return _Usr_uo_W
			End Get
		End Property

		Public ReadOnly Property Obr_uo() As AggregateParameter 
			Get
				If _Obr_uo_W Is Nothing Then
					_Obr_uo_W = TearOff.Obr_uo
				End If
				Return _Obr_uo_W
			End Get
		End Property

		Public ReadOnly Property Emp_uo() As AggregateParameter 
			Get
				If _Emp_uo_W Is Nothing Then
					_Emp_uo_W = TearOff.Emp_uo
				End If
				Return _Emp_uo_W
			End Get
		End Property

		Public ReadOnly Property Quem_uo() As AggregateParameter 
			Get
				If _Quem_uo_W Is Nothing Then
					_Quem_uo_W = TearOff.Quem_uo
				End If
				Return _Quem_uo_W
			End Get
		End Property

		Public ReadOnly Property Anexos_uo() As AggregateParameter 
			Get
				If _Anexos_uo_W Is Nothing Then
					_Anexos_uo_W = TearOff.Anexos_uo
				End If
				Return _Anexos_uo_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Uo() As AggregateParameter 
			Get
				If _DataAlt_Uo_W Is Nothing Then
					_DataAlt_Uo_W = TearOff.DataAlt_Uo
				End If
				Return _DataAlt_Uo_W
			End Get
		End Property

		Private _Usr_uo_W As AggregateParameter = Nothing
		Private _Obr_uo_W As AggregateParameter = Nothing
		Private _Emp_uo_W As AggregateParameter = Nothing
		Private _Quem_uo_W As AggregateParameter = Nothing
		Private _Anexos_uo_W As AggregateParameter = Nothing
		Private _DataAlt_Uo_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregates and flushes them from Query, so the next read registers
		''' afresh.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Usr_uo_W = Nothing
		_Obr_uo_W = Nothing
		_Emp_uo_W = Nothing
		_Quem_uo_W = Nothing
		_Anexos_uo_W = Nothing
		_DataAlt_Uo_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity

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
				

    End Class    
#End Region	


    ''' <summary>
    ''' Wraps one join parameter whose JoinConditions dictionary is keyed by column. A tear-off read
    ''' returns the stored condition when one exists and adds a new one only when it is missing.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

#Region "Join TearOff's"
    <ComVisible(False)>
    Public Class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub
		
	
		Public ReadOnly Property Usr_uo() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Usr_uo) Then
					where = Me._clause.JoinConditions(ColumnNames.Usr_uo)
				Else
					' A new condition compares this table's column using Equal, and its last
					' argument names the table "ObrUsr".
					where = New JoinCondition(ColumnNames.Usr_uo, Parameters.Usr_uo, "", WhereParameter.Operand.Equal, False, Nothing, "ObrUsr")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Obr_uo() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obr_uo) Then
					where = Me._clause.JoinConditions(ColumnNames.Obr_uo)
				Else
					where = New JoinCondition(ColumnNames.Obr_uo, Parameters.Obr_uo, "", WhereParameter.Operand.Equal, False, Nothing, "ObrUsr")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Emp_uo() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Emp_uo) Then
					where = Me._clause.JoinConditions(ColumnNames.Emp_uo)
				Else
					where = New JoinCondition(ColumnNames.Emp_uo, Parameters.Emp_uo, "", WhereParameter.Operand.Equal, False, Nothing, "ObrUsr")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Quem_uo() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Quem_uo) Then
					where = Me._clause.JoinConditions(ColumnNames.Quem_uo)
				Else
					where = New JoinCondition(ColumnNames.Quem_uo, Parameters.Quem_uo, "", WhereParameter.Operand.Equal, False, Nothing, "ObrUsr")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_uo() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_uo) Then
					where = Me._clause.JoinConditions(ColumnNames.Anexos_uo)
				Else
					where = New JoinCondition(ColumnNames.Anexos_uo, Parameters.Anexos_uo, "", WhereParameter.Operand.Equal, False, Nothing, "ObrUsr")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_Uo() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Uo) Then
					where = Me._clause.JoinConditions(ColumnNames.DataAlt_Uo)
				Else
					where = New JoinCondition(ColumnNames.DataAlt_Uo, Parameters.DataAlt_Uo, "", WhereParameter.Operand.Equal, False, Nothing, "ObrUsr")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

	
		Private _clause as JoinParameter
		End Class
#End Region

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property Usr_uo() As JoinCondition 
			Get
				If _Usr_uo_J Is Nothing Then
					' The cache sits on this wrapper, but the underlying condition lives in the
					' join parameter, so another wrapper for the same alias still finds it.
					_Usr_uo_J = TearOff.Usr_uo
				End If
				Return _Usr_uo_J
			End Get
		End Property

		Public ReadOnly Property Obr_uo() As JoinCondition 
			Get
				If _Obr_uo_J Is Nothing Then
					_Obr_uo_J = TearOff.Obr_uo
				End If
				Return _Obr_uo_J
			End Get
		End Property

		Public ReadOnly Property Emp_uo() As JoinCondition 
			Get
				If _Emp_uo_J Is Nothing Then
					_Emp_uo_J = TearOff.Emp_uo
				End If
				Return _Emp_uo_J
			End Get
		End Property

		Public ReadOnly Property Quem_uo() As JoinCondition 
			Get
				If _Quem_uo_J Is Nothing Then
					_Quem_uo_J = TearOff.Quem_uo
				End If
				Return _Quem_uo_J
			End Get
		End Property

		Public ReadOnly Property Anexos_uo() As JoinCondition 
			Get
				If _Anexos_uo_J Is Nothing Then
					_Anexos_uo_J = TearOff.Anexos_uo
				End If
				Return _Anexos_uo_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_Uo() As JoinCondition 
			Get
				If _DataAlt_Uo_J Is Nothing Then
					_DataAlt_Uo_J = TearOff.DataAlt_Uo
				End If
				Return _DataAlt_Uo_J
			End Get
		End Property

		Private _Usr_uo_J As JoinCondition = Nothing
		Private _Obr_uo_J As JoinCondition = Nothing
		Private _Emp_uo_J As JoinCondition = Nothing
		Private _Quem_uo_J As JoinCondition = Nothing
		Private _Anexos_uo_J As JoinCondition = Nothing
		Private _DataAlt_Uo_J As JoinCondition = Nothing

			Private _joinparameter as JoinParameter

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Built lazily from the wrapped join parameter rather than from this clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
			Me._tearOff = new TearOffJoinParameter(_joinparameter)
				End If
	
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column of the joined table to the result columns kept by the join parameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

	''' <summary>
	''' Clears the dictionary and the cached conditions together, so the next property read creates
	''' fresh conditions instead of returning removed ones.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_Usr_uo_J = Nothing
		_Obr_uo_J = Nothing
		_Emp_uo_J = Nothing
		_Quem_uo_J = Nothing
		_Anexos_uo_J = Nothing
		_DataAlt_Uo_J = Nothing
	End Sub	

		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim join As JoinCondition
			Dim key As String
			If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace("@", "")
			Else
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			If _joinparameter.JoinConditions.ContainsKey(key) Then
				join = _joinparameter.JoinConditions(key)
			Else
				join = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(join)
			End If
			
			Return join
		End Function
		
	End Class

	''' <summary>
	''' Represents parameters of table ObrUsr, and his datatypes.
	''' </summary>
	<ComVisible(False)>
    Public Class Parameters
#Region "Parameters"

				''' <summary>
				''' Each read calls the factory again rather than caching a parameter. Names carry
				''' the "@" prefix, the VarChar sizes are 8, 5 and 8, and the fixed-size types pass
				''' 0 as their size.
				''' </summary>
				Public Shared ReadOnly Property Usr_uo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Usr_uo", SqlDbType.VarChar, 8)
			End Get
		End Property

				Public Shared ReadOnly Property Obr_uo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obr_uo", SqlDbType.VarChar, 5)
			End Get
		End Property

				Public Shared ReadOnly Property Emp_uo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Emp_uo", SqlDbType.SmallInt, 0)
			End Get
		End Property

				Public Shared ReadOnly Property Quem_uo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Quem_uo", SqlDbType.VarChar, 8)
			End Get
		End Property

				Public Shared ReadOnly Property Anexos_uo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_uo", SqlDbType.TinyInt, 0)
			End Get
		End Property

				Public Shared ReadOnly Property DataAlt_Uo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Uo", SqlDbType.DateTime, 0)
			End Get
		End Property

		
#End Region
    End Class

#Region "For COM"
	''' <summary>
	''' Exposes the column names as instance properties because COM cannot read the Const fields of
	''' ColumnNames. ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<ComClass()>
	Public Class ObrUsrColumnNames

		Public ReadOnly Property Usr_uo() As String
			Get
				Return "Usr_uo"
			End Get
		End Property

		Public ReadOnly Property Obr_uo() As String
			Get
				Return "Obr_uo"
			End Get
		End Property

		Public ReadOnly Property Emp_uo() As String
			Get
				Return "Emp_uo"
			End Get
		End Property

		Public ReadOnly Property Quem_uo() As String
			Get
				Return "Quem_uo"
			End Get
		End Property

		Public ReadOnly Property Anexos_uo() As String
			Get
				Return "Anexos_uo"
			End Get
		End Property

		Public ReadOnly Property DataAlt_Uo() As String
			Get
				Return "DataAlt_Uo"
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' The query builders and the not-null handling in AddNew use these constants as column names
	''' and dictionary keys, so each value must equal the real column name.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
	
		Public Const Usr_uo As String = "Usr_uo"
		Public Const Obr_uo As String = "Obr_uo"
		Public Const Emp_uo As String = "Emp_uo"
		Public Const Quem_uo As String = "Quem_uo"
		Public Const Anexos_uo As String = "Anexos_uo"
		Public Const DataAlt_Uo As String = "DataAlt_Uo"
	End Class
	
    ''' <summary>
    ''' Represents fields of table 'ObrUsr'
    ''' </summary>
    Private class MyFields
        ''' <summary>
        ''' Plain storage slot for the Usr_uo Field, passed to GetField on every Usr_uo and s_Usr_uo
        ''' access.
        ''' </summary>
        Public Property Usr_uo() As Field
            Get
                Return Me._Usr_uo
            End Get
            Set
                Me._Usr_uo = Value
            End Set
        End Property
        Private _Usr_uo As Field

        Public Property Obr_uo() As Field
            Get
                Return Me._Obr_uo
            End Get
            Set
                Me._Obr_uo = Value
            End Set
        End Property
        Private _Obr_uo As Field

        Public Property Emp_uo() As Field
            Get
                Return Me._Emp_uo
            End Get
            Set
                Me._Emp_uo = Value
            End Set
        End Property
        Private _Emp_uo As Field

        Public Property Quem_uo() As Field
            Get
                Return Me._Quem_uo
            End Get
            Set
                Me._Quem_uo = Value
            End Set
        End Property
        Private _Quem_uo As Field

        Public Property Anexos_uo() As Field
            Get
                Return Me._Anexos_uo
            End Get
            Set
                Me._Anexos_uo = Value
            End Set
        End Property
        Private _Anexos_uo As Field

        Public Property DataAlt_Uo() As Field
            Get
                Return Me._DataAlt_Uo
            End Get
            Set
                Me._DataAlt_Uo = Value
            End Set
        End Property
        Private _DataAlt_Uo As Field

    End Class

End Class
