' Maps the GrpProg table, keyed by Grp_gp and Prog_gp, onto a recordset-backed entity built on
' SqlClientEntity. Typed and string-form properties read and write the five columns of the current
' row. The INSERT, UPDATE and DELETE commands are built from one shared set of column parameters.
' Info-object methods check that both key values are present before calling the base insert, alter
' and delete, and AddNew and Delete also find the row by primary key so the loaded recordset stays
' in step. Nested clause classes let callers add WHERE, aggregate and join conditions column by
' column, and cached per-column properties add each condition only once until the matching reset.
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Abstract entity for GrpProg. Every typed property works on whichever row the base recordset has
''' as current, so position (after a load, AddNew or FindByPrimaryKey) decides which record is read
''' or written.
''' </summary>
Public MustInherit Class _GrpProg
	Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column, which each typed property passes to GetField together with
    ''' the column name.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New()
        ' QuerySource is the table name placed into every generated SELECT, INSERT and DELETE, so
        ' this one assignment sets the target of all of them.
        Me.QuerySource = "GrpProg"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with a SELECT * that has no parameters, which is why Nothing is passed for
    ''' them.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

	''' <summary>
	''' Loads the rows that match both key values. The SQL is a parameter declaration header built
	''' from the two named parameters, then the SELECT, then the key condition.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Grp_gp As String, ByVal Prog_gp As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim where As String = ""
		
		parameters.Add(_GrpProg.Parameters.Grp_gp, Grp_gp)
		parameters.Add(_GrpProg.Parameters.Prog_gp, Prog_gp)

		Dim sqlParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		
		' where is still empty here, so this text ends in "WHERE ". The key condition from
		' GetWherePrimaryKey is appended when the command is passed to LoadFromSql.
		sqlParams &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

		where = Me.GetWherePrimaryKey()

		' The same ListDictionary supplies the values, keyed by the Parameter objects from the
		' Parameters class.
		Return Me.LoadFromSql(sqlParams & where, parameters, CommandTypeEnum.adCmdText)
	End Function

#Region "ColumnNamesCOM"
    ''' <summary>
    ''' Creates the COM column-name object on the first call and returns that same instance on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As GrpProgColumnNames

        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New GrpProgColumnNames()
        End If

        Return _columnNamesCOM
    End Function

    Private _columnNamesCOM As GrpProgColumnNames
#End Region

#Region "Properties"
	
	''' <summary>
	''' Key column. The setter writes into the current row through the base class's field access.
	''' </summary>
	Public Overridable Property Grp_gp As String 
		Get 
			Return MyBase.GetString(MyBase.GetField(fields.Grp_gp, ColumnNames.Grp_gp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Grp_gp, ColumnNames.Grp_gp), Value)
		End Set
	End Property

	Public Overridable Property Prog_gp As String 
		Get 
			Return MyBase.GetString(MyBase.GetField(fields.Prog_gp, ColumnNames.Prog_gp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Prog_gp, ColumnNames.Prog_gp), Value)
		End Set
	End Property

	''' <summary>
	''' The column is TinyInt, so the property is a Byte in the range 0 to 255.
	''' </summary>
	Public Overridable Property Atrib_gp As Byte 
		Get 
			Return MyBase.GetByte(MyBase.GetField(fields.Atrib_gp, ColumnNames.Atrib_gp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Atrib_gp, ColumnNames.Atrib_gp), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_gp As String 
		Get 
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_gp, ColumnNames.UsrCad_gp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_gp, ColumnNames.UsrCad_gp), Value)
		End Set
	End Property

	Public Overridable Property DataCad_gp As DateTime 
		Get 
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_gp, ColumnNames.DataCad_gp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_gp, ColumnNames.DataCad_gp), Value)
		End Set
	End Property


    ''' <summary>
    ''' String form of Grp_gp. A NULL column reads as String.Empty, and assigning String.Empty
    ''' stores NULL rather than an empty value, so the two cannot be told apart through this
    ''' property. Any other text passes through SetStringAsString before reaching the typed setter.
    ''' </summary>
    Public Overridable Property s_Grp_gp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Grp_gp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Grp_gp, ColumnNames.Grp_gp))
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Grp_gp)
            Else
                Me.Grp_gp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Prog_gp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Prog_gp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Prog_gp, ColumnNames.Prog_gp))
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Prog_gp)
            Else
                Me.Prog_gp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any text that is not empty is converted by SetByteAsString and then stored through Atrib_gp.
    ''' An empty string makes the column NULL.
    ''' </summary>
    Public Overridable Property s_Atrib_gp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Atrib_gp) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Atrib_gp, ColumnNames.Atrib_gp))
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Atrib_gp)
            Else
                Me.Atrib_gp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_gp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_gp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_gp, ColumnNames.UsrCad_gp))
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_gp)
            Else
                Me.UsrCad_gp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text goes through GetDateTimeAsString and SetDateTimeAsString, so its format is whatever
    ''' those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataCad_gp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_gp) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_gp, ColumnNames.DataCad_gp))
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_gp)
            Else
                Me.DataCad_gp = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

#End Region  

#Region "Where Clause"
    ''' <summary>
    ''' Created on the first read of Where and kept for the life of the entity, so its cached
    ''' per-column parameters last across calls.
    ''' </summary>
    Private _whereClause As _GrpProg.WhereClause = Nothing
    Public ReadOnly Property Where() As _GrpProg.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _GrpProg.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same single-instance pattern as Where, here for aggregate parameters.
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
	''' Builds a positional INSERT from the same five parameters used for updates. Each column name
	''' is the parameter name with "@" removed, and the trailing comma is cut from both lists. With
	''' the five parameters it yields INSERT INTO [GrpProg]
	''' ([Grp_gp],[Prog_gp],[Atrib_gp],[UsrCad_gp],[DataCad_gp]) VALUES (?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim columns As New System.Text.StringBuilder
		Dim values As New System.Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		Dim parameter As Parameter
		For Each parameter In cmd.Parameters
			columns.Append("[")
			columns.Append(parameter.Name.Replace("@", ""))
			columns.Append("],")
			' One "?" is added per parameter. The placeholders are bound by position, so the
			' column list and the values line up only because both follow the Append order in
			' CreateParameters.
			values.Append("?,")
		Next

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		
		Return cmd

	End Function

	''' <summary>
	''' The UPDATE text comes from the base GetSQLUpdate, which receives the full parameter
	''' collection in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command		
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
		Return cmd	
	End Function

	''' <summary>
	''' Only the two key parameters are appended, in the same order as GetPrimaryKeyFields. The text
	''' starts with the declaration built from them and is followed by a DELETE filtered on the key
	''' condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command			
		Dim cols As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Grp_gp)
		cmd.Parameters.Append(Parameters.Prog_gp)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)	

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()	
		Return cmd	

	End Function


	''' <summary>
	''' Used by both the insert and the update commands. The order here sets the INSERT column order
	''' and the order in which the "?" placeholders are bound.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Grp_gp)
		cmd.Parameters.Append(Parameters.Prog_gp)
		cmd.Parameters.Append(Parameters.Atrib_gp)
		cmd.Parameters.Append(Parameters.UsrCad_gp)
		cmd.Parameters.Append(Parameters.DataCad_gp)
	End Sub

	''' <summary>
	''' The key has two columns: Grp_gp, then Prog_gp.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As System.String()
	    Return New String() {ColumnNames.Grp_gp, ColumnNames.Prog_gp}
	End Function

    #Region "Fetch By Position"
    ''' <summary>
    ''' Index is clamped. Zero or negative gives the first row. RowCount or more moves to the last
    ''' row; for example, 3 rows and Index 5 means Rewind plus 2 MoveNext. Index 2 of 3 means two
    ''' MoveNext, landing on the third row. The walk is linear in Index on every call.
    ''' </summary>
    Public Sub Item(Index As Integer)
        ' With RowCount 0, every Index ends at Rewind alone. Zero or more takes this branch, where
        ' the loop from 0 to -2 runs no times, and a negative Index takes the next branch.
        If Index >= RowCount Then
            Rewind()
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            For i As Integer = 0 To Index - 1
                MoveNext()
            Next
        End If
    End Sub
    #End Region

    ''' <summary>
    ''' Created and handed to the Query through SetJoins on the first read only. Later reads return
    ''' that same proxy, so joins added through it go to the instance the Query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Runs before AddNew, Insert and Alter. The Try block only rethrows the same exception.
    ''' </summary>
    Private Sub ValidaDados(objGrpProgInfo As GrpProgInfo)

        Try
            ValidaDadosNotNull(objGrpProgInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(Grp_gp As String, Prog_gp As String)


    End Sub

    ''' <summary>
    ''' Checks only that the two key values are not Nothing, so empty strings pass. The missing
    ''' names are collected so that one exception reports all of them; for example, when both are
    ''' missing the text is "Grp_gp,Prog_gp," with the trailing comma kept.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objGrpProgInfo As GrpProgInfo)

        Dim strmsgerror As String = ""

        Try

            If objGrpProgInfo.Grp_gp Is Nothing Then
                strmsgerror &= "Grp_gp,"
            End If

            If objGrpProgInfo.Prog_gp Is Nothing Then
                strmsgerror &= "Prog_gp,"
            End If


            If strmsgerror <> "" Then
                Throw New ExceptionValoresInvalidos("", strmsgerror)

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Acts as an upsert on the loaded recordset. When rows exist, FindByPrimaryKey looks for the
    ''' same key, and a new row is added only if the search ends at EOF; otherwise the found row is
    ''' overwritten. When no rows are loaded, the search is skipped.
    ''' </summary>
    Public Overloads Sub AddNew(objGrpProgInfo As GrpProgInfo)
        Try

            ValidaDados(objGrpProgInfo)

            If RowCount <> 0 Then
                FindByPrimaryKey(objGrpProgInfo)

                If ((Me.DefaultView.EOF)) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            ' The row that is now current receives every value. Atrib_gp is copied without a null
            ' check, while the two nullable columns carry NULL across through SetColumnNull
            ' instead of reading a value.
            Me.Grp_gp = objGrpProgInfo.Grp_gp
            Me.Prog_gp = objGrpProgInfo.Prog_gp
            Me.Atrib_gp = objGrpProgInfo.Atrib_gp
            If objGrpProgInfo.IsColumnNull(objGrpProgInfo.ColumnNames().UsrCad_gp) Then
                MyBase.SetColumnNull(objGrpProgInfo.ColumnNames().UsrCad_gp)
            Else
                Me.UsrCad_gp = objGrpProgInfo.UsrCad_gp
            End If
            If objGrpProgInfo.IsColumnNull(objGrpProgInfo.ColumnNames().DataCad_gp) Then
                MyBase.SetColumnNull(objGrpProgInfo.ColumnNames().DataCad_gp)
            Else
                Me.DataCad_gp = objGrpProgInfo.DataCad_gp
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Checks the key values, then hands the info object to the base Insert.
    ''' </summary>
    Public Overloads Sub Insert(objGrpProgInfo As GrpProgInfo)

        Try
            ValidaDados(objGrpProgInfo)
            MyBase.Insert(objGrpProgInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Applies the same key check as Insert before calling the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(objGrpProgInfo As GrpProgInfo)

        Try
            ValidaDados(objGrpProgInfo)
            MyBase.Alter(objGrpProgInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object that holds only the two key values and passes it to the info overload.
    ''' </summary>
    Public Overloads Sub Delete(Grp_gp As String, Prog_gp As String)

        Try
            ValidaDELETE(Grp_gp, Prog_gp)


            Dim objGrpProgInfo As New GrpProgInfo()

            objGrpProgInfo.Grp_gp = Grp_gp

            objGrpProgInfo.Prog_gp = Prog_gp
            Delete(objGrpProgInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the row with the same key from the loaded
    ''' recordset so that it no longer shows the deleted record.
    ''' </summary>
    Public Overloads Sub Delete(objGrpProgInfo As GrpProgInfo)
        Dim objGrpProg As New GrpProg()

        Try
            ValidaDELETE(objGrpProgInfo.Grp_gp, objGrpProgInfo.Prog_gp)

            MyBase.Delete(objGrpProgInfo)

            ' Skipped when no rows are loaded. FindByPrimaryKey moves the cursor, so the search
            ' runs between ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro.
            If RowCount <> 0 Then
                ArmazenarPosicaoEFiltro()
                Dim objRegistroInfo As New GrpProgInfo()

                objRegistroInfo.Grp_gp = objGrpProgInfo.Grp_gp

                objRegistroInfo.Prog_gp = objGrpProgInfo.Prog_gp
                FindByPrimaryKey(objRegistroInfo)

                If Not ((Me.DefaultView.EOF)) Then
                    ' Both calls use adAffectCurrent, so only the row found for this key is
                    ' removed and accepted.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. The key columns and Atrib_gp are read
    ''' directly, while UsrCad_gp and DataCad_gp are copied only when they are not NULL and are
    ''' otherwise left unset.
    ''' </summary>
    Public Function GetInfoData() As GrpProgInfo
        Dim objGrpProgInfo As New GrpProgInfo()

        ' An info with no fields set is returned when the recordset is at EOF or BOF, which
        ' means it has no current row.
        If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then

            objGrpProgInfo.Grp_gp = Me.Grp_gp

            objGrpProgInfo.Prog_gp = Me.Prog_gp

            objGrpProgInfo.Atrib_gp = Me.Atrib_gp

            If Not IsColumnNull(ColumnNames.UsrCad_gp) Then
                objGrpProgInfo.UsrCad_gp = Me.UsrCad_gp
            End If

            If Not IsColumnNull(ColumnNames.DataCad_gp) Then
                objGrpProgInfo.DataCad_gp = Me.DataCad_gp
            End If

        End If

        Return objGrpProgInfo

    End Function

	''' <summary>
	''' Builds the ADO parameters used by the commands, the loads and the clause classes. Each read
	''' calls CriaADODBAParameter again instead of returning a stored object.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters
        
		Public Shared ReadOnly Property Grp_gp As Parameter
			Get
				
				' Each parameter has a name starting with "@", a type and a size. The insert
				' builder and AddJoinCondition strip the "@" to get the column name, so the name
				' must stay "@" followed by the column name.
				Return UAUADODBUtil.CriaADODBAParameter("@Grp_gp", SqlDbType.VarChar, 5)
			
			End Get
		End Property

		Public Shared ReadOnly Property Prog_gp As Parameter
			Get
				
				Return UAUADODBUtil.CriaADODBAParameter("@Prog_gp", SqlDbType.VarChar, 30)
			
			End Get
		End Property

		Public Shared ReadOnly Property Atrib_gp As Parameter
			Get
				
				' TinyInt and DateTime pass size 0; only the VarChar parameters carry a length, of
				' 5, 30 and 8.
				Return UAUADODBUtil.CriaADODBAParameter("@Atrib_gp", SqlDbType.TinyInt, 0)
			
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_gp As Parameter
			Get
				
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_gp", SqlDbType.VarChar, 8)
			
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_gp As Parameter
			Get
				
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_gp", SqlDbType.DateTime, 0)
			
			End Get
		End Property


	End Class

#Region "ColumnNamesCOM Class"
    ''' <summary>
    ''' COM-visible copy of ColumnNames, which is hidden from COM. Each property returns the
    ''' matching constant.
    ''' </summary>
    <ComClass()>
    Public Class GrpProgColumnNames
		
		Public ReadOnly Property Grp_gp As String
			Get 
				Return ColumnNames.Grp_gp
			End Get
		End Property

		Public ReadOnly Property Prog_gp As String
			Get 
				Return ColumnNames.Prog_gp
			End Get
		End Property

		Public ReadOnly Property Atrib_gp As String
			Get 
				Return ColumnNames.Atrib_gp
			End Get
		End Property

		Public ReadOnly Property UsrCad_gp As String
			Get 
				Return ColumnNames.UsrCad_gp
			End Get
		End Property

		Public ReadOnly Property DataCad_gp As String
			Get 
				Return ColumnNames.DataCad_gp
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNamesCSharp"
	''' <summary>
	''' Column-name constants. Each one equals its parameter name without the "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
		
		Public Const Grp_gp As String = "Grp_gp"
		Public Const Prog_gp As String = "Prog_gp"
		Public Const Atrib_gp As String = "Atrib_gp"
		Public Const UsrCad_gp As String = "UsrCad_gp"
		Public Const DataCad_gp As String = "DataCad_gp"

	End Class
#End Region	

	''' <summary>
	''' Private holder for the Field slots that the typed properties pass to GetField.
	''' </summary>
	Private Class MyFields
		Public Property Grp_gp As Field
		Public Property Prog_gp As Field
		Public Property Atrib_gp As Field
		Public Property UsrCad_gp As Field
		Public Property DataCad_gp As Field
	End Class

#Region "WhereClause"
	''' <summary>
	''' Adds equality WHERE conditions, one per column, to the entity's Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first read and shared by the cached properties below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Each property read creates a new WhereParameter with Operand.Equal and registers it on
		''' the entity's Query under QuerySource. Reading the same tear-off property twice therefore
		''' registers two conditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Grp_gp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Grp_gp, Parameters.Grp_gp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prog_gp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prog_gp, Parameters.Prog_gp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Atrib_gp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Atrib_gp, Parameters.Atrib_gp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_gp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_gp, Parameters.UsrCad_gp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_gp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_gp, Parameters.DataCad_gp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached form: the first read registers a parameter through TearOff and later reads return
		''' that same one, so the condition is added only once until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Grp_gp() As WhereParameter 
			Get
				If _Grp_gp_W Is Nothing Then
					_Grp_gp_W = TearOff.Grp_gp
				End If
				Return _Grp_gp_W
			End Get
		End Property

		Public ReadOnly Property Prog_gp() As WhereParameter 
			Get
				If _Prog_gp_W Is Nothing Then
					_Prog_gp_W = TearOff.Prog_gp
				End If
				Return _Prog_gp_W
			End Get
		End Property

		Public ReadOnly Property Atrib_gp() As WhereParameter 
			Get
				If _Atrib_gp_W Is Nothing Then
					_Atrib_gp_W = TearOff.Atrib_gp
				End If
				Return _Atrib_gp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_gp() As WhereParameter 
			Get
				If _UsrCad_gp_W Is Nothing Then
					_UsrCad_gp_W = TearOff.UsrCad_gp
				End If
				Return _UsrCad_gp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_gp() As WhereParameter 
			Get
				If _DataCad_gp_W Is Nothing Then
					_DataCad_gp_W = TearOff.DataCad_gp
				End If
				Return _DataCad_gp_W
			End Get
		End Property

		Private _Grp_gp_W As WhereParameter = Nothing
		Private _Prog_gp_W As WhereParameter = Nothing
		Private _Atrib_gp_W As WhereParameter = Nothing
		Private _UsrCad_gp_W As WhereParameter = Nothing
		Private _DataCad_gp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters so the next property read registers a new one, and flushes
		''' the Query's where parameters.
		''' </summary>
		Public Sub WhereClauseReset()

			_Grp_gp_W = Nothing
			_Prog_gp_W = Nothing
			_Atrib_gp_W = Nothing
			_UsrCad_gp_W = Nothing
			_DataCad_gp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
#End Region	

#Region "AggregateClause"
	''' <summary>
	''' Follows the WhereClause pattern for aggregate parameters, which are registered through
	''' AddAggregateParameter without a table name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates and registers a new AggregateParameter, so repeated reads add repeated
		''' parameters.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Grp_gp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Grp_gp, Parameters.Grp_gp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prog_gp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prog_gp, Parameters.Prog_gp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Atrib_gp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Atrib_gp, Parameters.Atrib_gp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_gp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_gp, Parameters.UsrCad_gp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_gp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_gp, Parameters.DataCad_gp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Registered once through TearOff and cached until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Grp_gp() As AggregateParameter 
			Get
				If _Grp_gp_W Is Nothing Then
					_Grp_gp_W = TearOff.Grp_gp
				End If
				Return _Grp_gp_W
			End Get
		End Property

		Public ReadOnly Property Prog_gp() As AggregateParameter 
			Get
				If _Prog_gp_W Is Nothing Then
					_Prog_gp_W = TearOff.Prog_gp
				End If
				Return _Prog_gp_W
			End Get
		End Property

		Public ReadOnly Property Atrib_gp() As AggregateParameter 
			Get
				If _Atrib_gp_W Is Nothing Then
					_Atrib_gp_W = TearOff.Atrib_gp
				End If
				Return _Atrib_gp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_gp() As AggregateParameter 
			Get
				If _UsrCad_gp_W Is Nothing Then
					_UsrCad_gp_W = TearOff.UsrCad_gp
				End If
				Return _UsrCad_gp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_gp() As AggregateParameter 
			Get
				If _DataCad_gp_W Is Nothing Then
					_DataCad_gp_W = TearOff.DataCad_gp
				End If
				Return _DataCad_gp_W
			End Get
		End Property

		Private _Grp_gp_W As AggregateParameter = Nothing
		Private _Prog_gp_W As AggregateParameter = Nothing
		Private _Atrib_gp_W As AggregateParameter = Nothing
		Private _UsrCad_gp_W As AggregateParameter = Nothing
		Private _DataCad_gp_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the Query's aggregate parameters, so the next property
		''' read registers a new one.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Grp_gp_W = Nothing
			_Prog_gp_W = Nothing
			_Atrib_gp_W = Nothing
			_UsrCad_gp_W = Nothing
			_DataCad_gp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
#End Region	

#Region "JoinParameter"
	''' <summary>
	''' Wraps one JoinParameter. The conditions live in its JoinConditions dictionary, keyed by
	''' source column, and this wrapper only caches references to them.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause		
		    
		Private _joinparameter As JoinParameter
			
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The tear-off wraps the same JoinParameter, not this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
						
		''' <summary>
		''' Adds a column of the joined table to the result through the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)		
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName) 
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every condition of this join, including those cached in the properties below,
		''' whose fields are also set back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Grp_gp_J = Nothing
			_Prog_gp_J = Nothing
			_Atrib_gp_J = Nothing
			_UsrCad_gp_J = Nothing
			_DataCad_gp_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim SourceColumn As String
			If FromJoinClause Is Nothing Then
				' It is from joined table to the main table
				SourceColumn = ColumnParameter.Name.Replace("@", "")
			Else
				' It is from joined table to joined table
				SourceColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' When the key already exists, the existing condition is returned unchanged, so a
			' different Operand passed in a later call has no effect.
			If _joinparameter.JoinConditions.ContainsKey(SourceColumn) Then
				Return _joinparameter.JoinConditions(SourceColumn)
			Else
				Dim jc As JoinCondition = New JoinCondition(SourceColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
				Return jc
			End If

		End Function
			
		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Each property looks up its condition by column name and creates an Equal condition tied
		''' to "GrpProg" only when none exists, so repeated reads return the same condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
			
	
			Public ReadOnly Property Grp_gp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Grp_gp) Then
						Return _clause.JoinConditions(ColumnNames.Grp_gp)
					Else
						Dim jc As JoinCondition = New JoinCondition(ColumnNames.Grp_gp, Parameters.Grp_gp, "", WhereParameter.Operand.Equal, False, Nothing, "GrpProg")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property Prog_gp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Prog_gp) Then
						Return _clause.JoinConditions(ColumnNames.Prog_gp)
					Else
						Dim jc As JoinCondition = New JoinCondition(ColumnNames.Prog_gp, Parameters.Prog_gp, "", WhereParameter.Operand.Equal, False, Nothing, "GrpProg")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property Atrib_gp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Atrib_gp) Then
						Return _clause.JoinConditions(ColumnNames.Atrib_gp)
					Else
						Dim jc As JoinCondition = New JoinCondition(ColumnNames.Atrib_gp, Parameters.Atrib_gp, "", WhereParameter.Operand.Equal, False, Nothing, "GrpProg")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property UsrCad_gp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_gp) Then
						Return _clause.JoinConditions(ColumnNames.UsrCad_gp)
					Else
						Dim jc As JoinCondition = New JoinCondition(ColumnNames.UsrCad_gp, Parameters.UsrCad_gp, "", WhereParameter.Operand.Equal, False, Nothing, "GrpProg")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property DataCad_gp() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_gp) Then
						Return _clause.JoinConditions(ColumnNames.DataCad_gp)
					Else
						Dim jc As JoinCondition = New JoinCondition(ColumnNames.DataCad_gp, Parameters.DataCad_gp, "", WhereParameter.Operand.Equal, False, Nothing, "GrpProg")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
		#End Region	

#Region "JoinCondition"
		''' <summary>
		''' Each cached property fills its field from TearOff on the first read of this JoinClause
		''' instance.
		''' </summary>
		Public ReadOnly Property Grp_gp() As JoinCondition 
			Get
				If _Grp_gp_J Is Nothing Then
					_Grp_gp_J = TearOff.Grp_gp
				End If
				Return _Grp_gp_J
			End Get
		End Property

		Public ReadOnly Property Prog_gp() As JoinCondition 
			Get
				If _Prog_gp_J Is Nothing Then
					_Prog_gp_J = TearOff.Prog_gp
				End If
				Return _Prog_gp_J
			End Get
		End Property

		Public ReadOnly Property Atrib_gp() As JoinCondition 
			Get
				If _Atrib_gp_J Is Nothing Then
					_Atrib_gp_J = TearOff.Atrib_gp
				End If
				Return _Atrib_gp_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_gp() As JoinCondition 
			Get
				If _UsrCad_gp_J Is Nothing Then
					_UsrCad_gp_J = TearOff.UsrCad_gp
				End If
				Return _UsrCad_gp_J
			End Get
		End Property

		Public ReadOnly Property DataCad_gp() As JoinCondition 
			Get
				If _DataCad_gp_J Is Nothing Then
					_DataCad_gp_J = TearOff.DataCad_gp
				End If
				Return _DataCad_gp_J
			End Get
		End Property

		Private _Grp_gp_J As JoinCondition = Nothing
		Private _Prog_gp_J As JoinCondition = Nothing
		Private _Atrib_gp_J As JoinCondition = Nothing
		Private _UsrCad_gp_J As JoinCondition = Nothing
		Private _DataCad_gp_J As JoinCondition = Nothing

		Private _tearOff As TearOffJoinParameter
#End Region
	
	End Class
#End Region	

#Region "Joins"
	''' <summary>
	''' Join list whose indexer wraps a stored JoinParameter in a JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause on every lookup, so its cached properties start empty each
		''' time. The conditions themselves stay in the JoinParameter, where the tear-off's
		''' ContainsKey check finds them. An unknown alias returns Nothing.
		''' </summary>
		Public Default ReadOnly Property [Item](JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

End Class
