' Wraps the Departamentos table as a SqlClientEntity. It reads and writes columns of the current
' recordset row, both as typed values and as strings, and loads either every row or the row for
' one Cod_cad. It builds the insert, update and delete commands from the ADO parameter definitions
' in the nested Parameters class. DepartamentosInfo objects are checked by ValidaDados before
' AddNew, Insert and Alter, and Delete also removes the matching row from the loaded recordset.
' Where, Aggregate and Joins lazily create helpers that register parameters with the base Query.
' Their reset methods must clear both the helper's cached parameters and the Query.
#Region "Includes"
Imports System.Text
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

#End Region

Partial Public MustInherit Class _Departamentos
    Inherits SqlClientEntity

    ''' <summary>
    ''' One UAUADODB.Field slot per column. Each typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created by the first read of Where and kept afterwards, so the WhereParameters cached inside
    ''' it survive between reads until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created by the first read of Aggregate and kept, on the same pattern as the where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created by the first read of Joins, which also hands it to Query.SetJoins. Later reads
    ''' return this same object.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Built on demand by ColumnNamesCOM and reused after that.
    ''' </summary>
    Private _colNames As DepartamentosColumnNames

    Public Sub New()
        ' QuerySource names the table in every statement built here and in every where parameter
        ' the tear-offs register. Changing it changes all of them at once.
        Me.QuerySource = "Departamentos"
    End Sub

    ''' <summary>
    ''' Overloads keeps this blank-row AddNew beside AddNew(DepartamentosInfo). This one runs no
    ''' validation and copies no values.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' The statement has no placeholders, so Nothing is passed as the parameter list. It reads
        ' every column of every row.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row or rows whose key equals Cod_cad. The statement is the declaration text from
    ''' CriaDeclaracaoParametros, followed by the SELECT, followed by the key predicate.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Cod_cad As String) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim clausula As String = ""
        ' The key value is stored in the dictionary under the Parameters.Cod_cad definition.
        ' UAUADODBUtil.CriaDeclaracaoParametros then turns that dictionary into the leading text
        ' of the statement.
        parametros.Add(Parameters.Cod_cad, Cod_cad)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & clausula
        ' The predicate from GetWherePrimaryKey is appended in the LoadFromSql call below. At the
        ' concatenation above clausula is still empty, so the text there ends at "WHERE ".
        clausula = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & clausula, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns one DepartamentosColumnNames instance, created on first call and reused afterwards.
    ''' It gives COM callers, who can't see the ColumnNames constants marked ComVisible(False), the
    ''' same column names as instance properties.
    ''' </summary>
    Public Function ColumnNamesCOM() As DepartamentosColumnNames
        If _colNames Is Nothing Then
            _colNames = New DepartamentosColumnNames()
        End If
        Return _colNames
    End Function

#Region "Properties"
    ''' <summary>
    ''' Each typed accessor reads or writes the current row through GetField. The literal passed
    ''' there must match the ColumnNames constant for the same column.
    ''' </summary>
    Public Overridable Property Cod_cad() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cod_cad, "Cod_cad"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cod_cad, "Cod_cad"), Value)
        End Set
    End Property

    Public Overridable Property Descr_cad() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_cad, "Descr_cad"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_cad, "Descr_cad"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Anexos_cad and AtInat_Cad are Byte, which pairs with their TinyInt parameters. Only values
    ''' from 0 to 255 can be assigned.
    ''' </summary>
    Public Overridable Property Anexos_cad() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_cad, "Anexos_cad"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_cad, "Anexos_cad"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_Cad() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Cad, "UsrAlt_Cad"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_Cad, "UsrAlt_Cad"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The column is handled as a DateTime, which pairs with the DateTime parameter of size 0 in
    ''' Parameters.
    ''' </summary>
    Public Overridable Property DataAlt_Cad() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Cad, "DataAlt_Cad"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Cad, "DataAlt_Cad"), Value)
        End Set
    End Property

    Public Overridable Property AtInat_Cad() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_Cad, "AtInat_Cad"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_Cad, "AtInat_Cad"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' The s_ accessors map null to empty text. Reading a null column returns String.Empty instead
    ''' of going through GetField, and assigning String.Empty stores null rather than a value.
    ''' </summary>
    Public Overridable Property s_Cod_cad() As String
        Get
            If MyBase.IsColumnNull("Cod_cad") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cod_cad, "Cod_cad"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string "=" treats Nothing as equal to String.Empty, so assigning Nothing also
            ' takes this branch and nulls the column.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Cod_cad")
            Else
                ' Non-empty text is converted by SetStringAsString and then stored through the
                ' typed Cod_cad setter, so both routes write the field the same way.
                Me.Cod_cad = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descr_cad() As String
        Get
            If MyBase.IsColumnNull("Descr_cad") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_cad, "Descr_cad"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Descr_cad")
            Else
                Me.Descr_cad = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For the Byte columns the text goes through GetByteAsString and SetByteAsString. For example,
    ''' assigning "7" stores the byte 7 through Anexos_cad.
    ''' </summary>
    Public Overridable Property s_Anexos_cad() As String
        Get
            If MyBase.IsColumnNull("Anexos_cad") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_cad, "Anexos_cad"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_cad")
            Else
                Me.Anexos_cad = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_Cad() As String
        Get
            If MyBase.IsColumnNull("UsrAlt_Cad") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Cad, "UsrAlt_Cad"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_Cad")
            Else
                Me.UsrAlt_Cad = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is formatted and parsed by GetDateTimeAsString and SetDateTimeAsString, so the
    ''' accepted text format is whatever those base methods use.
    ''' </summary>
    Public Overridable Property s_DataAlt_Cad() As String
        Get
            If MyBase.IsColumnNull("DataAlt_Cad") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Cad, "DataAlt_Cad"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_Cad")
            Else
                Me.DataAlt_Cad = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_Cad() As String
        Get
            If MyBase.IsColumnNull("AtInat_Cad") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_Cad, "AtInat_Cad"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AtInat_Cad")
            Else
                Me.AtInat_Cad = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Lazily creates one WhereClause tied to this entity. Every later read returns it, together
    ''' with any parameters it has cached.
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
    ''' Lazily creates one AggregateClause tied to this entity. Later reads return the same object.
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
    ''' Builds a parameterized INSERT from whatever CreateParameters appends, so the column list
    ''' can't drift from the parameter list.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim colunas As StringBuilder = New StringBuilder()
        Dim valores As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' Each parameter name, minus "@", becomes one bracketed column and one "?" placeholder.
        ' Columns, placeholders and cmd.Parameters therefore line up by position.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            colunas.Append("[")
            colunas.Append(param.Name.Replace("@", ""))
            colunas.Append("],")
            valores.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the six parameters this gives
        ' "[Cod_cad],...,[AtInat_Cad]" and "?,?,?,?,?,?". CreateParameters always appends six, so
        ' neither builder is empty when it is trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as the insert. GetSQLUpdate derives its text from
    ''' cmd.Parameters, so a column added to CreateParameters reaches the update too.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, because the delete needs nothing but the primary-key
    ''' predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Cod_cad)
        ' CommandText is first set to the declaration text for the key parameter. The DELETE and
        ' the predicate from GetWherePrimaryKey are then appended to that text, not put in its
        ' place.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This order fixes the "?" order in the insert and the parameter order given to GetSQLUpdate.
    ''' A new column also needs a property, an s_ property, a Parameters entry and both column-name
    ''' entries.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Cod_cad)
        cmd.Parameters.Append(Parameters.Descr_cad)
        cmd.Parameters.Append(Parameters.Anexos_cad)
        cmd.Parameters.Append(Parameters.UsrAlt_Cad)
        cmd.Parameters.Append(Parameters.DataAlt_Cad)
        cmd.Parameters.Append(Parameters.AtInat_Cad)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Cod_cad is the single key column. LoadByPrimaryKey and GetDeleteCommand likewise supply
        ' only Parameters.Cod_cad.
        Return New String() {"Cod_cad"}
    End Function

    ''' <summary>
    ''' Moves the cursor to row Index, counting from 0, by rewinding and stepping forward. Index
    ''' &lt;= 0 stays on the first row. Index &gt;= RowCount steps RowCount - 1 times, which
    ''' ends on the last row. For example, with 3 rows, Index 1 gives the second row and Index 5
    ''' ends on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' The loop runs RowCount - 1 times. With zero rows, any Index of 0 or more lands here
            ' and the loop from 0 to -2 never runs, so only Rewind happens.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' The loop runs Index times from the first row. For example, Index 2 calls MoveNext
            ' twice and stops on the third row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lazily creates the join list. It is registered with Query.SetJoins only at creation, and
    ''' later reads return the same proxy that the query holds.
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

    Private Sub ValidaDados(ByVal objDepartamentosInfo As DepartamentosInfo)
        ' The only check is ValidaDadosNotNull. The bare Throw rethrows the original exception
        ' with its stack trace.
        Try
            ValidaDadosNotNull(objDepartamentosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Cod_cad As String)
    End Sub

    ''' <summary>
    ''' Gathers every required field that is Nothing and throws once, naming them all. If both are
    ''' missing, the list is "Cod_cad,Descr_cad," with a trailing comma. An empty string passes,
    ''' because Is Nothing tests only for a null reference.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDepartamentosInfo As DepartamentosInfo)
        Dim campos As String = ""
        Try
            If objDepartamentosInfo.Cod_cad Is Nothing Then
                campos &= "Cod_cad,"
            End If
            If objDepartamentosInfo.Descr_cad Is Nothing Then
                campos &= "Descr_cad,"
            End If
            If campos <> "" Then
                ' The first argument is an empty string, and the list of field names goes in the
                ' second.
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before touching the recordset, so a failed check leaves the rows unchanged. The
    ''' result is a local upsert keyed by Cod_cad.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDepartamentosInfo As DepartamentosInfo)
        Try
            ValidaDados(objDepartamentosInfo)
            ' With rows loaded, FindByPrimaryKey positions the cursor on the matching row. EOF
            ' afterwards means there was no match, so a new row is added; otherwise the matched
            ' row is overwritten. With an empty recordset the search is skipped.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objDepartamentosInfo)
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Cod_cad, Descr_cad and AtInat_Cad are copied without conditions. The other three
            ' columns follow the info object's null flags, so a null there stays null instead of
            ' becoming a default value.
            Me.Cod_cad = objDepartamentosInfo.Cod_cad
            Me.Descr_cad = objDepartamentosInfo.Descr_cad
            If objDepartamentosInfo.IsColumnNull(objDepartamentosInfo.ColumnNames().Anexos_cad) Then
                MyBase.SetColumnNull(objDepartamentosInfo.ColumnNames().Anexos_cad)
            Else
                Me.Anexos_cad = objDepartamentosInfo.Anexos_cad
            End If
            If objDepartamentosInfo.IsColumnNull(objDepartamentosInfo.ColumnNames().UsrAlt_Cad) Then
                MyBase.SetColumnNull(objDepartamentosInfo.ColumnNames().UsrAlt_Cad)
            Else
                Me.UsrAlt_Cad = objDepartamentosInfo.UsrAlt_Cad
            End If
            If objDepartamentosInfo.IsColumnNull(objDepartamentosInfo.ColumnNames().DataAlt_Cad) Then
                MyBase.SetColumnNull(objDepartamentosInfo.ColumnNames().DataAlt_Cad)
            Else
                Me.DataAlt_Cad = objDepartamentosInfo.DataAlt_Cad
            End If
            Me.AtInat_Cad = objDepartamentosInfo.AtInat_Cad
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Insert(ByVal objDepartamentosInfo As DepartamentosInfo)
        Try
            ' Validation runs first, so MyBase.Insert is only reached with non-Nothing Cod_cad and
            ' Descr_cad.
            ValidaDados(objDepartamentosInfo)
            MyBase.Insert(objDepartamentosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(ByVal objDepartamentosInfo As DepartamentosInfo)
        Try
            ' Same rule as Insert: ValidaDados must pass before MyBase.Alter runs.
            ValidaDados(objDepartamentosInfo)
            MyBase.Alter(objDepartamentosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Puts the key into a fresh DepartamentosInfo with only Cod_cad set, then defers to the info
    ''' overload. The delete path shown reads no other field.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Cod_cad As String)
        Try
            ValidaDELETE(Cod_cad)
            Dim objInfo As DepartamentosInfo = New DepartamentosInfo()
            objInfo.Cod_cad = Cod_cad
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first. Then, if rows are loaded, it also removes the matching
    ''' row from the local recordset.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objDepartamentosInfo As DepartamentosInfo)
        Try
            ValidaDELETE(objDepartamentosInfo.Cod_cad)
            MyBase.Delete(objDepartamentosInfo)
            If MyBase.RowCount <> 0 Then
                ' ArmazenarPosicaoEFiltro runs before FindByPrimaryKey moves the cursor, and
                ' RestaurarPosicaoFiltro runs after the local delete. Together they bracket the
                ' search.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As DepartamentosInfo = New DepartamentosInfo()
                objInfo.Cod_cad = objDepartamentosInfo.Cod_cad
                ' The search uses a new info object that carries only the key, not the caller's
                ' object.
                MyBase.FindByPrimaryKey(objInfo)
                ' If the key isn't among the loaded rows, nothing local is removed. Both calls are
                ' limited to adAffectCurrent, which is the row the search found.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new DepartamentosInfo. With no current row BOF or EOF is
    ''' true, so this returns an object with no fields set.
    ''' </summary>
    Public Function GetInfoData() As DepartamentosInfo
        Dim objInfo As DepartamentosInfo = New DepartamentosInfo()
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            objInfo.Cod_cad = Me.Cod_cad
            objInfo.Descr_cad = Me.Descr_cad
            ' The nullable columns are checked before reading, so a null leaves the info field
            ' unset. Cod_cad, Descr_cad and AtInat_Cad are read with no null check, mirroring
            ' AddNew(DepartamentosInfo).
            If Not MyBase.IsColumnNull("Anexos_cad") Then
                objInfo.Anexos_cad = Me.Anexos_cad
            End If
            If Not MyBase.IsColumnNull("UsrAlt_Cad") Then
                objInfo.UsrAlt_Cad = Me.UsrAlt_Cad
            End If
            If Not MyBase.IsColumnNull("DataAlt_Cad") Then
                objInfo.DataAlt_Cad = Me.DataAlt_Cad
            End If
            objInfo.AtInat_Cad = Me.AtInat_Cad
        End If
        Return objInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read; nothing is cached here. The
    ''' names, with "@" removed, also serve as column names in GetInsertCommand and
    ''' AddJoinCondition.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Cod_cad() As UAUADODB.Parameter
            Get
                ' The VarChar definitions carry lengths 5, 50 and 8, while the TinyInt and
                ' DateTime ones pass 0 as the size.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_cad", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_cad() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_cad", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_cad() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_cad", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_Cad() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Cad", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_Cad() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Cad", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_Cad() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_Cad", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' A COM-visible counterpart of ColumnNames. Its strings must match those constants and the
    ''' literals in the property bodies.
    ''' </summary>
    <ComClass()> _
    Public Class DepartamentosColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property Cod_cad() As String
            Get
                Return "Cod_cad"
            End Get
        End Property

        Public ReadOnly Property Descr_cad() As String
            Get
                Return "Descr_cad"
            End Get
        End Property

        Public ReadOnly Property Anexos_cad() As String
            Get
                Return "Anexos_cad"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Cad() As String
            Get
                Return "UsrAlt_Cad"
            End Get
        End Property

        Public ReadOnly Property DataAlt_Cad() As String
            Get
                Return "DataAlt_Cad"
            End Get
        End Property

        Public ReadOnly Property AtInat_Cad() As String
            Get
                Return "AtInat_Cad"
            End Get
        End Property
    End Class

    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' These constants are the column keys used by the where, aggregate and join tear-offs.
        ''' </summary>
        Public Const Cod_cad As String = "Cod_cad"
        Public Const Descr_cad As String = "Descr_cad"
        Public Const Anexos_cad As String = "Anexos_cad"
        Public Const UsrAlt_Cad As String = "UsrAlt_Cad"
        Public Const DataAlt_Cad As String = "DataAlt_Cad"
        Public Const AtInat_Cad As String = "AtInat_Cad"
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Holds the Field slots that the typed and string properties hand to GetField. Its properties
    ''' just store and return them.
    ''' </summary>
    Private Class MyFields
        Private _Cod_cad As UAUADODB.Field
        Private _Descr_cad As UAUADODB.Field
        Private _Anexos_cad As UAUADODB.Field
        Private _UsrAlt_Cad As UAUADODB.Field
        Private _DataAlt_Cad As UAUADODB.Field
        Private _AtInat_Cad As UAUADODB.Field

        Public Property Cod_cad() As UAUADODB.Field
            Get
                Return _Cod_cad
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Cod_cad = Value
            End Set
        End Property

        Public Property Descr_cad() As UAUADODB.Field
            Get
                Return _Descr_cad
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Descr_cad = Value
            End Set
        End Property

        Public Property Anexos_cad() As UAUADODB.Field
            Get
                Return _Anexos_cad
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Anexos_cad = Value
            End Set
        End Property

        Public Property UsrAlt_Cad() As UAUADODB.Field
            Get
                Return _UsrAlt_Cad
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrAlt_Cad = Value
            End Set
        End Property

        Public Property DataAlt_Cad() As UAUADODB.Field
            Get
                Return _DataAlt_Cad
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAlt_Cad = Value
            End Set
        End Property

        Public Property AtInat_Cad() As UAUADODB.Field
            Get
                Return _AtInat_Cad
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _AtInat_Cad = Value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's Query. Named properties cache one WhereParameter
    ''' per column, and TearOff creates new ones.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off helper is created once per clause and reused.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Every property read builds a new WhereParameter with the Equal operand and registers it
        ''' under QuerySource. Reading Cod_cad twice therefore adds two conditions, which allows
        ''' several filters on one column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_cad() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_cad, Parameters.Cod_cad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_cad() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_cad, Parameters.Descr_cad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cad() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_cad, Parameters.Anexos_cad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Cad() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Cad, Parameters.UsrAlt_Cad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Cad() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Cad, Parameters.DataAlt_Cad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_Cad() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_Cad, Parameters.AtInat_Cad, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read registers a parameter through TearOff, and later reads return that same
        ''' object. Setting its value twice changes one condition rather than adding another.
        ''' </summary>
        Public ReadOnly Property Cod_cad() As WhereParameter
            Get
                If _Cod_cad_W Is Nothing Then
                    _Cod_cad_W = TearOff.Cod_cad
                End If
                Return _Cod_cad_W
            End Get
        End Property

        Public ReadOnly Property Descr_cad() As WhereParameter
            Get
                If _Descr_cad_W Is Nothing Then
                    _Descr_cad_W = TearOff.Descr_cad
                End If
                Return _Descr_cad_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cad() As WhereParameter
            Get
                If _Anexos_cad_W Is Nothing Then
                    _Anexos_cad_W = TearOff.Anexos_cad
                End If
                Return _Anexos_cad_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Cad() As WhereParameter
            Get
                If _UsrAlt_Cad_W Is Nothing Then
                    _UsrAlt_Cad_W = TearOff.UsrAlt_Cad
                End If
                Return _UsrAlt_Cad_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Cad() As WhereParameter
            Get
                If _DataAlt_Cad_W Is Nothing Then
                    _DataAlt_Cad_W = TearOff.DataAlt_Cad
                End If
                Return _DataAlt_Cad_W
            End Get
        End Property

        Public ReadOnly Property AtInat_Cad() As WhereParameter
            Get
                If _AtInat_Cad_W Is Nothing Then
                    _AtInat_Cad_W = TearOff.AtInat_Cad
                End If
                Return _AtInat_Cad_W
            End Get
        End Property

        Private _Cod_cad_W As WhereParameter = Nothing
        Private _Descr_cad_W As WhereParameter = Nothing
        Private _Anexos_cad_W As WhereParameter = Nothing
        Private _UsrAlt_Cad_W As WhereParameter = Nothing
        Private _DataAlt_Cad_W As WhereParameter = Nothing
        Private _AtInat_Cad_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the cache leaves old parameters in the Query, and
        ''' flushing only the Query means later reads return cached parameters that are no longer
        ''' registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Cod_cad_W = Nothing
            _Descr_cad_W = Nothing
            _Anexos_cad_W = Nothing
            _UsrAlt_Cad_W = Nothing
            _DataAlt_Cad_W = Nothing
            _AtInat_Cad_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, but for aggregate parameters. Named properties cache one per
    ''' column, and TearOff creates and registers new ones.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_cad() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_cad, Parameters.Cod_cad)
                    ' Unlike the where tear-off, AddAggregateParameter is given no table name.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_cad() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_cad, Parameters.Descr_cad)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cad() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_cad, Parameters.Anexos_cad)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Cad() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Cad, Parameters.UsrAlt_Cad)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Cad() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Cad, Parameters.DataAlt_Cad)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_Cad() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_Cad, Parameters.AtInat_Cad)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Caches the first tear-off result, so repeated reads refer to one registered aggregate.
        ''' </summary>
        Public ReadOnly Property Cod_cad() As AggregateParameter
            Get
                If _Cod_cad_W Is Nothing Then
                    _Cod_cad_W = TearOff.Cod_cad
                End If
                Return _Cod_cad_W
            End Get
        End Property

        Public ReadOnly Property Descr_cad() As AggregateParameter
            Get
                If _Descr_cad_W Is Nothing Then
                    _Descr_cad_W = TearOff.Descr_cad
                End If
                Return _Descr_cad_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cad() As AggregateParameter
            Get
                If _Anexos_cad_W Is Nothing Then
                    _Anexos_cad_W = TearOff.Anexos_cad
                End If
                Return _Anexos_cad_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Cad() As AggregateParameter
            Get
                If _UsrAlt_Cad_W Is Nothing Then
                    _UsrAlt_Cad_W = TearOff.UsrAlt_Cad
                End If
                Return _UsrAlt_Cad_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Cad() As AggregateParameter
            Get
                If _DataAlt_Cad_W Is Nothing Then
                    _DataAlt_Cad_W = TearOff.DataAlt_Cad
                End If
                Return _DataAlt_Cad_W
            End Get
        End Property

        Public ReadOnly Property AtInat_Cad() As AggregateParameter
            Get
                If _AtInat_Cad_W Is Nothing Then
                    _AtInat_Cad_W = TearOff.AtInat_Cad
                End If
                Return _AtInat_Cad_W
            End Get
        End Property

        Private _Cod_cad_W As AggregateParameter = Nothing
        Private _Descr_cad_W As AggregateParameter = Nothing
        Private _Anexos_cad_W As AggregateParameter = Nothing
        Private _UsrAlt_Cad_W As AggregateParameter = Nothing
        Private _DataAlt_Cad_W As AggregateParameter = Nothing
        Private _AtInat_Cad_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's aggregates together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Cod_cad_W = Nothing
            _Descr_cad_W = Nothing
            _Anexos_cad_W = Nothing
            _UsrAlt_Cad_W = Nothing
            _DataAlt_Cad_W = Nothing
            _AtInat_Cad_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter. JoinsProxy creates a new wrapper on each lookup, so the _J caches
    ''' and the tear-off belong to that wrapper, while the conditions live in the shared
    ''' JoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result through the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions and the cached _J fields together. Otherwise the cached properties
        ''' would still return conditions that are no longer in the list.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Cod_cad_J = Nothing
            Me._Descr_cad_J = Nothing
            Me._Anexos_cad_J = Nothing
            Me._UsrAlt_Cad_J = Nothing
            Me._DataAlt_Cad_J = Nothing
            Me._AtInat_Cad_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the join condition keyed by the column name, creating and adding it when absent.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                         ByVal ColumnParameter As UAUADODB.Parameter, _
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim columnName As String

            ' With no source clause the key is the bare name, for example "@Cod_cad" gives
            ' "Cod_cad". With a source whose alias is "D" it becomes "[D].[Cod_cad]".
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", String.Empty)
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & _
                             ColumnParameter.Name.Replace("@", String.Empty) & "]"
            End If

            Dim joinCondition As JoinCondition

            ' An existing condition is returned as it stands, and the Operand argument is then
            ' ignored. A bare-name key matches the one TearOffJoinParameter uses, so both routes
            ' share a condition.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then

                joinCondition = Me._joinparameter.JoinConditions(columnName)
            Else

                ' Unlike the tear-off, this passes Nothing rather than "Departamentos" as the last
                ' argument.
                joinCondition = New JoinCondition(columnName, _
                                                  ColumnParameter, _
                                                  String.Empty, _
                                                  Operand, _
                                                  False, _
                                                  Nothing, _
                                                  Nothing)

                Me._joinparameter.AddJoinCondition(joinCondition)
            End If

            Return joinCondition

        End Function

        ''' <summary>
        ''' Caches the tear-off result for this wrapper. The tear-off itself also reuses any
        ''' condition already stored under "Cod_cad".
        ''' </summary>
        Public ReadOnly Property Cod_cad() As JoinCondition
            Get
                If Me._Cod_cad_J Is Nothing Then
                    _Cod_cad_J = TearOff.Cod_cad
                End If
                Return _Cod_cad_J
            End Get
        End Property

        Public ReadOnly Property Descr_cad() As JoinCondition
            Get
                If Me._Descr_cad_J Is Nothing Then
                    _Descr_cad_J = TearOff.Descr_cad
                End If
                Return _Descr_cad_J
            End Get
        End Property

        Public ReadOnly Property Anexos_cad() As JoinCondition
            Get
                If Me._Anexos_cad_J Is Nothing Then
                    _Anexos_cad_J = TearOff.Anexos_cad
                End If
                Return _Anexos_cad_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Cad() As JoinCondition
            Get
                If Me._UsrAlt_Cad_J Is Nothing Then
                    _UsrAlt_Cad_J = TearOff.UsrAlt_Cad
                End If
                Return _UsrAlt_Cad_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_Cad() As JoinCondition
            Get
                If Me._DataAlt_Cad_J Is Nothing Then
                    _DataAlt_Cad_J = TearOff.DataAlt_Cad
                End If
                Return _DataAlt_Cad_J
            End Get
        End Property

        Public ReadOnly Property AtInat_Cad() As JoinCondition
            Get
                If Me._AtInat_Cad_J Is Nothing Then
                    _AtInat_Cad_J = TearOff.AtInat_Cad
                End If
                Return _AtInat_Cad_J
            End Get
        End Property

        Private _Cod_cad_J As JoinCondition = Nothing
        Private _Descr_cad_J As JoinCondition = Nothing
        Private _Anexos_cad_J As JoinCondition = Nothing
        Private _UsrAlt_Cad_J As JoinCondition = Nothing
        Private _DataAlt_Cad_J As JoinCondition = Nothing
        Private _AtInat_Cad_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

#Region "TearOff's"
        ''' <summary>
        ''' Looks up each condition by its bare column name and adds one only when missing. Repeated
        ''' reads, even through new wrappers, return the same condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_cad() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cod_cad) Then
                        where = Me._clause.JoinConditions(ColumnNames.Cod_cad)
                    Else
                        ' A new condition uses the Equal operand and carries "Departamentos" as
                        ' its last argument.
                        where = New JoinCondition(ColumnNames.Cod_cad, Parameters.Cod_cad, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Departamentos")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_cad() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_cad) Then
                        where = Me._clause.JoinConditions(ColumnNames.Descr_cad)
                    Else
                        where = New JoinCondition(ColumnNames.Descr_cad, Parameters.Descr_cad, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Departamentos")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cad() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_cad) Then
                        where = Me._clause.JoinConditions(ColumnNames.Anexos_cad)
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_cad, Parameters.Anexos_cad, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Departamentos")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Cad() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Cad) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrAlt_Cad)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_Cad, Parameters.UsrAlt_Cad, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Departamentos")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Cad() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Cad) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataAlt_Cad)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_Cad, Parameters.DataAlt_Cad, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Departamentos")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_Cad() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_Cad) Then
                        where = Me._clause.JoinConditions(ColumnNames.AtInat_Cad)
                    Else
                        where = New JoinCondition(ColumnNames.AtInat_Cad, Parameters.AtInat_Cad, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Departamentos")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

    End Class
#End Region

#Region "Entity Joins"
    ''' <summary>
    ''' The join list that is handed to the Query, with lookup by joined alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Returns a new JoinClause for a known alias, or Nothing for an unknown one, so
                ' callers must check the result before using it.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class
#End Region

End Class
