' Maps the ModVenPlanoIdx table, whose key is CodIdx_MvIdx, NumMven_MvIdx and NumPlano_MvIdx, onto
' a recordset-backed entity inherited from SqlClientEntity. Loads run SQL built from QuerySource
' and parameter objects, and the typed and string properties read and write the current row.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand override the base's command builders.
' AddNew, Insert, Alter and Delete take a ModVenPlanoIdxInfo and keep the loaded rows in step by
' key. The nested WhereClause, AggregateClause and JoinClause add filters, aggregates and join
' conditions to the entity's Query object, caching one object per column until they are reset.
Imports System.Collections.Specialized

''' <summary>
''' MustInherit, so callers work with a concrete subclass such as the ModVenPlanoIdx that Delete
''' creates.
''' </summary>
Public MustInherit Class _ModVenPlanoIdx
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New() 
        ' QuerySource is the table name in every SQL string built here and the source name given
        ' to where parameters, so changing it retargets all of them.
        Me.QuerySource = "ModVenPlanoIdx"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    
    Public Function LoadAll() As Boolean
        ' The query has no placeholders, so no parameter dictionary is needed; it returns every
        ' row and column of QuerySource.
        Dim parameters As ListDictionary = Nothing
        
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal CodIdx_MvIdx As String, ByVal NumMven_MvIdx As Int32, ByVal NumPlano_MvIdx As Int32) As Boolean

        Dim parameters As ListDictionary = New ListDictionary
        Dim wherePrimaryKey As String = ""
        
        ' Each key value is stored under a Parameter object built for it. CriaDeclaracaoParametros
        ' turns this dictionary into text that is placed ahead of the SELECT.
        parameters.Add(_ModVenPlanoIdx.Parameters.NumMven_MvIdx, NumMven_MvIdx)
        parameters.Add(_ModVenPlanoIdx.Parameters.NumPlano_MvIdx, NumPlano_MvIdx)
        parameters.Add(_ModVenPlanoIdx.Parameters.CodIdx_MvIdx, CodIdx_MvIdx)
        
        Dim sqlCmd As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePrimaryKey is still empty here, so sqlCmd ends in "WHERE ". The key condition is
        ' filled in on the next line and appended in the LoadFromSql call, so the assignment must
        ' stay before that call.
        sqlCmd += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        wherePrimaryKey = GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlCmd + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function
    
    Private adl As ModVenPlanoIdxColumnNames
        
    ''' <summary>
    ''' Creates one ModVenPlanoIdxColumnNames on the first call and returns that same instance on
    ''' every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ModVenPlanoIdxColumnNames
        If adl Is Nothing Then
            adl = New ModVenPlanoIdxColumnNames
        End If
        Return adl
    End Function

	''' <summary>
	''' Each typed accessor reaches the current row through GetField, which gets this entity's
	''' MyFields slot and the column name. The other typed properties below follow the same pattern.
	''' </summary>
	Public Overridable Property NumMven_MvIdx As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumMven_MvIdx, "NumMven_MvIdx"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.NumMven_MvIdx, "NumMven_MvIdx"), Value)
		End Set
	End Property

	Public Overridable Property NumPlano_MvIdx As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumPlano_MvIdx, "NumPlano_MvIdx"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.NumPlano_MvIdx, "NumPlano_MvIdx"), Value)
		End Set
	End Property

	Public Overridable Property CodIdx_MvIdx As String
		Get
			Return MyBase.GetString(Me.GetField(fields.CodIdx_MvIdx, "CodIdx_MvIdx"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.CodIdx_MvIdx, "CodIdx_MvIdx"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter type, so the value runs from 0 to 255.
	''' </summary>
	Public Overridable Property BuscaDtContr_MvIdx As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.BuscaDtContr_MvIdx, "BuscaDtContr_MvIdx"))
		End Get
		Set
			MyBase.SetByte(Me.GetField(fields.BuscaDtContr_MvIdx, "BuscaDtContr_MvIdx"), Value)
		End Set
	End Property

	''' <summary>
	''' AddNew and GetInfoData check IsColumnNull before they touch this property, so a null date
	''' moves between entity and Info as a column null, not as a DateTime.
	''' </summary>
	Public Overridable Property DataIni_MvIdx As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataIni_MvIdx, "DataIni_MvIdx"))
		End Get
		Set
			MyBase.SetDateTime(Me.GetField(fields.DataIni_MvIdx, "DataIni_MvIdx"), Value)
		End Set
	End Property

	Public Overridable Property QtdDifMesesDtContr_MvIdx As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.QtdDifMesesDtContr_MvIdx, "QtdDifMesesDtContr_MvIdx"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.QtdDifMesesDtContr_MvIdx, "QtdDifMesesDtContr_MvIdx"), Value)
		End Set
	End Property


	''' <summary>
	''' String view of the typed column. An empty string stands for a database null in both
	''' directions: setting "" calls SetColumnNull, and reading a null column gives "". Other text
	''' is converted by SetIntegerAsString and stored through the typed setter, so "42" becomes the
	''' Int32 42. The s_ properties below use the same rule.
	''' </summary>
	Public Overridable Property s_NumMven_MvIdx As String
		Get
			If Me.IsColumnNull("NumMven_MvIdx") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(Me.GetField(fields.NumMven_MvIdx, "NumMven_MvIdx"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumMven_MvIdx")
			Else
				Me.NumMven_MvIdx = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPlano_MvIdx As String
		Get
			If Me.IsColumnNull("NumPlano_MvIdx") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(Me.GetField(fields.NumPlano_MvIdx, "NumPlano_MvIdx"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumPlano_MvIdx")
			Else
				Me.NumPlano_MvIdx = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this text column an empty string can't be stored as text: assigning "" makes the column
	''' null, and reading it back gives "" again.
	''' </summary>
	Public Overridable Property s_CodIdx_MvIdx As String
		Get
			If Me.IsColumnNull("CodIdx_MvIdx") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(Me.GetField(fields.CodIdx_MvIdx, "CodIdx_MvIdx"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodIdx_MvIdx")
			Else
				Me.CodIdx_MvIdx = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_BuscaDtContr_MvIdx As String
		Get
			If Me.IsColumnNull("BuscaDtContr_MvIdx") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(Me.GetField(fields.BuscaDtContr_MvIdx, "BuscaDtContr_MvIdx"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("BuscaDtContr_MvIdx")
			Else
				Me.BuscaDtContr_MvIdx = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text form of the date is produced and parsed by the base's DateTime string helpers, so
	''' its format is theirs.
	''' </summary>
	Public Overridable Property s_DataIni_MvIdx As String
		Get
			If Me.IsColumnNull("DataIni_MvIdx") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataIni_MvIdx, "DataIni_MvIdx"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DataIni_MvIdx")
			Else
				Me.DataIni_MvIdx = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdDifMesesDtContr_MvIdx As String
		Get
			If Me.IsColumnNull("QtdDifMesesDtContr_MvIdx") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(Me.GetField(fields.QtdDifMesesDtContr_MvIdx, "QtdDifMesesDtContr_MvIdx"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("QtdDifMesesDtContr_MvIdx")
			Else
				Me.QtdDifMesesDtContr_MvIdx = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	
	''' <summary>
	''' One MyFields per entity instance holds the Field slots that every typed property passes to
	''' GetField.
	''' </summary>
	Private fields As New MyFields

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first use and kept afterwards, so filters added through it pile up on this
	''' entity's Query until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created once and kept, like Where, so aggregates pile up on the Query until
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

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strfields As New System.Text.StringBuilder
		Dim strValues As New System.Text.StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters fixes both the column list and the order in which the ? placeholders
		' are bound, so the two always line up by position.
		CreateParameters(cmd)

		' Each parameter name loses its @ to become a bracketed column name, so @NumMven_MvIdx
		' gives [NumMven_MvIdx]. Each parameter also adds one positional ?.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			strfields.Append("[")
			strfields.Append(param.Name.Replace("@", ""))
			strfields.Append("],")

			strValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With the six parameters this yields
		' six bracketed columns and VALUES (?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource,
			strfields.ToString(0, strfields.Length - 1), strValues.ToString(0, strValues.Length - 1))

		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' All six parameters are appended, the key columns included, and GetSQLUpdate builds the
		' statement text from that collection.
		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim strBuider As New System.Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' A delete binds only the three key columns, in the order NumMven, NumPlano, CodIdx.
		cmd.Parameters.Append(_ModVenPlanoIdx.Parameters.NumMven_MvIdx)
		cmd.Parameters.Append(_ModVenPlanoIdx.Parameters.NumPlano_MvIdx)
		cmd.Parameters.Append(_ModVenPlanoIdx.Parameters.CodIdx_MvIdx)

		' The text from CriaDeclaracaoParametros comes first, and the DELETE statement is appended
		' after it.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Appends all six column parameters in a fixed order. GetInsertCommand and GetUpdateCommand
	''' both take their column and placeholder order from it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_ModVenPlanoIdx.Parameters.NumMven_MvIdx)
		cmd.Parameters.Append(_ModVenPlanoIdx.Parameters.NumPlano_MvIdx)
		cmd.Parameters.Append(_ModVenPlanoIdx.Parameters.CodIdx_MvIdx)
		cmd.Parameters.Append(_ModVenPlanoIdx.Parameters.BuscaDtContr_MvIdx)
		cmd.Parameters.Append(_ModVenPlanoIdx.Parameters.DataIni_MvIdx)
		cmd.Parameters.Append(_ModVenPlanoIdx.Parameters.QtdDifMesesDtContr_MvIdx)
	End Sub

	''' <summary>
	''' Reports the composite key: the three columns together identify one row.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodIdx_MvIdx", "NumMven_MvIdx", "NumPlano_MvIdx"}
	End Function

	''' <summary>
	''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. Index is
	''' zero based: 2 gives two MoveNext calls and lands on the third row. Zero or a negative value
	''' stays on the first row. A value of RowCount or more steps RowCount - 1 times, which goes to
	''' the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= RowCount Then

			Rewind()

			' With RowCount 0, every Index of 0 or more lands in this branch. The loop then runs
			' no times and the cursor is left just rewound.
			For ind As Integer = 0 To RowCount - 2
				MoveNext()
			Next

		ElseIf Index <= 0 Then

			Rewind()

		Else

			Rewind()

			' For an Index from 1 up to RowCount - 1 this runs Index times.
			For ind As Integer = 0 To Index - 1
				MoveNext()
			Next

		End If
	End Sub

	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is built once and handed to Query.SetJoins at that moment, so later reads
			' return the same registered list.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()

				Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
   
    
    ''' <summary>
    ''' Validation used by AddNew, Insert and Alter. It runs ValidaDadosNotNull and lets any
    ''' exception pass out as it is.
    ''' </summary>
    Private Sub ValidaDados(objModVenPlanoIdxInfo As ModVenPlanoIdxInfo)
        Try
            
            ValidaDadosNotNull(objModVenPlanoIdxInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    Private Sub ValidaDELETE(CodIdx_MvIdx As String,NumMven_MvIdx As Int32,NumPlano_MvIdx As Int32)
        
    End Sub
    
    ''' <summary>
    ''' Only CodIdx_MvIdx is tested for Nothing. A Nothing argument fails on its first property read
    ''' with a NullReferenceException.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objModVenPlanoIdxInfo As ModVenPlanoIdxInfo)
        Dim campos As String = ""
        Try
            If objModVenPlanoIdxInfo.CodIdx_MvIdx Is Nothing Then
                ' Failing field names are collected as a comma-terminated list, so one failure
                ' gives "CodIdx_MvIdx,", which is passed to ExceptionValoresInvalidos.
                campos += "CodIdx_MvIdx,"
            End If

            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes an Info into the loaded rows as an upsert: with no rows loaded it adds a row,
    ''' otherwise it searches by key and reuses the row it finds.
    ''' </summary>
    Public Overloads Sub AddNew(objModVenPlanoIdxInfo As ModVenPlanoIdxInfo)

        Try
            
            ValidaDados(objModVenPlanoIdxInfo)

            If MyBase.RowCount <> 0 Then

                ' FindByPrimaryKey moves the current row. The code treats EOF after the search as
                ' "no match" and only then adds a row; a match is overwritten by the assignments
                ' below.
                MyBase.FindByPrimaryKey(objModVenPlanoIdxInfo)

                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If
            
			NumMven_MvIdx = objModVenPlanoIdxInfo.NumMven_MvIdx
			NumPlano_MvIdx = objModVenPlanoIdxInfo.NumPlano_MvIdx
			CodIdx_MvIdx = objModVenPlanoIdxInfo.CodIdx_MvIdx
			BuscaDtContr_MvIdx = objModVenPlanoIdxInfo.BuscaDtContr_MvIdx
			' A null start date on the Info is copied as a column null instead of being read as a
			' DateTime.
			If objModVenPlanoIdxInfo.IsColumnNull(objModVenPlanoIdxInfo.ColumnNames().DataIni_MvIdx) Then
				Me.SetColumnNull(objModVenPlanoIdxInfo.ColumnNames().DataIni_MvIdx)
			Else
				DataIni_MvIdx = objModVenPlanoIdxInfo.DataIni_MvIdx
			End If
			QtdDifMesesDtContr_MvIdx = objModVenPlanoIdxInfo.QtdDifMesesDtContr_MvIdx

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validation runs first, so an Info that fails it throws before the base Insert is called.
    ''' </summary>
    Public Sub Insert(objModVenPlanoIdxInfo As ModVenPlanoIdxInfo)
        Try
            
            ValidaDados(objModVenPlanoIdxInfo)
            
            MyBase.Insert(objModVenPlanoIdxInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub Alter(objModVenPlanoIdxInfo As ModVenPlanoIdxInfo)
        Try
            
            ' Same order as Insert: validate, then hand the Info to the base Alter.
            ValidaDados(objModVenPlanoIdxInfo)
            
            MyBase.Alter(objModVenPlanoIdxInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub Delete(CodIdx_MvIdx As String,NumMven_MvIdx As Int32,NumPlano_MvIdx As Int32)
        
        Try

            ValidaDELETE(CodIdx_MvIdx, NumMven_MvIdx, NumPlano_MvIdx)
            ' Builds an Info that holds only the three key values and passes it to the Info
            ' overload, so both Delete paths run the same steps.
            Dim objModVenPlanoIdxInfo As ModVenPlanoIdxInfo = New ModVenPlanoIdxInfo()
            
			objModVenPlanoIdxInfo.NumMven_MvIdx = NumMven_MvIdx
			objModVenPlanoIdxInfo.NumPlano_MvIdx = NumPlano_MvIdx
			objModVenPlanoIdxInfo.CodIdx_MvIdx = CodIdx_MvIdx
            Delete(objModVenPlanoIdxInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    
    Public Sub Delete(objModVenPlanoIdxInfo As ModVenPlanoIdxInfo)

        Dim objtmp As New ModVenPlanoIdx

        Try
            
            ValidaDELETE(objModVenPlanoIdxInfo.CodIdx_MvIdx, objModVenPlanoIdxInfo.NumMven_MvIdx, objModVenPlanoIdxInfo.NumPlano_MvIdx)

            MyBase.Delete(objModVenPlanoIdxInfo)

            ' After the base Delete, these steps also remove the matching row from the rows loaded
            ' in this entity, but only when any are loaded.
            If MyBase.RowCount <> 0 Then

                ' Position and filter are saved because FindByPrimaryKey moves the cursor, and
                ' RestaurarPosicaoFiltro puts them back once the row is gone.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh Info that carries only the key keeps the search independent of any other
                ' values on the caller's Info.
                Dim oTmpModVenPlanoIdxInfo As ModVenPlanoIdxInfo = New ModVenPlanoIdxInfo
                
				oTmpModVenPlanoIdxInfo.NumMven_MvIdx = objModVenPlanoIdxInfo.NumMven_MvIdx
				oTmpModVenPlanoIdxInfo.NumPlano_MvIdx = objModVenPlanoIdxInfo.NumPlano_MvIdx
				oTmpModVenPlanoIdxInfo.CodIdx_MvIdx = objModVenPlanoIdxInfo.CodIdx_MvIdx

                MyBase.FindByPrimaryKey(oTmpModVenPlanoIdxInfo)

                If Not DefaultView.EOF Then
                    ' AcceptChanges on the current row follows the delete, so the removal is
                    ' settled in the loaded set and not left as a pending change.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    Public Function GetInfoData() As ModVenPlanoIdxInfo

        Dim objModVenPlanoIdxInfo As ModVenPlanoIdxInfo = New ModVenPlanoIdxInfo

        ' This is false when the view is at BOF or EOF, that is, when there is no current row.
        ' In that case the returned object has nothing copied into it.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
				objModVenPlanoIdxInfo.NumMven_MvIdx = NumMven_MvIdx
				objModVenPlanoIdxInfo.NumPlano_MvIdx = NumPlano_MvIdx
				objModVenPlanoIdxInfo.CodIdx_MvIdx = CodIdx_MvIdx
				objModVenPlanoIdxInfo.BuscaDtContr_MvIdx = BuscaDtContr_MvIdx
				' A null start date is left unset on the Info instead of being read through the
				' DateTime property.
				If Not Me.IsColumnNull("DataIni_MvIdx") Then
					objModVenPlanoIdxInfo.DataIni_MvIdx = DataIni_MvIdx
				End If
				objModVenPlanoIdxInfo.QtdDifMesesDtContr_MvIdx = QtdDifMesesDtContr_MvIdx

        End If

        Return objModVenPlanoIdxInfo

    End Function

	''' <summary>
	''' Each getter calls CriaADODBAParameter on every access instead of caching a Parameter. Names
	''' carry the @ prefix that GetInsertCommand and AddJoinCondition strip off to get the column
	''' name. CodIdx_MvIdx is a VarChar of size 5, and the others pass size 0.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

        Public Shared ReadOnly Property NumMven_MvIdx() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMven_MvIdx", SqlDbType.Int, 0)
			End Get
		End Property

        Public Shared ReadOnly Property NumPlano_MvIdx() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPlano_MvIdx", SqlDbType.Int, 0)
			End Get
		End Property

        Public Shared ReadOnly Property CodIdx_MvIdx() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIdx_MvIdx", SqlDbType.VarChar, 5)
			End Get
		End Property

        Public Shared ReadOnly Property BuscaDtContr_MvIdx() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BuscaDtContr_MvIdx", SqlDbType.TinyInt, 0)
			End Get
		End Property

        Public Shared ReadOnly Property DataIni_MvIdx() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataIni_MvIdx", SqlDbType.DateTime, 0)
			End Get
		End Property

        Public Shared ReadOnly Property QtdDifMesesDtContr_MvIdx() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdDifMesesDtContr_MvIdx", SqlDbType.Int, 0)
			End Get
		End Property

	End Class

    ''' <summary>
    ''' Exposes the ColumnNames constants as instance properties for COM callers, since ColumnNames
    ''' itself is marked ComVisible(False). ColumnNamesCOM hands out one instance of it.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class ModVenPlanoIdxColumnNames
    
		Public ReadOnly Property NumMven_MvIdx() As String
			Get
				Return ColumnNames.NumMven_MvIdx
			End Get
		End Property

		Public ReadOnly Property NumPlano_MvIdx() As String
			Get
				Return ColumnNames.NumPlano_MvIdx
			End Get
		End Property

		Public ReadOnly Property CodIdx_MvIdx() As String
			Get
				Return ColumnNames.CodIdx_MvIdx
			End Get
		End Property

		Public ReadOnly Property BuscaDtContr_MvIdx() As String
			Get
				Return ColumnNames.BuscaDtContr_MvIdx
			End Get
		End Property

		Public ReadOnly Property DataIni_MvIdx() As String
			Get
				Return ColumnNames.DataIni_MvIdx
			End Get
		End Property

		Public ReadOnly Property QtdDifMesesDtContr_MvIdx() As String
			Get
				Return ColumnNames.QtdDifMesesDtContr_MvIdx
			End Get
		End Property

	End Class
	''' <summary>
	''' These names must match the table's columns. The same strings also appear as literals in the
	''' typed and string properties and in the join tear-offs.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		Public Const NumMven_MvIdx As String = "NumMven_MvIdx"
		Public Const NumPlano_MvIdx As String = "NumPlano_MvIdx"
		Public Const CodIdx_MvIdx As String = "CodIdx_MvIdx"
		Public Const BuscaDtContr_MvIdx As String = "BuscaDtContr_MvIdx"
		Public Const DataIni_MvIdx As String = "DataIni_MvIdx"
		Public Const QtdDifMesesDtContr_MvIdx As String = "QtdDifMesesDtContr_MvIdx"

	End Class
    
    ''' <summary>
    ''' Each property starts as Nothing and is passed to GetField together with its column name by
    ''' the matching typed property.
    ''' </summary>
    Private Class MyFields

		Public Property NumMven_MvIdx() As UAUADODB.Field

		Public Property NumPlano_MvIdx() As UAUADODB.Field

		Public Property CodIdx_MvIdx() As UAUADODB.Field

		Public Property BuscaDtContr_MvIdx() As UAUADODB.Field

		Public Property DataIni_MvIdx() As UAUADODB.Field

		Public Property QtdDifMesesDtContr_MvIdx() As UAUADODB.Field

	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumMven_MvIdx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumMven_MvIdx, Parameters.NumMven_MvIdx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPlano_MvIdx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumPlano_MvIdx, Parameters.NumPlano_MvIdx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIdx_MvIdx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodIdx_MvIdx, Parameters.CodIdx_MvIdx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BuscaDtContr_MvIdx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.BuscaDtContr_MvIdx, Parameters.BuscaDtContr_MvIdx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIni_MvIdx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataIni_MvIdx, Parameters.DataIni_MvIdx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdDifMesesDtContr_MvIdx() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.QtdDifMesesDtContr_MvIdx, Parameters.QtdDifMesesDtContr_MvIdx, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		Public ReadOnly Property NumMven_MvIdx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumMven_MvIdx_W Is Nothing Then
					_NumMven_MvIdx_W = TearOff.NumMven_MvIdx
				End If
				Return _NumMven_MvIdx_W
			End Get
		End Property

		Public ReadOnly Property NumPlano_MvIdx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumPlano_MvIdx_W Is Nothing Then
					_NumPlano_MvIdx_W = TearOff.NumPlano_MvIdx
				End If
				Return _NumPlano_MvIdx_W
			End Get
		End Property

		Public ReadOnly Property CodIdx_MvIdx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodIdx_MvIdx_W Is Nothing Then
					_CodIdx_MvIdx_W = TearOff.CodIdx_MvIdx
				End If
				Return _CodIdx_MvIdx_W
			End Get
		End Property

		Public ReadOnly Property BuscaDtContr_MvIdx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _BuscaDtContr_MvIdx_W Is Nothing Then
					_BuscaDtContr_MvIdx_W = TearOff.BuscaDtContr_MvIdx
				End If
				Return _BuscaDtContr_MvIdx_W
			End Get
		End Property

		Public ReadOnly Property DataIni_MvIdx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataIni_MvIdx_W Is Nothing Then
					_DataIni_MvIdx_W = TearOff.DataIni_MvIdx
				End If
				Return _DataIni_MvIdx_W
			End Get
		End Property

		Public ReadOnly Property QtdDifMesesDtContr_MvIdx() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _QtdDifMesesDtContr_MvIdx_W Is Nothing Then
					_QtdDifMesesDtContr_MvIdx_W = TearOff.QtdDifMesesDtContr_MvIdx
				End If
				Return _QtdDifMesesDtContr_MvIdx_W
			End Get
		End Property

		Private _NumMven_MvIdx_W As Talledex.UAU.DAL.WhereParameter = Nothing 
		Private _NumPlano_MvIdx_W As Talledex.UAU.DAL.WhereParameter = Nothing 
		Private _CodIdx_MvIdx_W As Talledex.UAU.DAL.WhereParameter = Nothing 
		Private _BuscaDtContr_MvIdx_W As Talledex.UAU.DAL.WhereParameter = Nothing 
		Private _DataIni_MvIdx_W As Talledex.UAU.DAL.WhereParameter = Nothing 
		Private _QtdDifMesesDtContr_MvIdx_W As Talledex.UAU.DAL.WhereParameter = Nothing 

		''' <summary>
		''' The cache and the Query must be cleared together. Dropping only the cache would let the
		''' next read add a second filter next to the old one still on the Query.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumMven_MvIdx_W = Nothing
			_NumPlano_MvIdx_W = Nothing
			_CodIdx_MvIdx_W = Nothing
			_BuscaDtContr_MvIdx_W = Nothing
			_DataIni_MvIdx_W = Nothing
			_QtdDifMesesDtContr_MvIdx_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter = Nothing
	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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
		
			Public ReadOnly Property NumMven_MvIdx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumMven_MvIdx, Parameters.NumMven_MvIdx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPlano_MvIdx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumPlano_MvIdx, Parameters.NumPlano_MvIdx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIdx_MvIdx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodIdx_MvIdx, Parameters.CodIdx_MvIdx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BuscaDtContr_MvIdx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.BuscaDtContr_MvIdx, Parameters.BuscaDtContr_MvIdx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIni_MvIdx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataIni_MvIdx, Parameters.DataIni_MvIdx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdDifMesesDtContr_MvIdx() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.QtdDifMesesDtContr_MvIdx, Parameters.QtdDifMesesDtContr_MvIdx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		Public ReadOnly Property NumMven_MvIdx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumMven_MvIdx_W Is Nothing Then
					_NumMven_MvIdx_W = TearOff.NumMven_MvIdx
				End If
				Return _NumMven_MvIdx_W
			End Get
		End Property

		Public ReadOnly Property NumPlano_MvIdx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumPlano_MvIdx_W Is Nothing Then
					_NumPlano_MvIdx_W = TearOff.NumPlano_MvIdx
				End If
				Return _NumPlano_MvIdx_W
			End Get
		End Property

		Public ReadOnly Property CodIdx_MvIdx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodIdx_MvIdx_W Is Nothing Then
					_CodIdx_MvIdx_W = TearOff.CodIdx_MvIdx
				End If
				Return _CodIdx_MvIdx_W
			End Get
		End Property

		Public ReadOnly Property BuscaDtContr_MvIdx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _BuscaDtContr_MvIdx_W Is Nothing Then
					_BuscaDtContr_MvIdx_W = TearOff.BuscaDtContr_MvIdx
				End If
				Return _BuscaDtContr_MvIdx_W
			End Get
		End Property

		Public ReadOnly Property DataIni_MvIdx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataIni_MvIdx_W Is Nothing Then
					_DataIni_MvIdx_W = TearOff.DataIni_MvIdx
				End If
				Return _DataIni_MvIdx_W
			End Get
		End Property

		Public ReadOnly Property QtdDifMesesDtContr_MvIdx() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _QtdDifMesesDtContr_MvIdx_W Is Nothing Then
					_QtdDifMesesDtContr_MvIdx_W = TearOff.QtdDifMesesDtContr_MvIdx
				End If
				Return _QtdDifMesesDtContr_MvIdx_W
			End Get
		End Property

		Private _NumMven_MvIdx_W As Talledex.UAU.DAL.AggregateParameter = Nothing 
		Private _NumPlano_MvIdx_W As Talledex.UAU.DAL.AggregateParameter = Nothing 
		Private _CodIdx_MvIdx_W As Talledex.UAU.DAL.AggregateParameter = Nothing 
		Private _BuscaDtContr_MvIdx_W As Talledex.UAU.DAL.AggregateParameter = Nothing 
		Private _DataIni_MvIdx_W As Talledex.UAU.DAL.AggregateParameter = Nothing 
		Private _QtdDifMesesDtContr_MvIdx_W As Talledex.UAU.DAL.AggregateParameter = Nothing 

		''' <summary>
		''' Clears the cached aggregates and calls FlushAggregateParameters, so the next property
		''' read registers a fresh aggregate and does not sit beside a stale one.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumMven_MvIdx_W = Nothing
			_NumPlano_MvIdx_W = Nothing
			_CodIdx_MvIdx_W = Nothing
			_BuscaDtContr_MvIdx_W = Nothing
			_DataIni_MvIdx_W = Nothing
			_QtdDifMesesDtContr_MvIdx_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter = Nothing
    End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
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

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
    	
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
		
		''' <summary>
		''' Clears the dictionary and the cached conditions together, so no property keeps returning
		''' a condition that has left the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumMven_MvIdx_J = Nothing
			_NumPlano_MvIdx_J = Nothing
			_CodIdx_MvIdx_J = Nothing
			_BuscaDtContr_MvIdx_J = Nothing
			_DataIni_MvIdx_J = Nothing
			_QtdDifMesesDtContr_MvIdx_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As _ModVenPlanoIdx.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

			Dim join As Talledex.UAU.DAL.JoinCondition

			Dim nome As String

			' With no source clause the key is the bare column name, so @NumMven_MvIdx gives
			' NumMven_MvIdx, the same key the TearOff properties use. With one it is qualified: a
			' JoinedAlias of A gives [A].[NumMven_MvIdx].
			If FromJoinClause Is Nothing Then
				nome = ColumnParameter.Name.Replace("@", "")
			Else
				nome = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' A condition already stored under the same key is returned instead of a duplicate
			' being added, and the Operand passed in is then not applied to it.
			If _joinparameter.JoinConditions.ContainsKey(nome) Then
				join = _joinparameter.JoinConditions(nome)
			Else
				' The new condition gets Nothing as its last argument, where the TearOff
				' properties pass the table name ModVenPlanoIdx.
				join = New Talledex.UAU.DAL.JoinCondition(nome, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(join)
			End If

			Return join 
		End Function

		''' <summary>
		''' Caches the tear-off's condition for this wrapper. The tear-off itself returns the stored
		''' condition when one exists, so this and AddJoinCondition with no source clause share one
		''' entry.
		''' </summary>
		Public ReadOnly Property NumMven_MvIdx() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumMven_MvIdx_J Is Nothing Then
					_NumMven_MvIdx_J = TearOff.NumMven_MvIdx
				End If
				Return _NumMven_MvIdx_J
			End Get
		End Property

		Public ReadOnly Property NumPlano_MvIdx() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumPlano_MvIdx_J Is Nothing Then
					_NumPlano_MvIdx_J = TearOff.NumPlano_MvIdx
				End If
				Return _NumPlano_MvIdx_J
			End Get
		End Property

		Public ReadOnly Property CodIdx_MvIdx() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodIdx_MvIdx_J Is Nothing Then
					_CodIdx_MvIdx_J = TearOff.CodIdx_MvIdx
				End If
				Return _CodIdx_MvIdx_J
			End Get
		End Property

		Public ReadOnly Property BuscaDtContr_MvIdx() As Talledex.UAU.DAL.JoinCondition
			Get
				If _BuscaDtContr_MvIdx_J Is Nothing Then
					_BuscaDtContr_MvIdx_J = TearOff.BuscaDtContr_MvIdx
				End If
				Return _BuscaDtContr_MvIdx_J
			End Get
		End Property

		Public ReadOnly Property DataIni_MvIdx() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataIni_MvIdx_J Is Nothing Then
					_DataIni_MvIdx_J = TearOff.DataIni_MvIdx
				End If
				Return _DataIni_MvIdx_J
			End Get
		End Property

		Public ReadOnly Property QtdDifMesesDtContr_MvIdx() As Talledex.UAU.DAL.JoinCondition
			Get
				If _QtdDifMesesDtContr_MvIdx_J Is Nothing Then
					_QtdDifMesesDtContr_MvIdx_J = TearOff.QtdDifMesesDtContr_MvIdx
				End If
				Return _QtdDifMesesDtContr_MvIdx_J
			End Get
		End Property

		Private _NumMven_MvIdx_J As Talledex.UAU.DAL.JoinCondition = Nothing 
		Private _NumPlano_MvIdx_J As Talledex.UAU.DAL.JoinCondition = Nothing 
		Private _CodIdx_MvIdx_J As Talledex.UAU.DAL.JoinCondition = Nothing 
		Private _BuscaDtContr_MvIdx_J As Talledex.UAU.DAL.JoinCondition = Nothing 
		Private _DataIni_MvIdx_J As Talledex.UAU.DAL.JoinCondition = Nothing 
		Private _QtdDifMesesDtContr_MvIdx_J As Talledex.UAU.DAL.JoinCondition = Nothing 

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter

		Private _tearOff As TearOffJoinParameter = Nothing

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumMven_MvIdx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("NumMven_MvIdx") Then
						where = Me._clause.JoinConditions("NumMven_MvIdx")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("NumMven_MvIdx", Parameters.NumMven_MvIdx, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ModVenPlanoIdx")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumPlano_MvIdx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("NumPlano_MvIdx") Then
						where = Me._clause.JoinConditions("NumPlano_MvIdx")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("NumPlano_MvIdx", Parameters.NumPlano_MvIdx, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ModVenPlanoIdx")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CodIdx_MvIdx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("CodIdx_MvIdx") Then
						where = Me._clause.JoinConditions("CodIdx_MvIdx")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CodIdx_MvIdx", Parameters.CodIdx_MvIdx, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ModVenPlanoIdx")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property BuscaDtContr_MvIdx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("BuscaDtContr_MvIdx") Then
						where = Me._clause.JoinConditions("BuscaDtContr_MvIdx")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("BuscaDtContr_MvIdx", Parameters.BuscaDtContr_MvIdx, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ModVenPlanoIdx")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataIni_MvIdx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("DataIni_MvIdx") Then
						where = Me._clause.JoinConditions("DataIni_MvIdx")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataIni_MvIdx", Parameters.DataIni_MvIdx, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ModVenPlanoIdx")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property QtdDifMesesDtContr_MvIdx() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("QtdDifMesesDtContr_MvIdx") Then
						where = Me._clause.JoinConditions("QtdDifMesesDtContr_MvIdx")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("QtdDifMesesDtContr_MvIdx", Parameters.QtdDifMesesDtContr_MvIdx, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ModVenPlanoIdx")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		''' <summary>
		''' Builds a new JoinClause around the stored JoinParameter on every read, so a JoinClause's
		''' cached _J fields last only as long as that wrapper. Conditions survive because they are
		''' kept in the JoinParameter. An unknown alias gives Nothing.
		''' </summary>
		Default Public ReadOnly Property Item(JoinedAlias As String) As _ModVenPlanoIdx.JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New _ModVenPlanoIdx.JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

End Class
