' Maps one table, named by QuerySource, onto an ADO-style recordset entity whose current row is
' read and written through typed properties, with string properties that turn empty text into
' NULL. Rows are loaded by raw SELECT text, and INSERT, UPDATE and DELETE commands are built from
' one fixed parameter list whose order pairs each column with its positional "?" placeholder. The
' Info-based methods validate an info object, call the base persistence, and keep the rows already
' loaded in step with it. Nested Where, Aggregate and Join clauses register conditions on the
' shared Query object, and each column's parameter is cached until a reset. The two key columns,
' Empresa_cce then NumNf_cce, are listed in the same order by GetPrimaryKeyFields,
' LoadByPrimaryKey and GetDeleteCommand.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _CartaCorrecaoElet
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column, handed to GetField together with the column name on every typed
    ''' property access.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on first read of Where and kept for the entity's lifetime, so conditions added
    ''' through it stay on the same Query until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first read of Aggregate and reused afterwards, so it works the same way as the
    ''' where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Every SELECT, INSERT, DELETE and where registration in this class takes the table name from
    ''' QuerySource, so it must be set before any load or save.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "CartaCorrecaoElet"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
        
    End Sub
    
    ''' <summary>
    ''' Loads every column and every row with plain command text; the parameter list is Nothing
    ''' because the statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing
        
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
    
    
    ''' <summary>
    ''' Positions nothing itself: the rows it returns replace the loaded rows in the base class, and
    ''' the Boolean is whatever LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_cce As System.Int16, ByVal NumNf_cce As System.Int32) As Boolean
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim where As String = ""
        
        parameters.Add(_CartaCorrecaoElet.Parameters.Empresa_cce, Empresa_cce)
        parameters.Add(_CartaCorrecaoElet.Parameters.NumNf_cce, NumNf_cce)
        ' The statement opens with a declaration prefix built from the two key parameters,
        ' followed by the SELECT.
        Dim sqlText As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' "WHERE " is appended with the local still empty; the actual key predicate is added only
        ' when the final text is passed to LoadFromSql, so the next two steps must stay together.
        sqlText += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
        
        where = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlText + where, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
    
    '* FIM LOAD BY PK'S " 1

    Private gi_CartaCorrecaoEletColumnNames As CartaCorrecaoEletColumnNames
    
    ''' <summary>
    ''' Returns one instance per entity, created on first call and reused after that. COM clients
    ''' get column names through its instance properties because the constants in ColumnNames are
    ''' not exposed to them.
    ''' </summary>
    Public Function ColumnNamesCOM() As CartaCorrecaoEletColumnNames
        If Me.gi_CartaCorrecaoEletColumnNames Is Nothing Then
          Me.gi_CartaCorrecaoEletColumnNames = new CartaCorrecaoEletColumnNames()
        End If
        return Me.gi_CartaCorrecaoEletColumnNames
    End Function

    Public Overridable Property Empresa_cce As System.Int16
        Get
            ' Reads the current row's column, so the result depends on where the cursor sits after
            ' a load, Item, or AddNew.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_cce, "Empresa_cce"))
        End Get
        Set(ByVal Value As System.Int16)
            ' Writes into the current row in memory only; nothing reaches the database until a
            ' save command runs.
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_cce, "Empresa_cce"), Value)
        End Set
    End Property

    Public Overridable Property NumNf_cce As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNf_cce, "NumNf_cce"))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumNf_cce, "NumNf_cce"), Value)
        End Set
    End Property

    Public Overridable Property NumSeqCorrecao_cce As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumSeqCorrecao_cce, "NumSeqCorrecao_cce"))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumSeqCorrecao_cce, "NumSeqCorrecao_cce"), Value)
        End Set
    End Property

    Public Overridable Property CartaCorrecao_cce As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CartaCorrecao_cce, "CartaCorrecao_cce"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.CartaCorrecao_cce, "CartaCorrecao_cce"), Value)
        End Set
    End Property

    Public Overridable Property DataCorrecao_cce As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCorrecao_cce, "DataCorrecao_cce"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCorrecao_cce, "DataCorrecao_cce"), Value)
        End Set
    End Property

    Public Overridable Property ArquivoXML_cce As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ArquivoXML_cce, "ArquivoXML_cce"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.ArquivoXML_cce, "ArquivoXML_cce"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String facades map NULL and empty text onto each other both ways: reading a NULL column
    ''' gives "", and assigning "" sets the column to NULL. Any other text is converted and stored
    ''' through the typed property.
    ''' </summary>
    Public Overridable Property s_Empresa_cce As System.String
        Get
            ' Checks NULL before converting, so the typed getter is never reached for a NULL value
            ' on this path.
            If MyBase.IsColumnNull(ColumnNames.Empresa_cce) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_cce, "Empresa_cce"))
        End Get
        Set(ByVal Value As System.String)
            ' In VB a Nothing string compares equal to String.Empty, so assigning Nothing also
            ' sets the column to NULL.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_cce)
            Else
                ' For example, "12" is converted by SetShortAsString and stored as 12 through
                ' Empresa_cce; text that is not numeric fails inside the conversion.
                Me.Empresa_cce = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumNf_cce As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumNf_cce) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNf_cce, "NumNf_cce"))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumNf_cce)
            Else
                ' A value such as "123456" is converted to Int32 and stored through NumNf_cce,
                ' which keeps the typed setter as the only place that writes the field.
                Me.NumNf_cce = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumSeqCorrecao_cce As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSeqCorrecao_cce) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumSeqCorrecao_cce, "NumSeqCorrecao_cce"))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumSeqCorrecao_cce)
            Else
                Me.NumSeqCorrecao_cce = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_CartaCorrecao_cce As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.CartaCorrecao_cce) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CartaCorrecao_cce, "CartaCorrecao_cce"))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CartaCorrecao_cce)
            Else
                Me.CartaCorrecao_cce = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataCorrecao_cce As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCorrecao_cce) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCorrecao_cce, "DataCorrecao_cce"))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCorrecao_cce)
            Else
                ' Date text is parsed by SetDateTimeAsString, so the accepted formats are whatever
                ' that conversion accepts.
                Me.DataCorrecao_cce = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_ArquivoXML_cce As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.ArquivoXML_cce) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ArquivoXML_cce, "ArquivoXML_cce"))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ArquivoXML_cce)
            Else
                Me.ArquivoXML_cce = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    
    ''' <summary>
    ''' Lazily built and reused, so every caller that reads Where adds its conditions to the same
    ''' Query object of this entity.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            
            Return Me._whereClause
        End Get
    End Property
    
    
    ''' <summary>
    ''' Lazily built and shared like Where; aggregate parameters collect on the entity's Query until
    ''' AggregateClauseReset flushes them.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            
            Return Me._aggregateClause
        End Get
    End Property
    
    
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
        ' Every column is sent as a parameter, so a column left unset in the row is still part of
        ' the INSERT.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Fills the command with all six parameters in a fixed order; the loop below reads that
        ' order back, so column names and "?" markers line up one to one.
        Me.CreateParameters(cmd)
        Dim names As System.Text.StringBuilder = new System.Text.StringBuilder()
        Dim values As System.Text.StringBuilder = New System.Text.StringBuilder()
        
        Dim param As UAUADODB.Parameter
        For Each param In cmd.Parameters
            names.Append("[")
            ' The column name comes from the parameter name with the "@" removed, for example
            ' "@NumNf_cce" becomes [NumNf_cce].
            names.Append(param.Name.Replace("@", ""))
            names.Append("],")
            values.Append("?,")
                
        Next
            
        ' ToString(0, Length - 1) drops the trailing comma. With six parameters the result is
        ' INSERT INTO [CartaCorrecaoElet] ([Empresa_cce],...,[ArquivoXML_cce]) VALUES
        ' (?,?,?,?,?,?). CreateParameters always adds six, so the builders are never empty when
        ' trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1))
        
        
        Return cmd
        
    End Function
    
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The same six parameters in the same order as the insert; GetSQLUpdate builds the
        ' statement text from this collection.
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function
    
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' This builder is not used by the steps below.
        Dim whereParams As System.Text.StringBuilder = New System.Text.StringBuilder()
        
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the two key parameters are appended, in the order used by GetPrimaryKeyFields, so
        ' the DELETE matches rows by key alone.
        cmd.Parameters.Append(_CartaCorrecaoElet.Parameters.Empresa_cce)
        cmd.Parameters.Append(_CartaCorrecaoElet.Parameters.NumNf_cce)
        ' The declaration prefix is built from the command's own parameters and the DELETE text is
        ' appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        
        Return cmd
    End Function

    ''' <summary>
    ''' The order here defines both the INSERT column list and the binding of the positional "?"
    ''' markers, so any new column must be added here and in Parameters together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        
        cmd.Parameters.Append(_CartaCorrecaoElet.Parameters.Empresa_cce)
        cmd.Parameters.Append(_CartaCorrecaoElet.Parameters.NumNf_cce)
        cmd.Parameters.Append(_CartaCorrecaoElet.Parameters.NumSeqCorrecao_cce)
        cmd.Parameters.Append(_CartaCorrecaoElet.Parameters.CartaCorrecao_cce)
        cmd.Parameters.Append(_CartaCorrecaoElet.Parameters.DataCorrecao_cce)
        cmd.Parameters.Append(_CartaCorrecaoElet.Parameters.ArquivoXML_cce)
    End Sub
    
    ''' <summary>
    ''' Fixed two-element array (indices 0 and 1). The base class uses it for key predicates, and
    ''' its order matches the parameter order used for loads and deletes by key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim fields(1) As String
        fields(0) = "Empresa_cce"
        fields(1) = "NumNf_cce"
        Return fields
    End Function

    '* BEGIN JOINS " 1

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward. For
    ''' example, Index 2 gives two MoveNext calls and lands on the third row. Zero or a negative
    ''' value stays on the first row. Index at or above RowCount steps RowCount - 1 times, to
    ''' the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' "To RowCount - 2" runs RowCount - 1 times. With no rows and Index 0 this branch is
            ' taken and the loop body never runs, so only Rewind happens.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub
    
    
    ''' <summary>
    ''' The proxy is created once and handed to the Query through SetJoins, so joins added through
    ''' any later read of Joins land on the same query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            
            Return Me._joins
        End Get
    End Property

#Region "Valida Métodos"
    ''' <summary>
    ''' Single entry point for checks shared by AddNew, Insert and Alter; today it runs only the
    ''' required-field check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCartaCorrecaoEletInfo As CartaCorrecaoEletInfo)

        ' The catch rethrows with Throw, which keeps the original exception and stack for the
        ' caller.
        Try
            Me.ValidaDadosNotNull(objCartaCorrecaoEletInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Called before both Delete overloads with the key values; its body is empty, so deletes pass
    ''' through without checks.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Empresa_cce As System.Int16, ByVal NumNf_cce As System.Int32)
    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so one exception reports them all
    ''' instead of stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCartaCorrecaoEletInfo As CartaCorrecaoEletInfo)
        Dim strResult As String = ""
        Try
            ' Only Nothing counts as missing here; an empty string passes this check.
            If objCartaCorrecaoEletInfo.CartaCorrecao_cce Is Nothing Then
                strResult += "CartaCorrecao_cce,"
            End If
            ' The date is compared with the text "#12:00:00 AM#", and a value equal to it is
            ' treated as not filled in.
            If objCartaCorrecaoEletInfo.DataCorrecao_cce = "#12:00:00 AM#" Then
                strResult += "DataCorrecao_cce,"
            End If
            If objCartaCorrecaoEletInfo.ArquivoXML_cce Is Nothing Then
                strResult += "ArquivoXML_cce,"
            End If
            ' For example, a missing text and a missing XML give
            ' "CartaCorrecao_cce,ArquivoXML_cce," with the trailing comma, and that list is passed
            ' as the exception's second argument.
            If (strResult <> "") Then
                Throw New ExceptionValoresInvalidos("", strResult)
            End If

        Catch ex As Exception
            Throw
        End Try


    End Sub
#End Region

    ''' <summary>
    ''' Acts as an in-memory upsert: if a loaded row has the same key it is overwritten, otherwise a
    ''' new row is added, and in both cases all six columns are then copied from the info object.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCartaCorrecaoEletInfo As CartaCorrecaoEletInfo)
        Try
            Me.ValidaDados(objCartaCorrecaoEletInfo)

            ' FindByPrimaryKey is called only when rows are loaded; with none, a new row is added
            ' directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objCartaCorrecaoEletInfo)
                ' EOF after the search means no loaded row has this key; when a row is found, the
                ' cursor stays on it and the assignments below overwrite it.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
                ' These assignments write whichever row is current, so they depend on the
                ' positioning done by the branch above.
                Me.Empresa_cce = objCartaCorrecaoEletInfo.Empresa_cce
                Me.NumNf_cce = objCartaCorrecaoEletInfo.NumNf_cce
                Me.NumSeqCorrecao_cce = objCartaCorrecaoEletInfo.NumSeqCorrecao_cce
                Me.CartaCorrecao_cce = objCartaCorrecaoEletInfo.CartaCorrecao_cce
                Me.DataCorrecao_cce = objCartaCorrecaoEletInfo.DataCorrecao_cce
                Me.ArquivoXML_cce = objCartaCorrecaoEletInfo.ArquivoXML_cce

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an incomplete info object raises ExceptionValoresInvalidos before
    ''' the base insert is called.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objCartaCorrecaoEletInfo As CartaCorrecaoEletInfo)
        Try
            Me.ValidaDados(objCartaCorrecaoEletInfo)
            MyBase.Insert(objCartaCorrecaoEletInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, then the base Alter performs the update.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objCartaCorrecaoEletInfo As CartaCorrecaoEletInfo)
        Try
            Me.ValidaDados(objCartaCorrecaoEletInfo)
            MyBase.Alter(objCartaCorrecaoEletInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object with only the two key fields set and delegates, so both overloads
    ''' follow one delete path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_cce As System.Int16, ByVal NumNf_cce As System.Int32)
        Try
            Me.ValidaDELETE(Empresa_cce, NumNf_cce)
            Dim objInfo As CartaCorrecaoEletInfo = New CartaCorrecaoEletInfo()
            objInfo.Empresa_cce = Empresa_cce
            objInfo.NumNf_cce = NumNf_cce
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objCartaCorrecaoEletInfo As CartaCorrecaoEletInfo)
        Dim objCartaCorrecaoElet As New CartaCorrecaoElet
        Try
            Me.ValidaDELETE(objCartaCorrecaoEletInfo.Empresa_cce, objCartaCorrecaoEletInfo.NumNf_cce)
            ' Removes the row through the base class first; the steps below only bring the rows
            ' already loaded in line with that.
            MyBase.Delete(objCartaCorrecaoEletInfo)

            If MyBase.RowCount <> 0 Then
                ' The cursor position and filter are saved because FindByPrimaryKey moves the
                ' cursor; they are restored after the local row is dropped.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info object carries only the key, so the search matches on Empresa_cce
                ' and NumNf_cce alone.
                Dim Info As CartaCorrecaoEletInfo = New CartaCorrecaoEletInfo()
                Info.Empresa_cce = objCartaCorrecaoEletInfo.Empresa_cce
                Info.NumNf_cce = objCartaCorrecaoEletInfo.NumNf_cce

                MyBase.FindByPrimaryKey(Info)

                If Me.DefaultView.EOF = False Then
                    ' Deletes only the current view row and accepts that change at once, so the
                    ' removal is not treated as a pending change by later saves.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a match was found, which returns the caller to the row and
                ' filter it had before the delete.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' When the view is at BOF or EOF, with no current row, the returned object keeps its default
    ''' values instead of reading fields.
    ''' </summary>
    Public Function GetInfoData() As CartaCorrecaoEletInfo
        Dim objInfoData As CartaCorrecaoEletInfo = New CartaCorrecaoEletInfo()
        ' Both EOF and BOF are checked because either one means there is no current row to read.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInfoData.Empresa_cce = Me.Empresa_cce
            objInfoData.NumNf_cce = Me.NumNf_cce
            objInfoData.NumSeqCorrecao_cce = Me.NumSeqCorrecao_cce
            objInfoData.CartaCorrecao_cce = Me.CartaCorrecao_cce
            objInfoData.DataCorrecao_cce = Me.DataCorrecao_cce
            objInfoData.ArquivoXML_cce = Me.ArquivoXML_cce
        End If

        Return objInfoData
    End Function

    <ComVisible(False)> _
    Public Class Parameters

        Public Sub New()
        End Sub

        Public Shared ReadOnly Property Empresa_cce() As UAUADODB.Parameter
            Get
                ' Size 0 is passed for fixed-width types such as SmallInt, Int and DateTime.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cce", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNf_cce() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNf_cce", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSeqCorrecao_cce() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSeqCorrecao_cce", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CartaCorrecao_cce() As UAUADODB.Parameter
            Get
                ' VarChar with size 1000.
                Return UAUADODBUtil.CriaADODBAParameter("@CartaCorrecao_cce", SqlDbType.VarChar, 1000)
            End Get
        End Property

        Public Shared ReadOnly Property DataCorrecao_cce() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCorrecao_cce", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ArquivoXML_cce() As UAUADODB.Parameter
            Get
                ' 1073741823 is 2^30 - 1, the largest length for an NText value.
                Return UAUADODBUtil.CriaADODBAParameter("@ArquivoXML_cce", SqlDbType.NText, 1073741823)
            End Get
        End Property

    End Class

    <ComClass()> _
    Public Class CartaCorrecaoEletColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property Empresa_cce() As String
            Get
                Return "Empresa_cce"
            End Get
        End Property

        Public ReadOnly Property NumNf_cce() As String
            Get
                Return "NumNf_cce"
            End Get
        End Property

        Public ReadOnly Property NumSeqCorrecao_cce() As String
            Get
                Return "NumSeqCorrecao_cce"
            End Get
        End Property

        Public ReadOnly Property CartaCorrecao_cce() As String
            Get
                Return "CartaCorrecao_cce"
            End Get
        End Property

        Public ReadOnly Property DataCorrecao_cce() As String
            Get
                Return "DataCorrecao_cce"
            End Get
        End Property

        Public ReadOnly Property ArquivoXML_cce() As String
            Get
                Return "ArquivoXML_cce"
            End Get
        End Property

    End Class

    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Empresa_cce As String = "Empresa_cce"
        Public Const NumNf_cce As String = "NumNf_cce"
        Public Const NumSeqCorrecao_cce As String = "NumSeqCorrecao_cce"
        Public Const CartaCorrecao_cce As String = "CartaCorrecao_cce"
        Public Const DataCorrecao_cce As String = "DataCorrecao_cce"
        Public Const ArquivoXML_cce As String = "ArquivoXML_cce"

        Public Sub New()
        End Sub

    End Class

    ''' <summary>
    ''' Private holder with one Field reference per column, read by the typed properties of the
    ''' outer class.
    ''' </summary>
    Private Class MyFields

        Private _Empresa_cce As UAUADODB.Field
        Private _NumNf_cce As UAUADODB.Field
        Private _NumSeqCorrecao_cce As UAUADODB.Field
        Private _CartaCorrecao_cce As UAUADODB.Field
        Private _DataCorrecao_cce As UAUADODB.Field
        Private _ArquivoXML_cce As UAUADODB.Field

        Public Sub New()
        End Sub

        Public Property Empresa_cce() As UAUADODB.Field
            Get
                Return Me._Empresa_cce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Empresa_cce = Value
            End Set
        End Property

        Public Property NumNf_cce() As UAUADODB.Field
            Get
                Return Me._NumNf_cce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._NumNf_cce = Value
            End Set
        End Property

        Public Property NumSeqCorrecao_cce() As UAUADODB.Field
            Get
                Return Me._NumSeqCorrecao_cce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._NumSeqCorrecao_cce = Value
            End Set
        End Property

        Public Property CartaCorrecao_cce() As UAUADODB.Field
            Get
                Return Me._CartaCorrecao_cce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._CartaCorrecao_cce = Value
            End Set
        End Property

        Public Property DataCorrecao_cce() As UAUADODB.Field
            Get
                Return Me._DataCorrecao_cce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._DataCorrecao_cce = Value
            End Set
        End Property

        Public Property ArquivoXML_cce() As UAUADODB.Field
            Get
                Return Me._ArquivoXML_cce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._ArquivoXML_cce = Value
            End Set
        End Property

    End Class

    <ComVisible(False)> _
    Public Class WhereClause

        Private _Empresa_cce_W As WhereParameter = Nothing
        Private _NumNf_cce_W As WhereParameter = Nothing
        Private _NumSeqCorrecao_cce_W As WhereParameter = Nothing
        Private _CartaCorrecao_cce_W As WhereParameter = Nothing
        Private _DataCorrecao_cce_W As WhereParameter = Nothing
        Private _ArquivoXML_cce_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on first use; its properties register a new parameter on every read, unlike the
        ''' cached properties of WhereClause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Public ReadOnly Property Empresa_cce() As WhereParameter
            Get
                If Me._Empresa_cce_W Is Nothing Then
                    ' Goes through TearOff, so the condition is added to the query at this moment,
                    ' even if the caller never sets a value on it.
                    Me._Empresa_cce_W = Me.TearOff.Empresa_cce
                End If
                Return Me._Empresa_cce_W
            End Get
        End Property

        Public ReadOnly Property NumNf_cce() As WhereParameter
            Get
                If Me._NumNf_cce_W Is Nothing Then
                    Me._NumNf_cce_W = Me.TearOff.NumNf_cce
                End If
                Return Me._NumNf_cce_W
            End Get
        End Property

        Public ReadOnly Property NumSeqCorrecao_cce() As WhereParameter
            Get
                If Me._NumSeqCorrecao_cce_W Is Nothing Then
                    Me._NumSeqCorrecao_cce_W = Me.TearOff.NumSeqCorrecao_cce
                End If
                Return Me._NumSeqCorrecao_cce_W
            End Get
        End Property

        Public ReadOnly Property CartaCorrecao_cce() As WhereParameter
            Get
                If Me._CartaCorrecao_cce_W Is Nothing Then
                    Me._CartaCorrecao_cce_W = Me.TearOff.CartaCorrecao_cce
                End If
                Return Me._CartaCorrecao_cce_W
            End Get
        End Property

        Public ReadOnly Property DataCorrecao_cce() As WhereParameter
            Get
                If Me._DataCorrecao_cce_W Is Nothing Then
                    Me._DataCorrecao_cce_W = Me.TearOff.DataCorrecao_cce
                End If
                Return Me._DataCorrecao_cce_W
            End Get
        End Property

        Public ReadOnly Property ArquivoXML_cce() As WhereParameter
            Get
                If Me._ArquivoXML_cce_W Is Nothing Then
                    Me._ArquivoXML_cce_W = Me.TearOff.ArquivoXML_cce
                End If
                Return Me._ArquivoXML_cce_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together, so the cache
        ''' and the query cannot hold different conditions.
        ''' </summary>
        Public Sub WhereClauseReset()
            Me._Empresa_cce_W = Nothing
            Me._NumNf_cce_W = Nothing
            Me._NumSeqCorrecao_cce_W = Nothing
            Me._CartaCorrecao_cce_W = Nothing
            Me._DataCorrecao_cce_W = Nothing
            Me._ArquivoXML_cce_W = Nothing

            Me._entity.Query.FlushWhereParameters()
        End Sub

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Empresa_cce", _CartaCorrecaoElet.Parameters.Empresa_cce, WhereParameter.Operand.Equal)
                    ' Reaches the entity through the owning clause's private field, which a nested
                    ' class may read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNf_cce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumNf_cce", _CartaCorrecaoElet.Parameters.NumNf_cce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSeqCorrecao_cce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumSeqCorrecao_cce", _CartaCorrecaoElet.Parameters.NumSeqCorrecao_cce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CartaCorrecao_cce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CartaCorrecao_cce", _CartaCorrecaoElet.Parameters.CartaCorrecao_cce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCorrecao_cce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCorrecao_cce", _CartaCorrecaoElet.Parameters.DataCorrecao_cce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ArquivoXML_cce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ArquivoXML_cce", _CartaCorrecaoElet.Parameters.ArquivoXML_cce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

    End Class

    <ComVisible(False)> _
    Public Class AggregateClause

        Private _Empresa_cce_W As AggregateParameter = Nothing
        Private _NumNf_cce_W As AggregateParameter = Nothing
        Private _NumSeqCorrecao_cce_W As AggregateParameter = Nothing
        Private _CartaCorrecao_cce_W As AggregateParameter = Nothing
        Private _DataCorrecao_cce_W As AggregateParameter = Nothing
        Private _ArquivoXML_cce_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Public ReadOnly Property Empresa_cce() As AggregateParameter
            Get
                If Me._Empresa_cce_W Is Nothing Then
                    Me._Empresa_cce_W = Me.TearOff.Empresa_cce
                End If
                Return Me._Empresa_cce_W
            End Get
        End Property

        Public ReadOnly Property NumNf_cce() As AggregateParameter
            Get
                If Me._NumNf_cce_W Is Nothing Then
                    Me._NumNf_cce_W = Me.TearOff.NumNf_cce
                End If
                Return Me._NumNf_cce_W
            End Get
        End Property

        Public ReadOnly Property NumSeqCorrecao_cce() As AggregateParameter
            Get
                If Me._NumSeqCorrecao_cce_W Is Nothing Then
                    Me._NumSeqCorrecao_cce_W = Me.TearOff.NumSeqCorrecao_cce
                End If
                Return Me._NumSeqCorrecao_cce_W
            End Get
        End Property

        Public ReadOnly Property CartaCorrecao_cce() As AggregateParameter
            Get
                If Me._CartaCorrecao_cce_W Is Nothing Then
                    Me._CartaCorrecao_cce_W = Me.TearOff.CartaCorrecao_cce
                End If
                Return Me._CartaCorrecao_cce_W
            End Get
        End Property

        Public ReadOnly Property DataCorrecao_cce() As AggregateParameter
            Get
                If Me._DataCorrecao_cce_W Is Nothing Then
                    Me._DataCorrecao_cce_W = Me.TearOff.DataCorrecao_cce
                End If
                Return Me._DataCorrecao_cce_W
            End Get
        End Property

        Public ReadOnly Property ArquivoXML_cce() As AggregateParameter
            Get
                If Me._ArquivoXML_cce_W Is Nothing Then
                    Me._ArquivoXML_cce_W = Me.TearOff.ArquivoXML_cce
                End If
                Return Me._ArquivoXML_cce_W
            End Get
        End Property

        Public Sub AggregateClauseReset()
            Me._Empresa_cce_W = Nothing
            Me._NumNf_cce_W = Nothing
            Me._NumSeqCorrecao_cce_W = Nothing
            Me._CartaCorrecao_cce_W = Nothing
            Me._DataCorrecao_cce_W = Nothing
            Me._ArquivoXML_cce_W = Nothing

            ' Flushes the query's aggregate list along with the cached fields, so the next read
            ' registers a fresh parameter.
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Private _clause As AggregateClause

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cce() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("Empresa_cce", _CartaCorrecaoElet.Parameters.Empresa_cce)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumNf_cce() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("NumNf_cce", _CartaCorrecaoElet.Parameters.NumNf_cce)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumSeqCorrecao_cce() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("NumSeqCorrecao_cce", _CartaCorrecaoElet.Parameters.NumSeqCorrecao_cce)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property CartaCorrecao_cce() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("CartaCorrecao_cce", _CartaCorrecaoElet.Parameters.CartaCorrecao_cce)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DataCorrecao_cce() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("DataCorrecao_cce", _CartaCorrecaoElet.Parameters.DataCorrecao_cce)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property ArquivoXML_cce() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("ArquivoXML_cce", _CartaCorrecaoElet.Parameters.ArquivoXML_cce)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

        End Class

    End Class

    <ComVisible(False)> _
    Public Class JoinClause

        Private _Empresa_cce_J As JoinCondition = Nothing
        Private _NumNf_cce_J As JoinCondition = Nothing
        Private _NumSeqCorrecao_cce_J As JoinCondition = Nothing
        Private _CartaCorrecao_cce_J As JoinCondition = Nothing
        Private _DataCorrecao_cce_J As JoinCondition = Nothing
        Private _ArquivoXML_cce_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are recorded on the wrapped JoinParameter, so they go with that join and
        ''' not with the clause object.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The dictionary and the cached fields are cleared together; clearing only one would let a
        ''' cached condition outlive its removal from the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_cce_J = Nothing
            Me._NumNf_cce_J = Nothing
            Me._NumSeqCorrecao_cce_J = Nothing
            Me._CartaCorrecao_cce_J = Nothing
            Me._DataCorrecao_cce_J = Nothing
            Me._ArquivoXML_cce_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a condition keyed by column name, so calling it twice for the same
        ''' column returns the first condition and leaves the operand of that first call in place.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String

            ' With no source clause the key is the bare column, for example "Empresa_cce"; with a
            ' source clause whose alias is N it becomes "[N].[Empresa_cce]".
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = Me._joinparameter.JoinConditions(columnName)
            Else
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        Public ReadOnly Property Empresa_cce() As JoinCondition
            Get
                If Me._Empresa_cce_J Is Nothing Then
                    ' The tear-off itself reuses a condition already in the dictionary, so this
                    ' cache only saves the lookup.
                    Me._Empresa_cce_J = Me.TearOff.Empresa_cce
                End If
                Return Me._Empresa_cce_J
            End Get
        End Property

        Public ReadOnly Property NumNf_cce() As JoinCondition
            Get
                If Me._NumNf_cce_J Is Nothing Then
                    Me._NumNf_cce_J = Me.TearOff.NumNf_cce
                End If
                Return Me._NumNf_cce_J
            End Get
        End Property

        Public ReadOnly Property NumSeqCorrecao_cce() As JoinCondition
            Get
                If Me._NumSeqCorrecao_cce_J Is Nothing Then
                    Me._NumSeqCorrecao_cce_J = Me.TearOff.NumSeqCorrecao_cce
                End If
                Return Me._NumSeqCorrecao_cce_J
            End Get
        End Property

        Public ReadOnly Property CartaCorrecao_cce() As JoinCondition
            Get
                If Me._CartaCorrecao_cce_J Is Nothing Then
                    Me._CartaCorrecao_cce_J = Me.TearOff.CartaCorrecao_cce
                End If
                Return Me._CartaCorrecao_cce_J
            End Get
        End Property

        Public ReadOnly Property DataCorrecao_cce() As JoinCondition
            Get
                If Me._DataCorrecao_cce_J Is Nothing Then
                    Me._DataCorrecao_cce_J = Me.TearOff.DataCorrecao_cce
                End If
                Return Me._DataCorrecao_cce_J
            End Get
        End Property

        Public ReadOnly Property ArquivoXML_cce() As JoinCondition
            Get
                If Me._ArquivoXML_cce_J Is Nothing Then
                    Me._ArquivoXML_cce_J = Me.TearOff.ArquivoXML_cce
                End If
                Return Me._ArquivoXML_cce_J
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cce() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Empresa_cce") Then
                        condition = Me._clause.JoinConditions("Empresa_cce")
                    Else
                        ' The new condition is added to the JoinParameter right away, so it is
                        ' part of the join even before a value is set on it.
                        condition = New JoinCondition("Empresa_cce", _CartaCorrecaoElet.Parameters.Empresa_cce, "", WhereParameter.Operand.Equal, False, Nothing, "CartaCorrecaoElet")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumNf_cce() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumNf_cce") Then
                        condition = Me._clause.JoinConditions("NumNf_cce")
                    Else
                        condition = New JoinCondition("NumNf_cce", _CartaCorrecaoElet.Parameters.NumNf_cce, "", WhereParameter.Operand.Equal, False, Nothing, "CartaCorrecaoElet")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumSeqCorrecao_cce() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumSeqCorrecao_cce") Then
                        condition = Me._clause.JoinConditions("NumSeqCorrecao_cce")
                    Else
                        condition = New JoinCondition("NumSeqCorrecao_cce", _CartaCorrecaoElet.Parameters.NumSeqCorrecao_cce, "", WhereParameter.Operand.Equal, False, Nothing, "CartaCorrecaoElet")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CartaCorrecao_cce() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CartaCorrecao_cce") Then
                        condition = Me._clause.JoinConditions("CartaCorrecao_cce")
                    Else
                        condition = New JoinCondition("CartaCorrecao_cce", _CartaCorrecaoElet.Parameters.CartaCorrecao_cce, "", WhereParameter.Operand.Equal, False, Nothing, "CartaCorrecaoElet")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataCorrecao_cce() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCorrecao_cce") Then
                        condition = Me._clause.JoinConditions("DataCorrecao_cce")
                    Else
                        condition = New JoinCondition("DataCorrecao_cce", _CartaCorrecaoElet.Parameters.DataCorrecao_cce, "", WhereParameter.Operand.Equal, False, Nothing, "CartaCorrecaoElet")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ArquivoXML_cce() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ArquivoXML_cce") Then
                        condition = Me._clause.JoinConditions("ArquivoXML_cce")
                    Else
                        condition = New JoinCondition("ArquivoXML_cce", _CartaCorrecaoElet.Parameters.ArquivoXML_cce, "", WhereParameter.Operand.Equal, False, Nothing, "CartaCorrecaoElet")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

        End Class

    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Wraps the stored JoinParameter in a new JoinClause on every access, so the conditions
        ''' cached on one returned clause are not seen by the next. An unknown alias returns Nothing
        ''' instead of throwing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property

    End Class

End Class
