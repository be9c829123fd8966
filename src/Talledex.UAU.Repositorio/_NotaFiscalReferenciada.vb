' Maps rows of the NotaFiscalReferenciada table onto typed properties of a SqlClientEntity and
' builds the ADO commands and fluent query pieces that act on that table. Loading goes through
' LoadFromSql with text built from QuerySource. The typed and string properties then read and
' write the current row. AddNew, Insert, Alter and Delete copy values between the row and a
' NotaFiscalReferenciadaInfo, and GetInfoData copies them back out. GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand take their placeholders from the nested Parameters
' factory, in a fixed column order. Where, Aggregate and Joins are created lazily, once per
' entity, and register their conditions on MyBase.Query, so everything a caller adds through them
' stays on the shared query until a reset.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB

''' <summary>
''' MustInherit, so callers work through a derived class; Delete below builds one such class,
''' NotaFiscalReferenciada, for its local.
''' </summary>
Public MustInherit Class _NotaFiscalReferenciada
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name spliced into every statement built here and passed with
		' each where parameter, so it must be set before any load, command or clause is used.
		Me.QuerySource = "NotaFiscalReferenciada"
	End Sub

	'=================================================================
	'  Public Overrides Sub AddNew()
	'=================================================================
	Public Overrides Sub AddNew()
		' Only defers to the base; the overload that takes an info object calls MyBase.AddNew
		' itself and never comes through here.
		MyBase.AddNew()
	End Sub

	'=================================================================
	'  	Public Function LoadAll() As Boolean
	'=================================================================
	'  Loads all of the records in the database
	'=================================================================
	Public Function LoadAll() As Boolean

		' The statement has no placeholders, so no parameter list is sent.
		Dim parametros As ListDictionary = Nothing

		' No filter is applied, so every row and every column of the table is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros)

	End Function

    ''' <summary>
    ''' Loads the single row whose three key columns match. The three values are added in the same
    ''' order that GetPrimaryKeyFields lists the key names.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal EmpresaNF_nfr As System.Int16, ByVal NumNF_nfr As System.Int32, ByVal Num_nfr As System.Int32) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim strSql As String = ""
        parametros.Add(_NotaFiscalReferenciada.Parameters.EmpresaNF_nfr, EmpresaNF_nfr)
        parametros.Add(_NotaFiscalReferenciada.Parameters.NumNF_nfr, NumNF_nfr)
        parametros.Add(_NotaFiscalReferenciada.Parameters.Num_nfr, Num_nfr)
        ' The declaration text built from the three parameters leads the batch, and the SELECT is
        ' appended after it, so both run as one statement text.
        Dim strDeclaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        strDeclaracao += "SELECT * FROM [" + Me.QuerySource + "] WHERE "
        
        ' strSql starts empty, so it holds only the key condition from the base, which is appended
        ' straight after "WHERE ".
        strSql += MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strDeclaracao + strSql, parametros)
    End Function

	''' <summary>
	''' A Static local in an instance method lives per entity instance, so the wrapper is created on
	''' the first call and the same object is returned afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As NotaFiscalReferenciadaColumnNames
        Static coWritableColumnNamesCOM As NotaFiscalReferenciadaColumnNames

		If coWritableColumnNamesCOM Is Nothing Then
			coWritableColumnNamesCOM = New NotaFiscalReferenciadaColumnNames()
		End If

		Return coWritableColumnNamesCOM
	End Function

	''' <summary>
	''' Each typed property resolves its column through GetField, passing both its MyFields slot and
	''' the column name, then reads or writes the current row. Int16 matches the SmallInt parameter
	''' declared for this column.
	''' </summary>
	Public Overridable Property EmpresaNF_nfr As System.Int16
            Get
                Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaNF_nfr, "EmpresaNF_nfr"))
            End Get
            Set(ByVal Value As System.Int16)
                MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaNF_nfr, "EmpresaNF_nfr"), Value)
            End Set
    End Property

    ''' <summary>
    ''' Int32 here matches the Int parameter declared in Parameters.NumNF_nfr.
    ''' </summary>
    Public Overridable Property NumNF_nfr As System.Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNF_nfr, "NumNF_nfr"))
            End Get
            Set(ByVal Value As System.Int32)
                MyBase.SetInteger(MyBase.GetField(Me.fields.NumNF_nfr, "NumNF_nfr"), Value)
            End Set
    End Property

    Public Overridable Property Num_nfr As System.Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_nfr, "Num_nfr"))
            End Get
            Set(ByVal Value As System.Int32)
                MyBase.SetInteger(MyBase.GetField(Me.fields.Num_nfr, "Num_nfr"), Value)
            End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter, so values range from 0 to 255.
    ''' </summary>
    Public Overridable Property EntSai_nfr As System.Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(Me.fields.EntSai_nfr, "EntSai_nfr"))
            End Get
            Set(ByVal Value As System.Byte)
                MyBase.SetByte(MyBase.GetField(Me.fields.EntSai_nfr, "EntSai_nfr"), Value)
            End Set
    End Property

    ''' <summary>
    ''' Same short (SmallInt) pattern as EmpresaNF_nfr, applied to the referenced company column.
    ''' </summary>
    Public Overridable Property EmpresaNFRef_nfr As System.Int16
            Get
                Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaNFRef_nfr, "EmpresaNFRef_nfr"))
            End Get
            Set(ByVal Value As System.Int16)
                MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaNFRef_nfr, "EmpresaNFRef_nfr"), Value)
            End Set
    End Property

    Public Overridable Property NumNFRef_nfr As System.Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNFRef_nfr, "NumNFRef_nfr"))
            End Get
            Set(ByVal Value As System.Int32)
                MyBase.SetInteger(MyBase.GetField(Me.fields.NumNFRef_nfr, "NumNFRef_nfr"), Value)
            End Set
    End Property

    ''' <summary>
    ''' String view of the column, where an empty string stands for NULL. The getter turns NULL into
    ''' "". The setter turns "" into NULL and otherwise parses the text and stores it through the
    ''' typed property. Example: "7" stores 7 and reads back as the base's text for 7, while ""
    ''' stores NULL and reads back as "".
    ''' </summary>
    Public Overridable Property s_EmpresaNF_nfr As System.String
        Get
            If MyBase.IsColumnNull("EmpresaNF_nfr") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaNF_nfr, "EmpresaNF_nfr"))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' VB's = on strings treats Nothing as equal to "", so assigning Nothing also sets the
            ' column to NULL.
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaNF_nfr")
            Else
                Me.EmpresaNF_nfr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-as-empty rule as s_EmpresaNF_nfr, with integer parsing instead of short parsing.
    ''' </summary>
    Public Overridable Property s_NumNF_nfr As System.String
        Get
            If MyBase.IsColumnNull("NumNF_nfr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNF_nfr, "NumNF_nfr"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumNF_nfr")
            Else
                Me.NumNF_nfr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule for Num_nfr; a non-empty value is parsed as an integer and goes through the
    ''' Num_nfr setter.
    ''' </summary>
    Public Overridable Property s_Num_nfr As System.String
        Get
            If MyBase.IsColumnNull("Num_nfr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_nfr, "Num_nfr"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_nfr")
            Else
                Me.Num_nfr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule for EntSai_nfr; non-empty text is parsed as a byte, so it must fit the 0 to 255
    ''' range of the typed property.
    ''' </summary>
    Public Overridable Property s_EntSai_nfr As System.String
        Get
            If MyBase.IsColumnNull("EntSai_nfr") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.EntSai_nfr, "EntSai_nfr"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EntSai_nfr")
            Else
                Me.EntSai_nfr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule for EmpresaNFRef_nfr, with short parsing.
    ''' </summary>
    Public Overridable Property s_EmpresaNFRef_nfr As System.String
        Get
            If MyBase.IsColumnNull("EmpresaNFRef_nfr") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaNFRef_nfr, "EmpresaNFRef_nfr"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaNFRef_nfr")
            Else
                Me.EmpresaNFRef_nfr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule for NumNFRef_nfr, with integer parsing.
    ''' </summary>
    Public Overridable Property s_NumNFRef_nfr As System.String
        Get
            If MyBase.IsColumnNull("NumNFRef_nfr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNFRef_nfr, "NumNFRef_nfr"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumNFRef_nfr")
            Else
                Me.NumNFRef_nfr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on the first read of Where and kept for the entity's lifetime, so conditions
    ''' registered through it build up on the same query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Lazily created the same way as the where clause, and kept per entity.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT from the parameter list. Each parameter name, with "@" removed,
    ''' becomes a bracketed column, and each adds one "?". CreateParameters always appends six
    ''' parameters, so trimming the last comma with ToString(0, Length - 1) never gets a negative
    ''' length. Example: the six columns give "[EmpresaNF_nfr],...,[NumNFRef_nfr]" and
    ''' "?,?,?,?,?,?".
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim wrappedCmd As Command = New CommandClass()
        Dim sql As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()

        ' With adCmdText, ADO binds each "?" by position in the Parameters collection, so the
        ' column list and the values stay aligned only because both come from the same loop over
        ' that collection.
        wrappedCmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(wrappedCmd)

        For Each p As Parameter In wrappedCmd.Parameters
            sql.Append("[")
            sql.Append(p.Name.Replace("@", ""))
            sql.Append("],")

            values.Append("?,")
        Next

        wrappedCmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql.ToString(0, sql.Length - 1), values.ToString(0, values.Length - 1))

        Return wrappedCmd
    End Function

    ''' <summary>
    ''' Uses the same six parameters as the insert; the SET and WHERE text comes from the base
    ''' GetSQLUpdate, which receives the whole collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim wrappedCmd As Command = New CommandClass()
        wrappedCmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(wrappedCmd)

        wrappedCmd.CommandText = Me.GetSQLUpdate(wrappedCmd.Parameters)

        Return wrappedCmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, because a delete needs just the key. The
    ''' parameter declaration goes first and the DELETE is appended after it, as in
    ''' LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlBuilder As StringBuilder = New StringBuilder()
        Dim wrappedCmd As Command = New CommandClass()
        wrappedCmd.CommandType = CommandTypeEnum.adCmdText
        wrappedCmd.Parameters.Append(_NotaFiscalReferenciada.Parameters.EmpresaNF_nfr)
        wrappedCmd.Parameters.Append(_NotaFiscalReferenciada.Parameters.NumNF_nfr)
        wrappedCmd.Parameters.Append(_NotaFiscalReferenciada.Parameters.Num_nfr)

        wrappedCmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(wrappedCmd)
        wrappedCmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return wrappedCmd
    End Function

    ''' <summary>
    ''' This order fixes both the INSERT column order and the positional binding. The three key
    ''' columns come first, in the same order as GetPrimaryKeyFields.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_NotaFiscalReferenciada.Parameters.EmpresaNF_nfr)
        cmd.Parameters.Append(_NotaFiscalReferenciada.Parameters.NumNF_nfr)
        cmd.Parameters.Append(_NotaFiscalReferenciada.Parameters.Num_nfr)
        cmd.Parameters.Append(_NotaFiscalReferenciada.Parameters.EntSai_nfr)
        cmd.Parameters.Append(_NotaFiscalReferenciada.Parameters.EmpresaNFRef_nfr)
        cmd.Parameters.Append(_NotaFiscalReferenciada.Parameters.NumNFRef_nfr)
    End Sub

    ''' <summary>
    ''' These names must stay in step with the three key parameters used by LoadByPrimaryKey and
    ''' GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"EmpresaNF_nfr", "NumNF_nfr", "Num_nfr"}
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. Index
    ''' at or below zero stays on the first row, and Index at or beyond RowCount steps RowCount - 1
    ''' times. Example: RowCount 5, Index 2 gives two MoveNext calls and lands on the third row;
    ''' Index 9 gives four.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With RowCount 0, any Index of zero or more takes this branch; the loop then runs from 0
        ' to -2, so only Rewind happens.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Created and handed to MyBase.Query.SetJoins only on the first read; later reads return the
    ''' same proxy, so the query is told about it once.
    ''' </summary>
    Private _joins As _NotaFiscalReferenciada.JoinsProxy = Nothing
    Public ReadOnly Property Joins() As _NotaFiscalReferenciada.JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New _NotaFiscalReferenciada.JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "VALIDAÇÃO"
	''' <summary>
	''' A bare Throw rethrows the same exception with its original stack, so callers see the
	''' validator's own error.
	''' </summary>
	Private Sub ValidaDados(objNotaFiscalReferenciadaInfo As NotaFiscalReferenciadaInfo)
		Try
			ValidaDadosNotNull(objNotaFiscalReferenciadaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(EmpresaNF_nfr As System.Int16, NumNF_nfr As System.Int32, Num_nfr As System.Int32)
	End Sub
#End Region

#Region "VALIDAÇÃO NULL"
	''' <summary>
	''' Gathers messages in Erros and throws ExceptionValoresInvalidos only when that text is
	''' non-empty. As written, Erros stays empty, so the call returns normally.
	''' </summary>
	Private Sub ValidaDadosNotNull(objNotaFiscalReferenciadaInfo As NotaFiscalReferenciadaInfo)
		Dim Erros As String = ""
		Try
			If Erros <> "" Then Throw New ExceptionValoresInvalidos("", Erros)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "INSERT"
	''' <summary>
	''' Acts as an upsert on the loaded rows. When rows are present, it searches by key and adds a
	''' row only when none matches; otherwise it overwrites the matched row. Example: with a row
	''' keyed (1, 100, 2) loaded, passing that key updates its six fields in memory, while key (1,
	''' 100, 3) adds a new row. With no rows loaded, it always adds.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objNotaFiscalReferenciadaInfo As NotaFiscalReferenciadaInfo)
		Try
			ValidaDados(objNotaFiscalReferenciadaInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objNotaFiscalReferenciadaInfo)
				' EOF after the key search is taken as "no matching row"; when a match is found,
				' the cursor stays on it and the assignments below change that row.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' The key fields are written even for a matched row; those values equal the ones
			' already there.
			Me.EmpresaNF_nfr = objNotaFiscalReferenciadaInfo.EmpresaNF_nfr
			Me.NumNF_nfr = objNotaFiscalReferenciadaInfo.NumNF_nfr
			Me.Num_nfr = objNotaFiscalReferenciadaInfo.Num_nfr
			Me.EntSai_nfr = objNotaFiscalReferenciadaInfo.EntSai_nfr
			Me.EmpresaNFRef_nfr = objNotaFiscalReferenciadaInfo.EmpresaNFRef_nfr
			Me.NumNFRef_nfr = objNotaFiscalReferenciadaInfo.NumNFRef_nfr
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base insert, so an ExceptionValoresInvalidos stops the write.
	''' </summary>
	Public Overloads Sub Insert(ByVal objNotaFiscalReferenciadaInfo As NotaFiscalReferenciadaInfo)
		Try
			ValidaDados(objNotaFiscalReferenciadaInfo)
			MyBase.Insert(objNotaFiscalReferenciadaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "UPDATE"
	''' <summary>
	''' Same validate-then-delegate order as Insert, going to the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objNotaFiscalReferenciadaInfo As NotaFiscalReferenciadaInfo)
		Try
			ValidaDados(objNotaFiscalReferenciadaInfo)
			MyBase.Alter(objNotaFiscalReferenciadaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "DELETE"
	''' <summary>
	''' Wraps the three keys in a fresh info object, whose other fields keep their defaults, and
	''' goes through the info overload so both entry points share one path.
	''' </summary>
	Public Overloads Sub Delete(EmpresaNF_nfr As System.Int16, NumNF_nfr As System.Int32, Num_nfr As System.Int32)
		Try 
			ValidaDELETE(EmpresaNF_nfr, NumNF_nfr, Num_nfr)

			Dim objNotaFiscalReferenciadaInfo As New NotaFiscalReferenciadaInfo
			objNotaFiscalReferenciadaInfo.EmpresaNF_nfr = EmpresaNF_nfr
			objNotaFiscalReferenciadaInfo.NumNF_nfr = NumNF_nfr
			objNotaFiscalReferenciadaInfo.Num_nfr = Num_nfr
			Delete(objNotaFiscalReferenciadaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base first, then also removes the same key from the rows already loaded,
	''' so the in-memory set matches the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objNotaFiscalReferenciadaInfo As NotaFiscalReferenciadaInfo)
		Dim objValidate As New NotaFiscalReferenciada()
		Try
			ValidaDELETE(objNotaFiscalReferenciadaInfo.EmpresaNF_nfr, objNotaFiscalReferenciadaInfo.NumNF_nfr, objNotaFiscalReferenciadaInfo.Num_nfr)
			MyBase.Delete(objNotaFiscalReferenciadaInfo)
			If MyBase.RowCount <> 0 Then
				' The current position and filter are saved before FindByPrimaryKey moves the
				' cursor, and restored afterwards, so the caller's place in the rows survives the
				' lookup.
				MyBase.ArmazenarPosicaoEFiltro()
				' Only the key fields are copied into a new info object, so the search matches on
				' the key alone.
				Dim key As New NotaFiscalReferenciadaInfo
				key.EmpresaNF_nfr = objNotaFiscalReferenciadaInfo.EmpresaNF_nfr
				key.NumNF_nfr = objNotaFiscalReferenciadaInfo.NumNF_nfr
				key.Num_nfr = objNotaFiscalReferenciadaInfo.Num_nfr
				MyBase.FindByPrimaryKey(key)
				If Me.DefaultView.EOF = False Then
					' Removes only the row under the cursor, then accepts the change for that row
					' alone, leaving any other pending changes as they were.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

	''' <summary>
	''' Copies the six columns of the current row into a new info object, which Insert, Alter or
	''' another entity can take.
	''' </summary>
	Public Function GetInfoData() As NotaFiscalReferenciadaInfo
		Dim Info As New NotaFiscalReferenciadaInfo()
		' EOF or BOF means there is no current row; in that case the returned object keeps
		' default values rather than raising an error.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then 
			Info.EmpresaNF_nfr = Me.EmpresaNF_nfr
			Info.NumNF_nfr = Me.NumNF_nfr
			Info.Num_nfr = Me.Num_nfr
			Info.EntSai_nfr = Me.EntSai_nfr
			Info.EmpresaNFRef_nfr = Me.EmpresaNFRef_nfr
			Info.NumNFRef_nfr = Me.NumNFRef_nfr
		End If
		Return Info
	End Function

#Region "Sql Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read, with an "@"-prefixed name. The
    ''' SqlDbType matches the typed property: SmallInt for Int16, Int for Int32, TinyInt for Byte.
    ''' GetInsertCommand and AddJoinCondition strip the "@" to get back the column name, so a name
    ''' must equal its column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property EmpresaNF_nfr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNF_nfr", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNF_nfr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNF_nfr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_nfr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_nfr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EntSai_nfr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EntSai_nfr", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaNFRef_nfr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNFRef_nfr", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNFRef_nfr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNFRef_nfr", SqlDbType.Int, 0)
            End Get
        End Property
    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' Marked ComClass so COM callers can read the column names as instance properties. ColumnNames
    ''' itself is ComVisible(False), and its constants are not reachable that way.
    ''' </summary>
    <ComClass()> _
    Public Class NotaFiscalReferenciadaColumnNames

        Public ReadOnly Property EmpresaNF_nfr() As String
            Get
                Return ColumnNames.EmpresaNF_nfr
            End Get
        End Property

        Public ReadOnly Property NumNF_nfr() As String
            Get
                Return ColumnNames.NumNF_nfr
            End Get
        End Property

        Public ReadOnly Property Num_nfr() As String
            Get
                Return ColumnNames.Num_nfr
            End Get
        End Property

        Public ReadOnly Property EntSai_nfr() As String
            Get
                Return ColumnNames.EntSai_nfr
            End Get
        End Property

        Public ReadOnly Property EmpresaNFRef_nfr() As String
            Get
                Return ColumnNames.EmpresaNFRef_nfr
            End Get
        End Property

        Public ReadOnly Property NumNFRef_nfr() As String
            Get
                Return ColumnNames.NumNFRef_nfr
            End Get
        End Property
    End Class

    ''' <summary>
    ''' These constants are the same strings passed to GetField, used as key names and used by the
    ''' where, aggregate and join builders, so renaming a column means changing them here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
		Public Const EmpresaNF_nfr As String = "EmpresaNF_nfr"
		Public Const NumNF_nfr As String = "NumNF_nfr"
		Public Const Num_nfr As String = "Num_nfr"
		Public Const EntSai_nfr As String = "EntSai_nfr"
		Public Const EmpresaNFRef_nfr As String = "EmpresaNFRef_nfr"
		Public Const NumNFRef_nfr As String = "NumNFRef_nfr"
    End Class
#End Region

#Region "Fields Methods"
	''' <summary>
	''' Holds one Field slot per column. Each slot goes to GetField together with the column name
	''' whenever a typed property is read or written.
	''' </summary>
	Private fields As New MyFields()

	Private Class MyFields
		Public Property EmpresaNF_nfr As Field
		Public Property NumNF_nfr As Field
		Public Property Num_nfr As Field
		Public Property EntSai_nfr As Field
		Public Property EmpresaNFRef_nfr As Field
		Public Property NumNFRef_nfr As Field
	End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Every TearOff read builds a new Equal condition and adds it to the entity's query. The named
    ''' properties cache the first one, so reading them again adds nothing more. Reading TearOff.X
    ''' directly adds another condition each time, which allows two conditions on one column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and reused, so all cached properties register through the same
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the condition on the query; later reads return that same
        ''' object, so setting its value or operand changes the registered condition.
        ''' </summary>
        Public ReadOnly Property EmpresaNF_nfr() As WhereParameter 
            Get
                If _EmpresaNF_nfr_W Is Nothing Then
                    _EmpresaNF_nfr_W = TearOff.EmpresaNF_nfr
                End If
                Return _EmpresaNF_nfr_W
            End Get
        End Property

        Public ReadOnly Property NumNF_nfr() As WhereParameter 
            Get
                If _NumNF_nfr_W Is Nothing Then
                    _NumNF_nfr_W = TearOff.NumNF_nfr
                End If
                Return _NumNF_nfr_W
            End Get
        End Property

        Public ReadOnly Property Num_nfr() As WhereParameter 
            Get
                If _Num_nfr_W Is Nothing Then
                    _Num_nfr_W = TearOff.Num_nfr
                End If
                Return _Num_nfr_W
            End Get
        End Property

        Public ReadOnly Property EntSai_nfr() As WhereParameter 
            Get
                If _EntSai_nfr_W Is Nothing Then
                    _EntSai_nfr_W = TearOff.EntSai_nfr
                End If
                Return _EntSai_nfr_W
            End Get
        End Property

        Public ReadOnly Property EmpresaNFRef_nfr() As WhereParameter 
            Get
                If _EmpresaNFRef_nfr_W Is Nothing Then
                    _EmpresaNFRef_nfr_W = TearOff.EmpresaNFRef_nfr
                End If
                Return _EmpresaNFRef_nfr_W
            End Get
        End Property

        Public ReadOnly Property NumNFRef_nfr() As WhereParameter 
            Get
                If _NumNFRef_nfr_W Is Nothing Then
                    _NumNFRef_nfr_W = TearOff.NumNFRef_nfr
                End If
                Return _NumNFRef_nfr_W
            End Get
        End Property

        Private _EmpresaNF_nfr_W As WhereParameter = Nothing
        Private _NumNF_nfr_W As WhereParameter = Nothing
        Private _Num_nfr_W As WhereParameter = Nothing
        Private _EntSai_nfr_W As WhereParameter = Nothing
        Private _EmpresaNFRef_nfr_W As WhereParameter = Nothing
        Private _NumNFRef_nfr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both caches and the query's where list are cleared together. If the query were flushed
        ''' while the caches were kept, the properties would return parameters that are no longer on
        ''' the query, and setting them would filter nothing.
        ''' </summary>
        Public Sub WhereClauseReset()

            _EmpresaNF_nfr_W = Nothing
            _NumNF_nfr_W = Nothing
            _Num_nfr_W = Nothing
            _EntSai_nfr_W = Nothing
            _EmpresaNFRef_nfr_W = Nothing
            _NumNFRef_nfr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Creates a condition on every read, with Equal as its starting operand, and adds it
            ''' under QuerySource so the query knows which table the column belongs to.
            ''' </summary>
            Public ReadOnly Property EmpresaNF_nfr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNF_nfr, Parameters.EmpresaNF_nfr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNF_nfr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNF_nfr, Parameters.NumNF_nfr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_nfr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_nfr, Parameters.Num_nfr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntSai_nfr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EntSai_nfr, Parameters.EntSai_nfr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaNFRef_nfr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNFRef_nfr, Parameters.EmpresaNFRef_nfr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNFRef_nfr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNFRef_nfr, Parameters.NumNFRef_nfr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

#Region "Fields"
        ''' <summary>
        ''' The entity whose Query receives the where parameters; it is set once in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
#End Region
    End Class
#End Region

#Region "Aggregate Parameters"
    ''' <summary>
    ''' Works like WhereClause: tear-off reads add a new aggregate parameter each time, while the
    ''' named properties cache the first one. Here AddAggregateParameter gets no table name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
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

        ''' <summary>
        ''' The first read adds the aggregate to the query; later reads return the same parameter
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property EmpresaNF_nfr() As AggregateParameter 
            Get
                If _EmpresaNF_nfr_W Is Nothing Then
                    _EmpresaNF_nfr_W = TearOff.EmpresaNF_nfr
                End If
                Return _EmpresaNF_nfr_W
            End Get
        End Property

        Public ReadOnly Property NumNF_nfr() As AggregateParameter 
            Get
                If _NumNF_nfr_W Is Nothing Then
                    _NumNF_nfr_W = TearOff.NumNF_nfr
                End If
                Return _NumNF_nfr_W
            End Get
        End Property

        Public ReadOnly Property Num_nfr() As AggregateParameter 
            Get
                If _Num_nfr_W Is Nothing Then
                    _Num_nfr_W = TearOff.Num_nfr
                End If
                Return _Num_nfr_W
            End Get
        End Property

        Public ReadOnly Property EntSai_nfr() As AggregateParameter 
            Get
                If _EntSai_nfr_W Is Nothing Then
                    _EntSai_nfr_W = TearOff.EntSai_nfr
                End If
                Return _EntSai_nfr_W
            End Get
        End Property

        Public ReadOnly Property EmpresaNFRef_nfr() As AggregateParameter 
            Get
                If _EmpresaNFRef_nfr_W Is Nothing Then
                    _EmpresaNFRef_nfr_W = TearOff.EmpresaNFRef_nfr
                End If
                Return _EmpresaNFRef_nfr_W
            End Get
        End Property

        Public ReadOnly Property NumNFRef_nfr() As AggregateParameter 
            Get
                If _NumNFRef_nfr_W Is Nothing Then
                    _NumNFRef_nfr_W = TearOff.NumNFRef_nfr
                End If
                Return _NumNFRef_nfr_W
            End Get
        End Property

        Private _EmpresaNF_nfr_W As AggregateParameter = Nothing
        Private _NumNF_nfr_W As AggregateParameter = Nothing
        Private _Num_nfr_W As AggregateParameter = Nothing
        Private _EntSai_nfr_W As AggregateParameter = Nothing
        Private _EmpresaNFRef_nfr_W As AggregateParameter = Nothing
        Private _NumNFRef_nfr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters along with the query's aggregate list, so the next property
        ''' read registers a fresh aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _EmpresaNF_nfr_W = Nothing
            _NumNF_nfr_W = Nothing
            _Num_nfr_W = Nothing
            _EntSai_nfr_W = Nothing
            _EmpresaNFRef_nfr_W = Nothing
            _NumNFRef_nfr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read appends another aggregate for the column; use the cached properties on
            ''' AggregateClause to avoid duplicates.
            ''' </summary>
            Public ReadOnly Property EmpresaNF_nfr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNF_nfr, Parameters.EmpresaNF_nfr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNF_nfr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNF_nfr, Parameters.NumNF_nfr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_nfr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_nfr, Parameters.Num_nfr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntSai_nfr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntSai_nfr, Parameters.EntSai_nfr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaNFRef_nfr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNFRef_nfr, Parameters.EmpresaNFRef_nfr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNFRef_nfr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNFRef_nfr, Parameters.NumNFRef_nfr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

#Region "Fields"
        ''' <summary>
        ''' The entity whose Query collects the aggregate parameters.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
#End Region
    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from the proxy. Its conditions live in that parameter's
    ''' JoinConditions dictionary, keyed by string, so every wrapper over the same JoinParameter
    ''' sees the same conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Names a column from the joined table to include in the result; the work is done by the
        ''' wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the six cached properties together, so the next
        ''' property read creates and registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._EmpresaNF_nfr_J = Nothing
            Me._NumNF_nfr_J = Nothing
            Me._Num_nfr_J = Nothing
            Me._EntSai_nfr_J = Nothing
            Me._EmpresaNFRef_nfr_J = Nothing
            Me._NumNFRef_nfr_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
                                        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim NewJoin As JoinCondition
            Dim JoinKey As String
            If FromJoinClause Is Nothing Then
                JoinKey = ColumnParameter.Name.Replace("@", "")
            Else
                JoinKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(JoinKey) Then
                NewJoin = Me._joinparameter.JoinConditions.Item(JoinKey)
            Else
                ' Unlike the tear-off conditions, this one is created with Nothing as its last
                ' argument rather than the table name.
                NewJoin = New JoinCondition(JoinKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(NewJoin)
            End If
            Return NewJoin
        End Function

        ''' <summary>
        ''' Cached per JoinClause object. The proxy builds a new JoinClause on every indexer read,
        ''' so this cache only lasts as long as the caller keeps the wrapper; the underlying
        ''' condition is found again through JoinConditions.
        ''' </summary>
        Public ReadOnly Property EmpresaNF_nfr() As JoinCondition
            Get
                If _EmpresaNF_nfr_J Is Nothing Then
                    _EmpresaNF_nfr_J = TearOff.EmpresaNF_nfr
                End If
                Return _EmpresaNF_nfr_J
            End Get
        End Property

        Public ReadOnly Property NumNF_nfr() As JoinCondition
            Get
                If _NumNF_nfr_J Is Nothing Then
                    _NumNF_nfr_J = TearOff.NumNF_nfr
                End If
                Return _NumNF_nfr_J
            End Get
        End Property

        Public ReadOnly Property Num_nfr() As JoinCondition
            Get
                If _Num_nfr_J Is Nothing Then
                    _Num_nfr_J = TearOff.Num_nfr
                End If
                Return _Num_nfr_J
            End Get
        End Property

        Public ReadOnly Property EntSai_nfr() As JoinCondition
            Get
                If _EntSai_nfr_J Is Nothing Then
                    _EntSai_nfr_J = TearOff.EntSai_nfr
                End If
                Return _EntSai_nfr_J
            End Get
        End Property

        Public ReadOnly Property EmpresaNFRef_nfr() As JoinCondition
            Get
                If _EmpresaNFRef_nfr_J Is Nothing Then
                    _EmpresaNFRef_nfr_J = TearOff.EmpresaNFRef_nfr
                End If
                Return _EmpresaNFRef_nfr_J
            End Get
        End Property

        Public ReadOnly Property NumNFRef_nfr() As JoinCondition
            Get
                If _NumNFRef_nfr_J Is Nothing Then
                    _NumNFRef_nfr_J = TearOff.NumNFRef_nfr
                End If
                Return _NumNFRef_nfr_J
            End Get
        End Property

        Private _EmpresaNF_nfr_J As JoinCondition = Nothing
        Private _NumNF_nfr_J As JoinCondition = Nothing
        Private _Num_nfr_J As JoinCondition = Nothing
        Private _EntSai_nfr_J As JoinCondition = Nothing
        Private _EmpresaNFRef_nfr_J As JoinCondition = Nothing
        Private _NumNFRef_nfr_J As JoinCondition = Nothing

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up the condition by its plain column name and creates it with Equal only when
            ''' it is absent, so repeated reads and new wrappers return the same stored condition.
            ''' </summary>
            Public ReadOnly Property EmpresaNF_nfr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaNF_nfr) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.EmpresaNF_nfr)
                    Else
                        where = New JoinCondition(ColumnNames.EmpresaNF_nfr, Parameters.EmpresaNF_nfr, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalReferenciada")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same look-up-or-create rule, keyed by "NumNF_nfr".
            ''' </summary>
            Public ReadOnly Property NumNF_nfr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNF_nfr) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumNF_nfr)
                    Else
                        where = New JoinCondition(ColumnNames.NumNF_nfr, Parameters.NumNF_nfr, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalReferenciada")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same look-up-or-create rule, keyed by "Num_nfr".
            ''' </summary>
            Public ReadOnly Property Num_nfr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_nfr) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Num_nfr)
                    Else
                        where = New JoinCondition(ColumnNames.Num_nfr, Parameters.Num_nfr, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalReferenciada")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same look-up-or-create rule, keyed by "EntSai_nfr".
            ''' </summary>
            Public ReadOnly Property EntSai_nfr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EntSai_nfr) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.EntSai_nfr)
                    Else
                        where = New JoinCondition(ColumnNames.EntSai_nfr, Parameters.EntSai_nfr, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalReferenciada")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same look-up-or-create rule, keyed by "EmpresaNFRef_nfr".
            ''' </summary>
            Public ReadOnly Property EmpresaNFRef_nfr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaNFRef_nfr) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.EmpresaNFRef_nfr)
                    Else
                        where = New JoinCondition(ColumnNames.EmpresaNFRef_nfr, Parameters.EmpresaNFRef_nfr, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalReferenciada")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same look-up-or-create rule, keyed by "NumNFRef_nfr".
            ''' </summary>
            Public ReadOnly Property NumNFRef_nfr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNFRef_nfr) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumNFRef_nfr)
                    Else
                        where = New JoinCondition(ColumnNames.NumNFRef_nfr, Parameters.NumNFRef_nfr, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalReferenciada")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' The join whose conditions and result columns every member of this clause changes.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new typed wrapper on each read, or Nothing when the alias is not in the list,
        ''' so callers must check the result before using it.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _NotaFiscalReferenciada.JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New _NotaFiscalReferenciada.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

End Class
