' Maps the Premissas table onto an entity backed by a recordset. Typed properties read and write
' the current row's columns, LoadAll and LoadByPrimaryKey fill the entity with parameterised
' SELECTs, and the Get*Command overrides give the base class the INSERT, UPDATE and DELETE
' commands it runs. The nested Parameters, ColumnNames and PremissasColumnNames classes are the
' shared catalogue of the seven columns, and every other part takes names, types and sizes from
' them. Where, Aggregate and Joins hand out lazily built clause objects that register their
' conditions on the base Query, so those conditions must be set before the query runs and reset
' between runs. The PremissasInfo methods validate a detached record, apply it through the base
' class and keep the loaded rows in step with what was written.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract base for the Premissas entity. The six columns listed by GetPrimaryKeyFields form the
''' key, and Valor_Prem is the only column outside it.
''' </summary>
Public MustInherit Class _Premissas
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property hands its slot to GetField together
    ''' with the column name, and the slots belong to this instance only.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New() 
        ' Every statement this class builds, and every where or aggregate registration it makes,
        ' names its table through QuerySource, so this is the table all of them target.
        Me.QuerySource = "Premissas"
    End Sub

    Public Overrides Sub AddNew() 
        ' Adds an empty row through the base class. The PremissasInfo overload below decides
        ' whether to reuse a matching row or to take this path.
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' An unfiltered read needs no parameters, so Nothing is passed as the list.
        Dim paramList As ListDictionary = Nothing

        ' Builds the text "SELECT * FROM Premissas" and returns whatever LoadFromSql reports for
        ' it.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose six key columns match the arguments. The arguments are in alphabetical
    ''' order, as in GetPrimaryKeyFields, while the parameters below are added in table column
    ''' order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Campo_Prem As String, ByVal CodEmpree_Prem As String, ByVal Emp_Prem As Short, ByVal NumContEmpree_Prem As String, ByVal NumSet_Prem As Short, ByVal Tipo_Prem As Byte) As Boolean
        Dim paramList As ListDictionary = New ListDictionary()
        Dim where_params As String = ""
        ' Each entry pairs a parameter from the Parameters class with its value. All six key
        ' columns are supplied, and Valor_Prem is not part of the lookup.
        paramList.Add(_Premissas.Parameters.NumSet_Prem, NumSet_Prem)
        paramList.Add(_Premissas.Parameters.NumContEmpree_Prem, NumContEmpree_Prem)
        paramList.Add(_Premissas.Parameters.CodEmpree_Prem, CodEmpree_Prem)
        paramList.Add(_Premissas.Parameters.Emp_Prem, Emp_Prem)
        paramList.Add(_Premissas.Parameters.Tipo_Prem, Tipo_Prem)
        paramList.Add(_Premissas.Parameters.Campo_Prem, Campo_Prem)

        ' CriaDeclaracaoParametros turns the list into a text prefix. The SELECT is appended after
        ' that prefix, so the final command is the prefix followed by the query.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

        ' where_params is still empty at this point, so the text ends with "WHERE ". The key
        ' condition is appended only in the LoadFromSql call.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where_params
        ' GetWherePrimaryKey comes from the base class and supplies the condition over the key
        ' columns.
        where_params = Me.GetWherePrimaryKey()


        ' With QuerySource "Premissas", the command is the declaration prefix, then "SELECT * FROM
        ' [Premissas] WHERE ", then the key condition. It runs as plain text with the six values
        ' from paramList.
        Return MyBase.LoadFromSql(sql + where_params, paramList, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As PremissasColumnNames
        ' A Static local in an instance method lives per instance. Each entity therefore builds
        ' its PremissasColumnNames on the first call and returns that same object afterwards.
        Static colNames As PremissasColumnNames
        If colNames Is Nothing Then
            colNames = New PremissasColumnNames()
        End If
        Return colNames
    End Function

    ''' <summary>
    ''' The typed accessors work on the current row. Each passes its Field slot and column name to
    ''' GetField, then converts through the Get/Set helper that matches the column type (Short,
    ''' String, Byte or Double).
    ''' </summary>
    Public Overridable Property NumSet_Prem As Short
        Get
            Return Me.GetShort(Me.GetField(fields.NumSet_Prem, "NumSet_Prem"))
        End Get
        Set
            Me.SetShort(Me.GetField(fields.NumSet_Prem, "NumSet_Prem"), value)
        End Set
    End Property

    Public Overridable Property NumContEmpree_Prem As String
        Get
            Return Me.GetString(Me.GetField(fields.NumContEmpree_Prem, "NumContEmpree_Prem"))
        End Get
        Set
            Me.SetString(Me.GetField(fields.NumContEmpree_Prem, "NumContEmpree_Prem"), value)
        End Set
    End Property

    Public Overridable Property CodEmpree_Prem As String
        Get
            Return Me.GetString(Me.GetField(fields.CodEmpree_Prem, "CodEmpree_Prem"))
        End Get
        Set
            Me.SetString(Me.GetField(fields.CodEmpree_Prem, "CodEmpree_Prem"), value)
        End Set
    End Property

    Public Overridable Property Emp_Prem As Short
        Get
            Return Me.GetShort(Me.GetField(fields.Emp_Prem, "Emp_Prem"))
        End Get
        Set
            Me.SetShort(Me.GetField(fields.Emp_Prem, "Emp_Prem"), value)
        End Set
    End Property

    Public Overridable Property Tipo_Prem As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Tipo_Prem, "Tipo_Prem"))
        End Get
        Set
            Me.SetByte(Me.GetField(fields.Tipo_Prem, "Tipo_Prem"), value)
        End Set
    End Property

    Public Overridable Property Campo_Prem As String
        Get
            Return Me.GetString(Me.GetField(fields.Campo_Prem, "Campo_Prem"))
        End Get
        Set
            Me.SetString(Me.GetField(fields.Campo_Prem, "Campo_Prem"), value)
        End Set
    End Property

    Public Overridable Property Valor_Prem As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.Valor_Prem, "Valor_Prem"))
        End Get
        Set
            Me.SetDouble(Me.GetField(fields.Valor_Prem, "Valor_Prem"), value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties are string views of the same columns. A null column reads as String.Empty,
    ''' and assigning String.Empty sets the column to null instead of converting the text.
    ''' </summary>
    Public Overridable Property s_NumSet_Prem As String
        Get
            If Me.IsColumnNull(ColumnNames.NumSet_Prem) Then
                Return String.Empty
            End If

            Return Me.GetShortAsString(Me.GetField(fields.NumSet_Prem, "NumSet_Prem"))
        End Get

        Set
            ' Any other text is converted by SetShortAsString and stored through NumSet_Prem. So
            ' "7" stores 7, while "" leaves the column null rather than storing 0.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumSet_Prem)
            Else
                Me.NumSet_Prem = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text columns follow the same rule. An empty string assigned through this property is never
    ''' stored as text; it always makes the column null.
    ''' </summary>
    Public Overridable Property s_NumContEmpree_Prem As String
        Get
            If Me.IsColumnNull(ColumnNames.NumContEmpree_Prem) Then
                Return String.Empty
            End If

            Return Me.GetStringAsString(Me.GetField(fields.NumContEmpree_Prem, "NumContEmpree_Prem"))
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumContEmpree_Prem)
            Else
                Me.NumContEmpree_Prem = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodEmpree_Prem As String
        Get
            If Me.IsColumnNull(ColumnNames.CodEmpree_Prem) Then
                Return String.Empty
            End If

            Return Me.GetStringAsString(Me.GetField(fields.CodEmpree_Prem, "CodEmpree_Prem"))
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodEmpree_Prem)
            Else
                Me.CodEmpree_Prem = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Emp_Prem As String
        Get
            If Me.IsColumnNull(ColumnNames.Emp_Prem) Then
                Return String.Empty
            End If

            Return Me.GetShortAsString(Me.GetField(fields.Emp_Prem, "Emp_Prem"))
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Emp_Prem)
            Else
                Me.Emp_Prem = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is converted by SetByteAsString, so only values that fit a Byte can be stored
    ''' through Tipo_Prem.
    ''' </summary>
    Public Overridable Property s_Tipo_Prem As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_Prem) Then
                Return String.Empty
            End If

            Return Me.GetByteAsString(Me.GetField(fields.Tipo_Prem, "Tipo_Prem"))
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Tipo_Prem)
            Else
                Me.Tipo_Prem = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Campo_Prem As String
        Get
            If Me.IsColumnNull(ColumnNames.Campo_Prem) Then
                Return String.Empty
            End If

            Return Me.GetStringAsString(Me.GetField(fields.Campo_Prem, "Campo_Prem"))
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Campo_Prem)
            Else
                Me.Campo_Prem = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is converted by SetDoubleAsString and stored as a Double through Valor_Prem.
    ''' An empty string makes the column null.
    ''' </summary>
    Public Overridable Property s_Valor_Prem As String
        Get
            If Me.IsColumnNull(ColumnNames.Valor_Prem) Then
                Return String.Empty
            End If

            Return Me.GetDoubleAsString(Me.GetField(fields.Valor_Prem, "Valor_Prem"))
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Valor_Prem)
            Else
                Me.Valor_Prem = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first access and reused afterwards. Every condition added through Where during
    ''' the entity's life goes to this one WhereClause and, through it, to the base Query.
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

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Follows the same lazy pattern as Where. Aggregate parameters registered through it stay on
    ''' the base Query until AggregateClauseReset flushes them.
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
    ''' Builds a positional INSERT from the seven parameters that CreateParameters appends. Column
    ''' names come from the parameter names with "@" removed.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New Command()
        Dim col As StringBuilder = New StringBuilder()
        Dim val As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Each parameter adds "[Name]," to the column list and "?," to the values list, so the
        ' placeholders line up with the parameters in append order.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            col.Append("[")
            col.Append(p.Name.Replace("@", ""))
            col.Append("],")
            val.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. The result is INSERT INTO [Premissas]
        ' ([NumSet_Prem],...,[Valor_Prem]) VALUES (?,?,?,?,?,?,?). CreateParameters always appends
        ' seven parameters, so both builders always have a comma to drop.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, col.ToString(0, col.Length - 1), val.ToString(0, val.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' The base GetSQLUpdate produces the UPDATE text from the same seven parameters the INSERT
    ''' uses.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' The DELETE needs only the six key parameters. Valor_Prem is left out because it is not part
    ''' of the key.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim w As StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_Premissas.Parameters.NumSet_Prem)
        cmd.Parameters.Append(_Premissas.Parameters.NumContEmpree_Prem)
        cmd.Parameters.Append(_Premissas.Parameters.CodEmpree_Prem)
        cmd.Parameters.Append(_Premissas.Parameters.Emp_Prem)
        cmd.Parameters.Append(_Premissas.Parameters.Tipo_Prem)
        cmd.Parameters.Append(_Premissas.Parameters.Campo_Prem)
        ' The declaration prefix for the six parameters comes first and the DELETE is appended
        ' after it, the same layout LoadByPrimaryKey uses.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all seven columns in table order. GetInsertCommand relies on this order, because
    ''' each "?" binds to the parameter in the same position.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_Premissas.Parameters.NumSet_Prem)
        cmd.Parameters.Append(_Premissas.Parameters.NumContEmpree_Prem)
        cmd.Parameters.Append(_Premissas.Parameters.CodEmpree_Prem)
        cmd.Parameters.Append(_Premissas.Parameters.Emp_Prem)
        cmd.Parameters.Append(_Premissas.Parameters.Tipo_Prem)
        cmd.Parameters.Append(_Premissas.Parameters.Campo_Prem)
        cmd.Parameters.Append(_Premissas.Parameters.Valor_Prem)

    End Sub

    ''' <summary>
    ''' The six key column names, in alphabetical order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Campo_Prem", "CodEmpree_Prem", "Emp_Prem", "NumContEmpree_Prem", "NumSet_Prem", "Tipo_Prem"}
    End Function

    ''' <summary>
    ''' Positions the cursor by walking from the first row. Index &lt;= 0 stays on the first
    ''' row. Index &gt;= RowCount walks RowCount - 1 steps and ends on the last row. Otherwise
    ''' it takes Index steps, so Index 3 lands on the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            Me.Rewind()

            ' When RowCount is 0, any Index of 0 or more lands here. The loop bound is then -2, so
            ' no MoveNext runs after Rewind.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else

            If Index <= 0 Then
                Me.Rewind()
                Exit Sub
            End If

            Me.Rewind()

            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' On first access the JoinsProxy is created and handed to the base Query through SetJoins in
    ''' the same step. The Query therefore holds the same object this property returns on every
    ''' later call.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Only the null checks of ValidaDadosNotNull run here. The Catch rethrows with a bare Throw,
    ''' which keeps the original exception and stack trace for the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPremissasInfo As PremissasInfo)
        Try
            ValidaDadosNotNull(objPremissasInfo)
        Catch ex As Exception
            Throw
        
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Campo_Prem As String, ByVal CodEmpree_Prem As String, ByVal Emp_Prem As Short, ByVal NumContEmpree_Prem As String, ByVal NumSet_Prem As Short, ByVal Tipo_Prem As Byte)

    End Sub

    ''' <summary>
    ''' Only the three String fields are tested for Nothing, so an empty string passes. Missing
    ''' names are joined with trailing commas: if NumContEmpree_Prem and Campo_Prem are missing, the
    ''' text is "NumContEmpree_Prem,Campo_Prem,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPremissasInfo As PremissasInfo)
        Dim vsMensagem As String = ""
        Try
            
            If objPremissasInfo.NumContEmpree_Prem Is Nothing Then vsMensagem += "NumContEmpree_Prem,"
            If objPremissasInfo.CodEmpree_Prem Is Nothing Then vsMensagem += "CodEmpree_Prem,"
            If objPremissasInfo.Campo_Prem Is Nothing Then vsMensagem += "Campo_Prem,"

            If vsMensagem <> "" Then
                ' All missing fields are reported together in one ExceptionValoresInvalidos rather
                ' than one exception per field.
                Throw New ExceptionValoresInvalidos("", vsMensagem)
            End If
        Catch ex As Exception
            Throw
        
        End Try
    End Sub

    ''' <summary>
    ''' Writes a PremissasInfo into the loaded rows. If a loaded row already has the same key, that
    ''' row is overwritten in place; otherwise a new row is added first.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPremissasInfo As PremissasInfo)
        
        Try
            ValidaDados(objPremissasInfo)
                ' With no rows loaded there is nothing to search, so a new row is added directly.
                If Me.RowCount <> 0 Then
                    ' FindByPrimaryKey moves the cursor. Ending on EOF means no loaded row has
                    ' this key, and only in that case is a new row created.
                    Me.FindByPrimaryKey(objPremissasInfo)
                    If Me.DefaultView.EOF Then
                        MyBase.AddNew()
                    End If
                Else
                    MyBase.AddNew()
                End If
                
                ' All seven columns are copied, key columns included. A reused row keeps its key
                ' and takes the new Valor_Prem.
                With objPremissasInfo
                    Me.NumSet_Prem = .NumSet_Prem
                    Me.NumContEmpree_Prem = .NumContEmpree_Prem
                    Me.CodEmpree_Prem = .CodEmpree_Prem
                    Me.Emp_Prem = .Emp_Prem
                    Me.Tipo_Prem = .Tipo_Prem
                    Me.Campo_Prem = .Campo_Prem
                    Me.Valor_Prem = .Valor_Prem
                End With


        Catch ex As Exception
            Throw
        
        End Try
    End Sub

    ''' <summary>
    ''' Validates first and then passes the record to the base Insert, so a record missing a
    ''' required string throws before anything is sent.
    ''' </summary>
    Public Sub Insert(ByVal objPremissasInfo As PremissasInfo)
        
        Try
            ValidaDados(objPremissasInfo)
            MyBase.Insert(objPremissasInfo)

        Catch ex As Exception
            Throw
        
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same order as Insert: validation first, then the base Alter with the whole record.
    ''' </summary>
    Public Sub Alter(ByVal objPremissasInfo As PremissasInfo)
        
        Try
            ValidaDados(objPremissasInfo)
            MyBase.Alter(objPremissasInfo)
        Catch ex As Exception
            Throw
        
        End Try
    End Sub

    ''' <summary>
    ''' Only the six key values are copied into the new PremissasInfo. Valor_Prem stays at its
    ''' default, because the delete path needs the key alone.
    ''' </summary>
    Public Sub Delete(ByVal Campo_Prem As String, ByVal CodEmpree_Prem As String, ByVal Emp_Prem As Short, ByVal NumContEmpree_Prem As String, ByVal NumSet_Prem As Short, ByVal Tipo_Prem As Byte)
        Try
            ValidaDELETE( Campo_Prem, CodEmpree_Prem, Emp_Prem, NumContEmpree_Prem, NumSet_Prem, Tipo_Prem)
            Dim objPremissasInfo As PremissasInfo = New PremissasInfo()
    
                 objPremissasInfo.NumSet_Prem = NumSet_Prem
                 objPremissasInfo.NumContEmpree_Prem = NumContEmpree_Prem
                 objPremissasInfo.CodEmpree_Prem = CodEmpree_Prem
                 objPremissasInfo.Emp_Prem = Emp_Prem
                 objPremissasInfo.Tipo_Prem = Tipo_Prem
                 objPremissasInfo.Campo_Prem = Campo_Prem
    
            Delete(objPremissasInfo)

        Catch ex As Exception
            Throw
        
        End Try
    End Sub

    Public Sub Delete(ByVal objPremissasInfo As PremissasInfo)
        Dim objPremissas As Premissas = New Premissas()

        Try
            ValidaDELETE(objPremissasInfo.Campo_Prem, objPremissasInfo.CodEmpree_Prem, objPremissasInfo.Emp_Prem, objPremissasInfo.NumContEmpree_Prem, objPremissasInfo.NumSet_Prem, objPremissasInfo.Tipo_Prem)
            ' The base Delete removes the record first. The block below then removes the same row
            ' from the loaded rows so they stay in step.
            MyBase.Delete(objPremissasInfo)
            'VERIFICANDO EXISTENCIA DO REGISTRO APÓS O DELETE
            If Me.RowCount <> 0 Then
                ' The position and filter are stored before FindByPrimaryKey moves the cursor, and
                ' they are put back at the end. The caller's current row and filter therefore
                ' survive the lookup.
                Me.ArmazenarPosicaoEFiltro()
                ' The lookup uses a fresh record that carries only the key values.
                Dim p_objPremissasInfo As PremissasInfo = New PremissasInfo()

                p_objPremissasInfo.NumSet_Prem = objPremissasInfo.NumSet_Prem
                p_objPremissasInfo.NumContEmpree_Prem = objPremissasInfo.NumContEmpree_Prem
                p_objPremissasInfo.CodEmpree_Prem = objPremissasInfo.CodEmpree_Prem
                p_objPremissasInfo.Emp_Prem = objPremissasInfo.Emp_Prem
                p_objPremissasInfo.Tipo_Prem = objPremissasInfo.Tipo_Prem
                p_objPremissasInfo.Campo_Prem = objPremissasInfo.Campo_Prem

                Me.FindByPrimaryKey(p_objPremissasInfo)


                ' A loaded row is removed only when one matches the key. When none matches, the
                ' loaded rows are left as they are.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        
        End Try
    End Sub

    ''' <summary>
    ''' When there is no current row (BOF or EOF), this returns a PremissasInfo holding
    ''' only default values rather than Nothing.
    ''' </summary>
    Public Function GetInfoData() As PremissasInfo

        Dim penc As New PremissasInfo()
        ' Both flags are checked, so a cursor positioned before the first row is treated the same
        ' as one past the last row.
        If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then

            penc.NumSet_Prem = Me.NumSet_Prem
            penc.NumContEmpree_Prem = Me.NumContEmpree_Prem
            penc.CodEmpree_Prem = Me.CodEmpree_Prem
            penc.Emp_Prem = Me.Emp_Prem
            penc.Tipo_Prem = Me.Tipo_Prem
            penc.Campo_Prem = Me.Campo_Prem
            penc.Valor_Prem = Me.Valor_Prem
        End If
        Return penc
    End Function

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of keeping a stored parameter.
    ''' The call pairs the "@"-prefixed column name with its type and size: the text columns use 40,
    ''' 50 and 100, and the numeric columns pass 0.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property NumSet_Prem() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSet_Prem", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumContEmpree_Prem() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumContEmpree_Prem", System.Data.SqlDbType.VarChar, 40)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmpree_Prem() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmpree_Prem", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Emp_Prem() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Emp_Prem", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_Prem() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Prem", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Campo_Prem() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Campo_Prem", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_Prem() As UAUADODB.Parameter
            Get
                ' Unlike the other six, Valor_Prem is declared with the ADO DataTypeEnum.adDouble
                ' instead of a SqlDbType value, and it takes an extra Short argument.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_Prem", DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Instance-based copy of the column names, marked for COM, for callers that cannot use the
    ''' constants in ColumnNames. ColumnNamesCOM hands out one instance per entity.
    ''' </summary>
    <ComClass()>
    Public Class PremissasColumnNames
        Public ReadOnly Property NumSet_Prem() As String
            Get
                Return "NumSet_Prem"
            End Get
        End Property

        Public ReadOnly Property NumContEmpree_Prem() As String
            Get
                Return "NumContEmpree_Prem"
            End Get
        End Property

        Public ReadOnly Property CodEmpree_Prem() As String
            Get
                Return "CodEmpree_Prem"
            End Get
        End Property

        Public ReadOnly Property Emp_Prem() As String
            Get
                Return "Emp_Prem"
            End Get
        End Property

        Public ReadOnly Property Tipo_Prem() As String
            Get
                Return "Tipo_Prem"
            End Get
        End Property

        Public ReadOnly Property Campo_Prem() As String
            Get
                Return "Campo_Prem"
            End Get
        End Property

        Public ReadOnly Property Valor_Prem() As String
            Get
                Return "Valor_Prem"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column-name constants used by the s_ properties and by the where, aggregate and join
    ''' builders. Each one equals the matching parameter name without "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const NumSet_Prem As String = "NumSet_Prem"
        Public Const NumContEmpree_Prem As String = "NumContEmpree_Prem"
        Public Const CodEmpree_Prem As String = "CodEmpree_Prem"
        Public Const Emp_Prem As String = "Emp_Prem"
        Public Const Tipo_Prem As String = "Tipo_Prem"
        Public Const Campo_Prem As String = "Campo_Prem"
        Public Const Valor_Prem As String = "Valor_Prem"
    End Class

    ''' <summary>
    ''' Holds one Field per column for the fields instance. The typed properties pass these slots to
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        Public Property NumSet_Prem As UAUADODB.Field
        Public Property NumContEmpree_Prem As UAUADODB.Field
        Public Property CodEmpree_Prem As UAUADODB.Field
        Public Property Emp_Prem As UAUADODB.Field
        Public Property Tipo_Prem As UAUADODB.Field
        Public Property Campo_Prem As UAUADODB.Field
        Public Property Valor_Prem As UAUADODB.Field

    End Class


    ''' <summary>
    ''' Builds equality conditions for the entity's query. Each condition is registered on the
    ''' entity's Query under QuerySource and stays there until WhereClauseReset runs.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter = Nothing
        ''' <summary>
        ''' Created once and reused. Unlike the named properties below, its members create and
        ''' register a new WhereParameter on every read.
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

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property NumSet_Prem() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumSet_Prem, Parameters.NumSet_Prem, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumContEmpree_Prem() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumContEmpree_Prem, Parameters.NumContEmpree_Prem, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodEmpree_Prem() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodEmpree_Prem, Parameters.CodEmpree_Prem, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Emp_Prem() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Emp_Prem, Parameters.Emp_Prem, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Tipo_Prem() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Tipo_Prem, Parameters.Tipo_Prem, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Campo_Prem() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Campo_Prem, Parameters.Campo_Prem, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Valor_Prem() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Valor_Prem, Parameters.Valor_Prem, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Caches the first WhereParameter that TearOff returns, so repeated reads of
        ''' Where.NumSet_Prem give back one condition that is registered only once. Reading
        ''' TearOff.NumSet_Prem directly is the way to add a second condition on the same column.
        ''' </summary>
        Public ReadOnly Property NumSet_Prem() As WhereParameter 
            Get 
                    If _NumSet_Prem_W Is Nothing Then
                        _NumSet_Prem_W = TearOff.NumSet_Prem
                    End If 
                    Return _NumSet_Prem_W
                End Get
                End Property

        Public ReadOnly Property NumContEmpree_Prem() As WhereParameter 
            Get 
                    If _NumContEmpree_Prem_W Is Nothing Then
                        _NumContEmpree_Prem_W = TearOff.NumContEmpree_Prem
                    End If 
                    Return _NumContEmpree_Prem_W
                End Get
                End Property

        Public ReadOnly Property CodEmpree_Prem() As WhereParameter 
            Get 
                    If _CodEmpree_Prem_W Is Nothing Then
                        _CodEmpree_Prem_W = TearOff.CodEmpree_Prem
                    End If 
                    Return _CodEmpree_Prem_W
                End Get
                End Property

        Public ReadOnly Property Emp_Prem() As WhereParameter 
            Get 
                    If _Emp_Prem_W Is Nothing Then
                        _Emp_Prem_W = TearOff.Emp_Prem
                    End If 
                    Return _Emp_Prem_W
                End Get
                End Property

        Public ReadOnly Property Tipo_Prem() As WhereParameter 
            Get 
                    If _Tipo_Prem_W Is Nothing Then
                        _Tipo_Prem_W = TearOff.Tipo_Prem
                    End If 
                    Return _Tipo_Prem_W
                End Get
                End Property

        Public ReadOnly Property Campo_Prem() As WhereParameter 
            Get 
                    If _Campo_Prem_W Is Nothing Then
                        _Campo_Prem_W = TearOff.Campo_Prem
                    End If 
                    Return _Campo_Prem_W
                End Get
                End Property

        Public ReadOnly Property Valor_Prem() As WhereParameter 
            Get 
                    If _Valor_Prem_W Is Nothing Then
                        _Valor_Prem_W = TearOff.Valor_Prem
                    End If 
                    Return _Valor_Prem_W
                End Get
                End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where parameters in one call.
        ''' Clearing only one side would leave cached parameters the Query no longer holds, or Query
        ''' conditions that Where can no longer reach.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumSet_Prem_W = Nothing

        _NumContEmpree_Prem_W = Nothing

        _CodEmpree_Prem_W = Nothing

        _Emp_Prem_W = Nothing

        _Tipo_Prem_W = Nothing

        _Campo_Prem_W = Nothing

        _Valor_Prem_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _NumSet_Prem_W As WhereParameter = Nothing

        Private _NumContEmpree_Prem_W As WhereParameter = Nothing

        Private _CodEmpree_Prem_W As WhereParameter = Nothing

        Private _Emp_Prem_W As WhereParameter = Nothing

        Private _Tipo_Prem_W As WhereParameter = Nothing

        Private _Campo_Prem_W As WhereParameter = Nothing

        Private _Valor_Prem_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' Mirrors WhereClause for aggregates. TearOff members register a new AggregateParameter with
    ''' the Query on each read, the named properties cache the first one, and AggregateClauseReset
    ''' clears both sides.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        Private _tearOff As TearOffAggregateParameter = Nothing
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
    
            ''' <summary>
            ''' Each read builds a new AggregateParameter from the column name and its Parameters
            ''' entry and adds it to the Query, so two reads add the column to the aggregate twice.
            ''' </summary>
            Public ReadOnly Property NumSet_Prem() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumSet_Prem, Parameters.NumSet_Prem)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumContEmpree_Prem() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumContEmpree_Prem, Parameters.NumContEmpree_Prem)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property CodEmpree_Prem() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodEmpree_Prem, Parameters.CodEmpree_Prem)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Emp_Prem() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Emp_Prem, Parameters.Emp_Prem)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Tipo_Prem() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Prem, Parameters.Tipo_Prem)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Campo_Prem() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Campo_Prem, Parameters.Campo_Prem)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Valor_Prem() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Prem, Parameters.Valor_Prem)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first AggregateParameter from TearOff, so repeated reads return it without
        ''' registering it again.
        ''' </summary>
        Public ReadOnly Property NumSet_Prem() As AggregateParameter 
            Get 
                    If _NumSet_Prem_W Is Nothing Then
                        _NumSet_Prem_W = TearOff.NumSet_Prem
                    End If 
                    Return _NumSet_Prem_W
                End Get
                End Property

        Public ReadOnly Property NumContEmpree_Prem() As AggregateParameter 
            Get 
                    If _NumContEmpree_Prem_W Is Nothing Then
                        _NumContEmpree_Prem_W = TearOff.NumContEmpree_Prem
                    End If 
                    Return _NumContEmpree_Prem_W
                End Get
                End Property

        Public ReadOnly Property CodEmpree_Prem() As AggregateParameter 
            Get 
                    If _CodEmpree_Prem_W Is Nothing Then
                        _CodEmpree_Prem_W = TearOff.CodEmpree_Prem
                    End If 
                    Return _CodEmpree_Prem_W
                End Get
                End Property

        Public ReadOnly Property Emp_Prem() As AggregateParameter 
            Get 
                    If _Emp_Prem_W Is Nothing Then
                        _Emp_Prem_W = TearOff.Emp_Prem
                    End If 
                    Return _Emp_Prem_W
                End Get
                End Property

        Public ReadOnly Property Tipo_Prem() As AggregateParameter 
            Get 
                    If _Tipo_Prem_W Is Nothing Then
                        _Tipo_Prem_W = TearOff.Tipo_Prem
                    End If 
                    Return _Tipo_Prem_W
                End Get
                End Property

        Public ReadOnly Property Campo_Prem() As AggregateParameter 
            Get 
                    If _Campo_Prem_W Is Nothing Then
                        _Campo_Prem_W = TearOff.Campo_Prem
                    End If 
                    Return _Campo_Prem_W
                End Get
                End Property

        Public ReadOnly Property Valor_Prem() As AggregateParameter 
            Get 
                    If _Valor_Prem_W Is Nothing Then
                        _Valor_Prem_W = TearOff.Valor_Prem
                    End If 
                    Return _Valor_Prem_W
                End Get
                End Property

        ''' <summary>
        ''' Drops the cached aggregate parameters and flushes them from the Query in the same call,
        ''' so later reads register fresh ones.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumSet_Prem_W = Nothing

        _NumContEmpree_Prem_W = Nothing

        _CodEmpree_Prem_W = Nothing

        _Emp_Prem_W = Nothing

        _Tipo_Prem_W = Nothing

        _Campo_Prem_W = Nothing

        _Valor_Prem_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _NumSet_Prem_W As AggregateParameter = Nothing

        Private _NumContEmpree_Prem_W As AggregateParameter = Nothing

        Private _CodEmpree_Prem_W As AggregateParameter = Nothing

        Private _Emp_Prem_W As AggregateParameter = Nothing

        Private _Tipo_Prem_W As AggregateParameter = Nothing

        Private _Campo_Prem_W As AggregateParameter = Nothing

        Private _Valor_Prem_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and builds conditions on it. JoinsProxy creates
    ''' a new wrapper on every lookup, so the cached _J fields here last only as long as the caller
    ''' keeps this instance.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)

            Me._joinparameter = JParameter

        End Sub

        ''' <summary>
        ''' Adds or clears the columns taken from the joined table into the result, passing the work
        ''' to the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and the cached _J fields together, so the named
        ''' properties never hand back a condition that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumSet_Prem_J = Nothing
            Me._NumContEmpree_Prem_J = Nothing
            Me._CodEmpree_Prem_J = Nothing
            Me._Emp_Prem_J = Nothing
            Me._Tipo_Prem_J = Nothing
            Me._Campo_Prem_J = Nothing
            Me._Valor_Prem_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column, creating it on first use. Conditions are looked up
        ''' by column name, so a second call with the same name returns the first condition with its
        ''' original Operand and ignores the one passed.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,
                     Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim joinCond As JoinCondition
            Dim ColumnName As String

            ' Without FromJoinClause the name is the bare column, so "@Emp_Prem" becomes
            ' "Emp_Prem". With a FromJoinClause the name is qualified by that join's alias, so
            ' alias "P2" gives "[P2].[Emp_Prem]".
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then

                joinCond = Me._joinparameter.JoinConditions(ColumnName)

            Else

                ' A new condition starts with an empty string and Nothing for the last two
                ' arguments. TearOffJoinParameter passes "Premissas" in the last one instead.
                joinCond = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCond)
            End If

            Return joinCond
        End Function


        Private _tearOff As TearOffJoinParameter = Nothing

        ''' <summary>
        ''' Built on first use around the same JoinParameter, so conditions from TearOff and from
        ''' AddJoinCondition are kept in one JoinConditions dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the condition from TearOff. TearOff itself reuses an existing entry by column
        ''' name, so a new JoinClause for the same alias still gets the same condition.
        ''' </summary>
        Public ReadOnly Property NumSet_Prem() As JoinCondition
            Get
                If _NumSet_Prem_J Is Nothing Then
                    _NumSet_Prem_J = TearOff.NumSet_Prem
                End If
                Return _NumSet_Prem_J
            End Get
        End Property

        Public ReadOnly Property NumContEmpree_Prem() As JoinCondition
            Get
                If _NumContEmpree_Prem_J Is Nothing Then
                    _NumContEmpree_Prem_J = TearOff.NumContEmpree_Prem
                End If
                Return _NumContEmpree_Prem_J
            End Get
        End Property

        Public ReadOnly Property CodEmpree_Prem() As JoinCondition
            Get
                If _CodEmpree_Prem_J Is Nothing Then
                    _CodEmpree_Prem_J = TearOff.CodEmpree_Prem
                End If
                Return _CodEmpree_Prem_J
            End Get
        End Property

        Public ReadOnly Property Emp_Prem() As JoinCondition
            Get
                If _Emp_Prem_J Is Nothing Then
                    _Emp_Prem_J = TearOff.Emp_Prem
                End If
                Return _Emp_Prem_J
            End Get
        End Property

        Public ReadOnly Property Tipo_Prem() As JoinCondition
            Get
                If _Tipo_Prem_J Is Nothing Then
                    _Tipo_Prem_J = TearOff.Tipo_Prem
                End If
                Return _Tipo_Prem_J
            End Get
        End Property

        Public ReadOnly Property Campo_Prem() As JoinCondition
            Get
                If _Campo_Prem_J Is Nothing Then
                    _Campo_Prem_J = TearOff.Campo_Prem
                End If
                Return _Campo_Prem_J
            End Get
        End Property

        Public ReadOnly Property Valor_Prem() As JoinCondition
            Get
                If _Valor_Prem_J Is Nothing Then
                    _Valor_Prem_J = TearOff.Valor_Prem
                End If
                Return _Valor_Prem_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
    
            ''' <summary>
            ''' Looks up ColumnNames.NumSet_Prem in JoinConditions and returns the entry if it is
            ''' there. Otherwise it creates an equality condition tied to "Premissas" and adds it.
            ''' The other six properties repeat this for their own columns.
            ''' </summary>
            Public ReadOnly Property NumSet_Prem() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSet_Prem) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.NumSet_Prem)
                    Else
                        joinCond = New JoinCondition(ColumnNames.NumSet_Prem, Parameters.NumSet_Prem, "", WhereParameter.Operand.Equal, False, Nothing, "Premissas")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property NumContEmpree_Prem() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumContEmpree_Prem) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.NumContEmpree_Prem)
                    Else
                        joinCond = New JoinCondition(ColumnNames.NumContEmpree_Prem, Parameters.NumContEmpree_Prem, "", WhereParameter.Operand.Equal, False, Nothing, "Premissas")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property CodEmpree_Prem() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEmpree_Prem) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.CodEmpree_Prem)
                    Else
                        joinCond = New JoinCondition(ColumnNames.CodEmpree_Prem, Parameters.CodEmpree_Prem, "", WhereParameter.Operand.Equal, False, Nothing, "Premissas")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Emp_Prem() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    ' AddJoinCondition with no FromJoinClause builds the same bare name
                    ' "Emp_Prem". This lookup then returns that condition instead of making a new
                    ' one.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Emp_Prem) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.Emp_Prem)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Emp_Prem, Parameters.Emp_Prem, "", WhereParameter.Operand.Equal, False, Nothing, "Premissas")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Tipo_Prem() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Prem) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.Tipo_Prem)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Tipo_Prem, Parameters.Tipo_Prem, "", WhereParameter.Operand.Equal, False, Nothing, "Premissas")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Campo_Prem() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Campo_Prem) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.Campo_Prem)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Campo_Prem, Parameters.Campo_Prem, "", WhereParameter.Operand.Equal, False, Nothing, "Premissas")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Valor_Prem() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_Prem) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.Valor_Prem)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Valor_Prem, Parameters.Valor_Prem, "", WhereParameter.Operand.Equal, False, Nothing, "Premissas")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property


            Private _clause As JoinParameter

        End Class

    
        ''' <summary>
        ''' The join this clause edits. All conditions and result columns from this class go to it.
        ''' </summary>
        Private _joinparameter As JoinParameter

        Private _NumSet_Prem_J As JoinCondition = Nothing

        Private _NumContEmpree_Prem_J As JoinCondition = Nothing

        Private _CodEmpree_Prem_J As JoinCondition = Nothing

        Private _Emp_Prem_J As JoinCondition = Nothing

        Private _Tipo_Prem_J As JoinCondition = Nothing

        Private _Campo_Prem_J As JoinCondition = Nothing

        Private _Valor_Prem_J As JoinCondition = Nothing


    End Class


    ''' <summary>
    ''' The base join list, extended with an indexer that looks a join up by its alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause for a known alias on every call and Nothing for an unknown
        ''' alias, so callers must check the result before using it.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    return nothing
                End If
            End Get
        End Property

    End Class

End Class
