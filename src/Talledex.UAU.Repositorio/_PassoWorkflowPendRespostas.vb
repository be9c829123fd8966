' Maps the PassoWorkflowPendRespostas table onto a row-set entity. Typed and string accessors read
' and write columns of the current row, and load, insert, update and delete commands are built as
' parameterized SQL text against QuerySource. A row is identified by four key columns
' (NumPasso_pwpr, NumResp_pwpr, NumVtwf_pwpr, TipoResp_pwpr), and LoadByPrimaryKey,
' GetDeleteCommand, AddNew and Delete all rely on that key. Info objects carry one row's values:
' AddNew, Insert and Alter validate them first, and GetInfoData copies the current row back out.
' The nested Where, Aggregate and Join classes register conditions on the entity's Query column by
' column, and their reset methods clear what was registered.
Option Strict Off
Option Explicit On

Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Abstract base for the table entity. All SQL text and all Where and Aggregate registrations in
''' this class read the table name from QuerySource.
''' </summary>
Public MustInherit Class _PassoWorkflowPendRespostas
    Inherits SqlClientEntity

    Public Sub New() 
        ' The bare table name goes into QuerySource. LoadAll uses it as is, while the INSERT,
        ' keyed SELECT and DELETE statements add the square brackets themselves, so the value must
        ' not already carry brackets.
        Me.QuerySource = "PassoWorkflowPendRespostas"
    End Sub

    ''' <summary>
    ''' Only defers to the base row-append. The Info overload of AddNew calls MyBase.AddNew
    ''' directly, so logic added to this override would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
	
    ''' <summary>
    ''' Loads every row of the table. No parameters are needed, so a Nothing list is passed with the
    ''' text command type, and the table name is concatenated without brackets.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim param As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, param, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row matching the full four-part key and returns what LoadFromSql reports. Values
    ''' go into listParams in the order NumResp, NumVtwf, NumPasso, TipoResp, which is the same
    ''' order CreateParameters and GetDeleteCommand use. The field list from GetPrimaryKeyFields
    ''' starts with NumPasso_pwpr instead.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumPasso_pwpr As Int16, ByVal NumResp_pwpr As Int32, ByVal NumVtwf_pwpr As Int32, ByVal TipoResp_pwpr As Byte) As Boolean
        Dim listParams As ListDictionary = New ListDictionary
        Dim wherePrimaryKey As String = ""
        
        listParams.Add(_PassoWorkflowPendRespostas.Parameters.NumResp_pwpr, NumResp_pwpr)
        listParams.Add(_PassoWorkflowPendRespostas.Parameters.NumVtwf_pwpr, NumVtwf_pwpr)
        listParams.Add(_PassoWorkflowPendRespostas.Parameters.NumPasso_pwpr, NumPasso_pwpr)
        listParams.Add(_PassoWorkflowPendRespostas.Parameters.TipoResp_pwpr, TipoResp_pwpr)

        ' When this line runs, wherePrimaryKey is still empty, so cmd ends in "WHERE " with
        ' nothing after it. The parameter declarations returned by CriaDeclaracaoParametros are
        ' placed ahead of the SELECT.
        Dim cmd As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listParams) & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
				
        ' The key condition is produced only here and is appended in the LoadFromSql call below,
        ' so the statement is complete only at that call. Moving this assignment above the cmd
        ' line would put the condition into the text twice, once inside cmd and once more when it
        ' is appended.
        wherePrimaryKey = GetWherePrimaryKey()
	
        Return MyBase.LoadFromSql(cmd + wherePrimaryKey, listParams, CommandTypeEnum.adCmdText)
    End Function
    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and then reused for the life of this entity.
    ''' </summary>
    Private _columnNamesCOM As PassoWorkflowPendRespostasColumnNames = Nothing
    ''' <summary>
    ''' Gives COM callers access to column names, because the ColumnNames constants class is marked
    ''' not visible to COM. Each entity keeps one instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As PassoWorkflowPendRespostasColumnNames
        If Me._columnNamesCOM Is Nothing Then 
            Me._columnNamesCOM = New PassoWorkflowPendRespostasColumnNames() 
        End If
        Return Me._columnNamesCOM
    End Function	

    ''' <summary>
    ''' The typed accessors read and write the current row through GetField, passing both the
    ''' MyFields slot and the column name. The typed getters do not test for null; the s_ variants
    ''' and GetInfoData make that test before reading.
    ''' </summary>
    Public Overridable Property NumResp_pwpr As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumResp_pwpr, "NumResp_pwpr"))
        End Get
        Set(Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumResp_pwpr, "NumResp_pwpr"), Value)
        End Set
    End Property
    Public Overridable Property NumVtwf_pwpr As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVtwf_pwpr, "NumVtwf_pwpr"))
        End Get
        Set(Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVtwf_pwpr, "NumVtwf_pwpr"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Key column held as a 16-bit value, matching the SmallInt parameter built for it in
    ''' Parameters.
    ''' </summary>
    Public Overridable Property NumPasso_pwpr As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumPasso_pwpr, "NumPasso_pwpr"))
        End Get
        Set(Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.NumPasso_pwpr, "NumPasso_pwpr"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Key column held as a Byte, matching its TinyInt parameter, so the value is limited to 0
    ''' through 255.
    ''' </summary>
    Public Overridable Property TipoResp_pwpr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoResp_pwpr, "TipoResp_pwpr"))
        End Get
        Set(Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoResp_pwpr, "TipoResp_pwpr"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Required text column. ValidaDadosNotNull rejects an Info whose value for it is Nothing, and
    ''' its parameter is declared with size 30.
    ''' </summary>
    Public Overridable Property DescrResp_pwpr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescrResp_pwpr, "DescrResp_pwpr"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.DescrResp_pwpr, "DescrResp_pwpr"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Optional text column, also declared with size 30. AddNew and GetInfoData check it for null
    ''' before copying it.
    ''' </summary>
    Public Overridable Property CadCateg_pwpr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CadCateg_pwpr, "CadCateg_pwpr"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.CadCateg_pwpr, "CadCateg_pwpr"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Optional Byte column. AddNew and GetInfoData give it the same null handling as
    ''' CadCateg_pwpr.
    ''' </summary>
    Public Overridable Property CategVinculada_pwpr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CategVinculada_pwpr, "CategVinculada_pwpr"))
        End Get
        Set(Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CategVinculada_pwpr, "CategVinculada_pwpr"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The string views map null and empty text onto each other. A null column reads as an empty
    ''' string, and assigning an empty string stores null rather than a value. For example,
    ''' s_NumResp_pwpr = "" nulls the column, while "42" goes through SetIntegerAsString and is then
    ''' written by the typed NumResp_pwpr setter.
    ''' </summary>
    Public Overridable Property s_NumResp_pwpr As String
        Get
            If Me.IsColumnNull("NumResp_pwpr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumResp_pwpr, "NumResp_pwpr"))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumResp_pwpr")
            Else
                Me.NumResp_pwpr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Follows the same null and empty mapping as s_NumResp_pwpr, for the second 32-bit key column.
    ''' </summary>
    Public Overridable Property s_NumVtwf_pwpr As String
        Get
            If Me.IsColumnNull("NumVtwf_pwpr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVtwf_pwpr, "NumVtwf_pwpr"))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumVtwf_pwpr")
            Else
                Me.NumVtwf_pwpr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Works at 16-bit width: the converted text is assigned to the Int16 property NumPasso_pwpr,
    ''' not written to the field directly.
    ''' </summary>
    Public Overridable Property s_NumPasso_pwpr As String
        Get
            If Me.IsColumnNull("NumPasso_pwpr") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumPasso_pwpr, "NumPasso_pwpr"))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumPasso_pwpr")
            Else
                Me.NumPasso_pwpr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte-width variant: the result of SetByteAsString is assigned to the Byte property
    ''' TipoResp_pwpr.
    ''' </summary>
    Public Overridable Property s_TipoResp_pwpr As String
        Get
            If Me.IsColumnNull("TipoResp_pwpr") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoResp_pwpr, "TipoResp_pwpr"))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoResp_pwpr")
            Else
                Me.TipoResp_pwpr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For text columns this mapping means an empty string can never be stored through the s_
    ''' setter; it always becomes null. Assigning the typed DescrResp_pwpr directly does not go
    ''' through this check.
    ''' </summary>
    Public Overridable Property s_DescrResp_pwpr As String
        Get
            If Me.IsColumnNull("DescrResp_pwpr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescrResp_pwpr, "DescrResp_pwpr"))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DescrResp_pwpr")
            Else
                Me.DescrResp_pwpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Applies the same empty-to-null rule to the optional CadCateg_pwpr, so a null column and an
    ''' empty string look identical through this property.
    ''' </summary>
    Public Overridable Property s_CadCateg_pwpr As String
        Get
            If Me.IsColumnNull("CadCateg_pwpr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CadCateg_pwpr, "CadCateg_pwpr"))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CadCateg_pwpr")
            Else
                Me.CadCateg_pwpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte-width string view of the optional CategVinculada_pwpr. A null column reads as an empty
    ''' string here, whereas the typed getter would be called on a null value.
    ''' </summary>
    Public Overridable Property s_CategVinculada_pwpr As String
        Get
            If Me.IsColumnNull("CategVinculada_pwpr") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CategVinculada_pwpr, "CategVinculada_pwpr"))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CategVinculada_pwpr")
            Else
                Me.CategVinculada_pwpr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on the first use of Where and bound to this entity, so every condition it caches is
    ''' registered on this entity's Query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Passing Me ties the clause to this entity, and the clause uses that reference to
                ' reach Query and QuerySource.
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on the first use of Aggregate and reused afterwards, so its cached aggregate
    ''' parameters all belong to this entity's Query.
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
    ''' Builds a positional INSERT from the parameters that CreateParameters appends. Each parameter
    ''' name loses its @ and is wrapped in brackets, each one gets a ? placeholder, and the last
    ''' comma of both lists is trimmed with ToString(0, Length - 1). With the seven parameters the
    ''' result is INSERT INTO [PassoWorkflowPendRespostas]
    ''' ([NumResp_pwpr],...,[CategVinculada_pwpr]) VALUES (?,?,?,?,?,?,?). The column list and the
    ''' placeholders stay aligned because both are written in the same loop.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        Dim Parameters As StringBuilder = New StringBuilder()
        Dim Index As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each oParam As Parameter In cmd.Parameters
            Parameters.Append("[")
            Parameters.Append(oParam.Name.Replace("@", ""))
            Parameters.Append("],")
            Index.Append("?,")
        Next
        ' CreateParameters always appends seven parameters, so both builders are non-empty and
        ' Length - 1 is never negative here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Parameters.ToString(0, Parameters.Length - 1), Index.ToString(0, Index.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert. The SQL text comes from the base GetSQLUpdate,
    ''' which is given that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Deletes by the four key columns only, appended in the same order as in LoadByPrimaryKey. The
    ''' parameter declarations come first in the text, followed by the DELETE, whose condition comes
    ''' from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim wherePrimaryKey As New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumResp_pwpr)
        cmd.Parameters.Append(Parameters.NumVtwf_pwpr)
        cmd.Parameters.Append(Parameters.NumPasso_pwpr)
        cmd.Parameters.Append(Parameters.TipoResp_pwpr)
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
				
        Return cmd 
    End Function

    ''' <summary>
    ''' Single place that fixes the column order for insert and update: the four key columns
    ''' NumResp, NumVtwf, NumPasso and TipoResp, then the three data columns. The INSERT column list
    ''' is generated in this order, so reordering here changes it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
         cmd.Parameters.Append(Parameters.NumResp_pwpr)
         cmd.Parameters.Append(Parameters.NumVtwf_pwpr)
         cmd.Parameters.Append(Parameters.NumPasso_pwpr)
         cmd.Parameters.Append(Parameters.TipoResp_pwpr)
         cmd.Parameters.Append(Parameters.DescrResp_pwpr)
         cmd.Parameters.Append(Parameters.CadCateg_pwpr)
         cmd.Parameters.Append(Parameters.CategVinculada_pwpr)
    End Sub

    ''' <summary>
    ''' Lists the four columns that identify a row, starting with NumPasso_pwpr. They are the same
    ''' four values taken by LoadByPrimaryKey and by the keyed Delete overload.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
         Return New String() {"NumPasso_pwpr", "NumResp_pwpr", "NumVtwf_pwpr", "TipoResp_pwpr"}
    End Function

    ''' <summary>
    ''' Index is zero-based and clamped. For example, with five rows, Index 2 rewinds and moves
    ''' twice, landing on the third row. Index 0 or a negative value stays on the first row. Index 5
    ''' or more moves four times from the first row, to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With no rows loaded, any Index of 0 or more takes this branch. Rewind runs, and the loop
        ' 0 To -2 performs no MoveNext.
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
    ''' <summary>
    ''' Created on the first access to Joins, which also passes it to Query.SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Registers the proxy with the Query only once, when it is created. Later accesses return the
    ''' same proxy, so joins added through it are the ones the Query was given.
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

#Region "Query"

    ''' <summary>
    ''' Holds one Field slot per column, and every typed accessor passes its slot to GetField. The
    ''' slots start out as Nothing.
    ''' </summary>
    Private fields As New MyFields()

#End Region

#Region "TableInfo"

#End Region

#Region "Validação na inclusão/alteração de dados"
    ''' <summary>
    ''' Validation entry used by AddNew, Insert and Alter. It runs only the not-null check, and its
    ''' Catch rethrows the exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPassoWorkflowPendRespostasInfo As PassoWorkflowPendRespostasInfo)


        Try
            ValidaDadosNotNull(objPassoWorkflowPendRespostasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumPasso_pwpr As Int16, ByVal NumResp_pwpr As Int32, ByVal NumVtwf_pwpr As Int32, ByVal TipoResp_pwpr As Byte)
            
    End Sub

    ''' <summary>
    ''' Collects the names of required fields that are Nothing into a comma-terminated list and
    ''' throws ExceptionValoresInvalidos with it. Only DescrResp_pwpr is checked, and only against
    ''' Nothing, so an empty string passes. A missing value produces the list "DescrResp_pwpr,"
    ''' including its trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPassoWorkflowPendRespostasInfo As PassoWorkflowPendRespostasInfo)

        Dim strCamposObrigatorios As String = ""

        Try
            If objPassoWorkflowPendRespostasInfo.DescrResp_pwpr Is Nothing Then
                strCamposObrigatorios += "DescrResp_pwpr,"
            End If

            If strCamposObrigatorios <> "" Then
                Throw New ExceptionValoresInvalidos("", strCamposObrigatorios)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
#Region "Inclusão"

    ''' <summary>
    ''' Adds or overwrites a row in the loaded set from an Info. When rows are loaded,
    ''' FindByPrimaryKey looks for the Info's key. If the view is at EOF afterwards a new row is
    ''' appended; otherwise the row the view stands on is overwritten. With nothing loaded, a row is
    ''' always appended. Validation runs first, so a missing DescrResp_pwpr throws before any row is
    ''' touched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPassoWorkflowPendRespostasInfo As PassoWorkflowPendRespostasInfo)
        Try

            ValidaDados(objPassoWorkflowPendRespostasInfo)

            If Me.RowCount <> 0 Then


                Me.FindByPrimaryKey(objPassoWorkflowPendRespostasInfo)

                ' EOF after the search is taken to mean the key was not found, so only that case
                ' appends a row.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key columns are written on both paths, which gives an appended row its key.
            NumResp_pwpr = objPassoWorkflowPendRespostasInfo.NumResp_pwpr
            NumVtwf_pwpr = objPassoWorkflowPendRespostasInfo.NumVtwf_pwpr
            NumPasso_pwpr = objPassoWorkflowPendRespostasInfo.NumPasso_pwpr
            TipoResp_pwpr = objPassoWorkflowPendRespostasInfo.TipoResp_pwpr
            DescrResp_pwpr = objPassoWorkflowPendRespostasInfo.DescrResp_pwpr
            ' The nullable columns follow the Info's null state: when the Info has a null, the
            ' column here is set null instead of receiving a default value.
            If objPassoWorkflowPendRespostasInfo.IsColumnNull(objPassoWorkflowPendRespostasInfo.ColumnNames().CadCateg_pwpr) Then
                SetColumnNull(objPassoWorkflowPendRespostasInfo.ColumnNames().CadCateg_pwpr)
            Else
                CadCateg_pwpr = objPassoWorkflowPendRespostasInfo.CadCateg_pwpr
            End If
            If objPassoWorkflowPendRespostasInfo.IsColumnNull(objPassoWorkflowPendRespostasInfo.ColumnNames().CategVinculada_pwpr) Then
                SetColumnNull(objPassoWorkflowPendRespostasInfo.ColumnNames().CategVinculada_pwpr)
            Else
                CategVinculada_pwpr = objPassoWorkflowPendRespostasInfo.CategVinculada_pwpr
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Insert"

    ''' <summary>
    ''' Validates, then hands the Info to the base Insert. Unlike AddNew, it does not change the
    ''' loaded rows itself.
    ''' </summary>
    Public Sub Insert(ByVal objPassoWorkflowPendRespostasInfo As PassoWorkflowPendRespostasInfo)
        Try

            ValidaDados(objPassoWorkflowPendRespostasInfo)

            MyBase.Insert(objPassoWorkflowPendRespostasInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Alterar"

    ''' <summary>
    ''' Applies the same validation as Insert before calling the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objPassoWorkflowPendRespostasInfo As PassoWorkflowPendRespostasInfo)
        Try

            ValidaDados(objPassoWorkflowPendRespostasInfo)

            MyBase.Alter(objPassoWorkflowPendRespostasInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "DELETE"


    ''' <summary>
    ''' Convenience overload that builds an Info holding only the four key values and passes it to
    ''' the Info overload. The data columns of that Info stay at their defaults.
    ''' </summary>
    Public Sub Delete(ByVal NumPasso_pwpr As Int16, ByVal NumResp_pwpr As Int32, ByVal NumVtwf_pwpr As Int32, ByVal TipoResp_pwpr As Byte)
        Try

            ValidaDELETE(NumPasso_pwpr, NumResp_pwpr, NumVtwf_pwpr, TipoResp_pwpr)

            Dim objPassoWorkflowPendRespostasInfo As PassoWorkflowPendRespostasInfo = New PassoWorkflowPendRespostasInfo()
            objPassoWorkflowPendRespostasInfo.NumResp_pwpr = NumResp_pwpr
            objPassoWorkflowPendRespostasInfo.NumVtwf_pwpr = NumVtwf_pwpr
            objPassoWorkflowPendRespostasInfo.NumPasso_pwpr = NumPasso_pwpr
            objPassoWorkflowPendRespostasInfo.TipoResp_pwpr = TipoResp_pwpr

            Me.Delete(objPassoWorkflowPendRespostasInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base, then brings the loaded set in line with it. If rows are loaded,
    ''' the row with the same key is located, removed from DefaultView and accepted, so it no longer
    ''' shows as a pending change. When nothing is loaded or the key is not found, the loaded set is
    ''' left as it is.
    ''' </summary>
    Public Sub Delete(ByVal objPassoWorkflowPendRespostasInfo As PassoWorkflowPendRespostasInfo)
        Dim objPassoWorkflowPendRespostas As PassoWorkflowPendRespostas = New PassoWorkflowPendRespostas()
            
        Try
            ValidaDELETE(objPassoWorkflowPendRespostasInfo.NumPasso_pwpr, objPassoWorkflowPendRespostasInfo.NumResp_pwpr, objPassoWorkflowPendRespostasInfo.NumVtwf_pwpr, objPassoWorkflowPendRespostasInfo.TipoResp_pwpr)

            MyBase.Delete(objPassoWorkflowPendRespostasInfo)

            If Me.RowCount <> 0 Then
                ' The position and filter are saved before the search and restored after the
                ' removal, so the caller gets back the view state it had, minus the deleted row.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh Info is used that carries only the four key values, so the lookup uses
                ' those values alone.
                Dim info As PassoWorkflowPendRespostasInfo = New PassoWorkflowPendRespostasInfo()
                info.NumResp_pwpr = objPassoWorkflowPendRespostasInfo.NumResp_pwpr
                info.NumVtwf_pwpr = objPassoWorkflowPendRespostasInfo.NumVtwf_pwpr
                info.NumPasso_pwpr = objPassoWorkflowPendRespostasInfo.NumPasso_pwpr
                info.TipoResp_pwpr = objPassoWorkflowPendRespostasInfo.TipoResp_pwpr

                Me.FindByPrimaryKey(info)

                If (Not Me.DefaultView.EOF) Then
                    ' Deletes the current row and then accepts that change, both only for the
                    ' current row; other pending changes in the set stay as they are.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Copies the current row into a new Info. The key columns and DescrResp_pwpr are copied
    ''' directly. The two nullable columns are copied only when they are not null, so a null leaves
    ''' the Info's default in place.
    ''' </summary>
    Public Function GetInfoData() As PassoWorkflowPendRespostasInfo

        Dim objPassoWorkflowPendRespostasInfo As New PassoWorkflowPendRespostasInfo()

        ' When there is no current row (BOF or EOF), a fresh Info with default values is
        ' returned and no column is read.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            Return objPassoWorkflowPendRespostasInfo
        End If

        objPassoWorkflowPendRespostasInfo.NumResp_pwpr = NumResp_pwpr
        objPassoWorkflowPendRespostasInfo.NumVtwf_pwpr = NumVtwf_pwpr
        objPassoWorkflowPendRespostasInfo.NumPasso_pwpr = NumPasso_pwpr
        objPassoWorkflowPendRespostasInfo.TipoResp_pwpr = TipoResp_pwpr
        objPassoWorkflowPendRespostasInfo.DescrResp_pwpr = DescrResp_pwpr
        If Not Me.IsColumnNull("CadCateg_pwpr") Then
            objPassoWorkflowPendRespostasInfo.CadCateg_pwpr = CadCateg_pwpr
        End If
        If Not Me.IsColumnNull("CategVinculada_pwpr") Then
            objPassoWorkflowPendRespostasInfo.CategVinculada_pwpr = CategVinculada_pwpr
        End If
        Return objPassoWorkflowPendRespostasInfo
    End Function

    ''' <summary>
    ''' Parameter factories, one per column. Each getter calls CriaADODBAParameter again, so every
    ''' access returns the result of a separate call. The names carry an @ prefix, which
    ''' GetInsertCommand strips. Size 0 is passed for the numeric types and 30 for the two VarChar
    ''' columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        
        Public Shared ReadOnly Property NumResp_pwpr As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumResp_pwpr", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumVtwf_pwpr As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVtwf_pwpr", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumPasso_pwpr As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPasso_pwpr", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoResp_pwpr As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoResp_pwpr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DescrResp_pwpr As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescrResp_pwpr", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CadCateg_pwpr As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CadCateg_pwpr", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CategVinculada_pwpr As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CategVinculada_pwpr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
    End Class
    ''' <summary>
    ''' Instance properties returning the column names, exposed to COM through the ComClass
    ''' attribute. The ColumnNames constants hold the same strings, but that class is not visible to
    ''' COM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class PassoWorkflowPendRespostasColumnNames
        Public ReadOnly Property NumResp_pwpr As System.String
            Get
                Return "NumResp_pwpr"
            End Get
        End Property
        Public ReadOnly Property NumVtwf_pwpr As System.String
            Get
                Return "NumVtwf_pwpr"
            End Get
        End Property
        Public ReadOnly Property NumPasso_pwpr As System.String
            Get
                Return "NumPasso_pwpr"
            End Get
        End Property
        Public ReadOnly Property TipoResp_pwpr As System.String
            Get
                Return "TipoResp_pwpr"
            End Get
        End Property
        Public ReadOnly Property DescrResp_pwpr As System.String
            Get
                Return "DescrResp_pwpr"
            End Get
        End Property
        Public ReadOnly Property CadCateg_pwpr As System.String
            Get
                Return "CadCateg_pwpr"
            End Get
        End Property
        Public ReadOnly Property CategVinculada_pwpr As System.String
            Get
                Return "CategVinculada_pwpr"
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Column name constants for .NET callers. The Where, Aggregate and Join classes below also use
    ''' them as column names and lookup keys.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        
        Public Const NumResp_pwpr As String = "NumResp_pwpr"
        Public Const NumVtwf_pwpr As String = "NumVtwf_pwpr"
        Public Const NumPasso_pwpr As String = "NumPasso_pwpr"
        Public Const TipoResp_pwpr As String = "TipoResp_pwpr"
        Public Const DescrResp_pwpr As String = "DescrResp_pwpr"
        Public Const CadCateg_pwpr As String = "CadCateg_pwpr"
        Public Const CategVinculada_pwpr As String = "CategVinculada_pwpr"
        
    End Class
    ''' <summary>
    ''' Holds one Field per column. The class is private, so only the accessors of this entity use
    ''' it.
    ''' </summary>
    Private Class MyFields

        Public Property NumResp_pwpr As Field 
        Public Property NumVtwf_pwpr As Field 
        Public Property NumPasso_pwpr As Field 
        Public Property TipoResp_pwpr As Field 
        Public Property DescrResp_pwpr As Field 
        Public Property CadCateg_pwpr As Field 
        Public Property CategVinculada_pwpr As Field 
    End Class
    
    ''' <summary>
    ''' Per-column WHERE builder tied to one entity. Each column property creates its WhereParameter
    ''' once, through TearOff, and caches it, so repeated reads of Where.NumResp_pwpr return the one
    ''' registered condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' The TearOff helper is created once per clause and reused.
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
        ''' Unlike the cached properties of WhereClause, each read here builds a new WhereParameter
        ''' with the equal operand and registers it on the Query under QuerySource. Two reads of the
        ''' same property therefore add two conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
            Public ReadOnly Property NumResp_pwpr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumResp_pwpr, Parameters.NumResp_pwpr, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumVtwf_pwpr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVtwf_pwpr, Parameters.NumVtwf_pwpr, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumPasso_pwpr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPasso_pwpr, Parameters.NumPasso_pwpr, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoResp_pwpr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoResp_pwpr, Parameters.TipoResp_pwpr, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DescrResp_pwpr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrResp_pwpr, Parameters.DescrResp_pwpr, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CadCateg_pwpr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CadCateg_pwpr, Parameters.CadCateg_pwpr, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CategVinculada_pwpr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CategVinculada_pwpr, Parameters.CategVinculada_pwpr, WhereParameter.Operand.equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Private _clause As WhereClause
        End Class
		
        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where list; both steps are needed.
        ''' Clearing only the caches would leave the old conditions registered, and flushing only
        ''' would leave the properties returning parameters that are no longer in the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            Me._NumResp_pwpr_W = Nothing
            Me._NumVtwf_pwpr_W = Nothing
            Me._NumPasso_pwpr_W = Nothing
            Me._TipoResp_pwpr_W = Nothing
            Me._DescrResp_pwpr_W = Nothing
            Me._CadCateg_pwpr_W = Nothing
            Me._CategVinculada_pwpr_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub
    
        Public ReadOnly Property NumResp_pwpr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NumResp_pwpr_W Is Nothing Then
                    _NumResp_pwpr_W = TearOff.NumResp_pwpr
                End If
                Return _NumResp_pwpr_W
            End Get
        End Property
        Public ReadOnly Property NumVtwf_pwpr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NumVtwf_pwpr_W Is Nothing Then
                    _NumVtwf_pwpr_W = TearOff.NumVtwf_pwpr
                End If
                Return _NumVtwf_pwpr_W
            End Get
        End Property
        Public ReadOnly Property NumPasso_pwpr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NumPasso_pwpr_W Is Nothing Then
                    _NumPasso_pwpr_W = TearOff.NumPasso_pwpr
                End If
                Return _NumPasso_pwpr_W
            End Get
        End Property
        Public ReadOnly Property TipoResp_pwpr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _TipoResp_pwpr_W Is Nothing Then
                    _TipoResp_pwpr_W = TearOff.TipoResp_pwpr
                End If
                Return _TipoResp_pwpr_W
            End Get
        End Property
        Public ReadOnly Property DescrResp_pwpr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DescrResp_pwpr_W Is Nothing Then
                    _DescrResp_pwpr_W = TearOff.DescrResp_pwpr
                End If
                Return _DescrResp_pwpr_W
            End Get
        End Property
        Public ReadOnly Property CadCateg_pwpr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CadCateg_pwpr_W Is Nothing Then
                    _CadCateg_pwpr_W = TearOff.CadCateg_pwpr
                End If
                Return _CadCateg_pwpr_W
            End Get
        End Property
        Public ReadOnly Property CategVinculada_pwpr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CategVinculada_pwpr_W Is Nothing Then
                    _CategVinculada_pwpr_W = TearOff.CategVinculada_pwpr
                End If
                Return _CategVinculada_pwpr_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means this clause has not yet registered a condition
        ''' for that column.
        ''' </summary>
        Private _NumResp_pwpr_W As WhereParameter = Nothing
        Private _NumVtwf_pwpr_W As WhereParameter = Nothing
        Private _NumPasso_pwpr_W As WhereParameter = Nothing
        Private _TipoResp_pwpr_W As WhereParameter = Nothing
        Private _DescrResp_pwpr_W As WhereParameter = Nothing
        Private _CadCateg_pwpr_W As WhereParameter = Nothing
        Private _CategVinculada_pwpr_W As WhereParameter = Nothing
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Aggregate counterpart of WhereClause: each column's AggregateParameter is created once
    ''' through TearOff, registered on the Query and cached.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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
        ''' Each read registers a new AggregateParameter with the Query, without a table name or
        ''' operand, unlike the where variant.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumResp_pwpr() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumResp_pwpr, Parameters.NumResp_pwpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumVtwf_pwpr() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVtwf_pwpr, Parameters.NumVtwf_pwpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumPasso_pwpr() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPasso_pwpr, Parameters.NumPasso_pwpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoResp_pwpr() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoResp_pwpr, Parameters.TipoResp_pwpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DescrResp_pwpr() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrResp_pwpr, Parameters.DescrResp_pwpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CadCateg_pwpr() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CadCateg_pwpr, Parameters.CadCateg_pwpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CategVinculada_pwpr() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategVinculada_pwpr, Parameters.CategVinculada_pwpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Resets in the same two steps as WhereClauseReset, clearing the caches and flushing the
        ''' Query's aggregate list, so the next read registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()
            Me._NumResp_pwpr_W = Nothing
            Me._NumVtwf_pwpr_W = Nothing
            Me._NumPasso_pwpr_W = Nothing
            Me._TipoResp_pwpr_W = Nothing
            Me._DescrResp_pwpr_W = Nothing
            Me._CadCateg_pwpr_W = Nothing
            Me._CategVinculada_pwpr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub
    
        Public ReadOnly Property NumResp_pwpr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumResp_pwpr_W Is Nothing Then
                    _NumResp_pwpr_W = TearOff.NumResp_pwpr
                End If
                Return _NumResp_pwpr_W
            End Get
        End Property
        Public ReadOnly Property NumVtwf_pwpr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumVtwf_pwpr_W Is Nothing Then
                    _NumVtwf_pwpr_W = TearOff.NumVtwf_pwpr
                End If
                Return _NumVtwf_pwpr_W
            End Get
        End Property
        Public ReadOnly Property NumPasso_pwpr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumPasso_pwpr_W Is Nothing Then
                    _NumPasso_pwpr_W = TearOff.NumPasso_pwpr
                End If
                Return _NumPasso_pwpr_W
            End Get
        End Property
        Public ReadOnly Property TipoResp_pwpr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _TipoResp_pwpr_W Is Nothing Then
                    _TipoResp_pwpr_W = TearOff.TipoResp_pwpr
                End If
                Return _TipoResp_pwpr_W
            End Get
        End Property
        Public ReadOnly Property DescrResp_pwpr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DescrResp_pwpr_W Is Nothing Then
                    _DescrResp_pwpr_W = TearOff.DescrResp_pwpr
                End If
                Return _DescrResp_pwpr_W
            End Get
        End Property
        Public ReadOnly Property CadCateg_pwpr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _CadCateg_pwpr_W Is Nothing Then
                    _CadCateg_pwpr_W = TearOff.CadCateg_pwpr
                End If
                Return _CadCateg_pwpr_W
            End Get
        End Property
        Public ReadOnly Property CategVinculada_pwpr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _CategVinculada_pwpr_W Is Nothing Then
                    _CategVinculada_pwpr_W = TearOff.CategVinculada_pwpr
                End If
                Return _CategVinculada_pwpr_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means no aggregate parameter for that column has been
        ''' registered through this clause.
        ''' </summary>
        Private _NumResp_pwpr_W As AggregateParameter = Nothing
        Private _NumVtwf_pwpr_W As AggregateParameter = Nothing
        Private _NumPasso_pwpr_W As AggregateParameter = Nothing
        Private _TipoResp_pwpr_W As AggregateParameter = Nothing
        Private _DescrResp_pwpr_W As AggregateParameter = Nothing
        Private _CadCateg_pwpr_W As AggregateParameter = Nothing
        Private _CategVinculada_pwpr_W As AggregateParameter = Nothing
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
    ''' <summary>
    ''' Wraps one JoinParameter, whose JoinConditions dictionary holds the conditions; the _J fields
    ''' only cache what this wrapper has already obtained. JoinsProxy makes a new wrapper on each
    ''' lookup, so these caches last only as long as one wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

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
        ''' Each property first looks up the column name in JoinConditions and returns that
        ''' condition when present. Otherwise it creates a condition with the equal operand, tagged
        ''' with the table name PassoWorkflowPendRespostas, and adds it to the JoinParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumResp_pwpr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumResp_pwpr)) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumResp_pwpr)
                    Else
                        where = New JoinCondition(ColumnNames.NumResp_pwpr, Parameters.NumResp_pwpr, "", WhereParameter.Operand.equal, False, Nothing, "PassoWorkflowPendRespostas")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property NumVtwf_pwpr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVtwf_pwpr)) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumVtwf_pwpr)
                    Else
                        where = New JoinCondition(ColumnNames.NumVtwf_pwpr, Parameters.NumVtwf_pwpr, "", WhereParameter.Operand.equal, False, Nothing, "PassoWorkflowPendRespostas")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property NumPasso_pwpr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPasso_pwpr)) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumPasso_pwpr)
                    Else
                        where = New JoinCondition(ColumnNames.NumPasso_pwpr, Parameters.NumPasso_pwpr, "", WhereParameter.Operand.equal, False, Nothing, "PassoWorkflowPendRespostas")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoResp_pwpr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoResp_pwpr)) Then
                        where = Me._clause.JoinConditions(ColumnNames.TipoResp_pwpr)
                    Else
                        where = New JoinCondition(ColumnNames.TipoResp_pwpr, Parameters.TipoResp_pwpr, "", WhereParameter.Operand.equal, False, Nothing, "PassoWorkflowPendRespostas")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property DescrResp_pwpr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DescrResp_pwpr)) Then
                        where = Me._clause.JoinConditions(ColumnNames.DescrResp_pwpr)
                    Else
                        where = New JoinCondition(ColumnNames.DescrResp_pwpr, Parameters.DescrResp_pwpr, "", WhereParameter.Operand.equal, False, Nothing, "PassoWorkflowPendRespostas")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property CadCateg_pwpr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CadCateg_pwpr)) Then
                        where = Me._clause.JoinConditions(ColumnNames.CadCateg_pwpr)
                    Else
                        where = New JoinCondition(ColumnNames.CadCateg_pwpr, Parameters.CadCateg_pwpr, "", WhereParameter.Operand.equal, False, Nothing, "PassoWorkflowPendRespostas")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property CategVinculada_pwpr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CategVinculada_pwpr)) Then
                        where = Me._clause.JoinConditions(ColumnNames.CategVinculada_pwpr)
                    Else
                        where = New JoinCondition(ColumnNames.CategVinculada_pwpr, Parameters.CategVinculada_pwpr, "", WhereParameter.Operand.equal, False, Nothing, "PassoWorkflowPendRespostas")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Passes a column name on to the JoinParameter as a result column taken from the joined
        ''' table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        ''' <summary>
        ''' Clears, through the JoinParameter, the result columns that AddResultColumn added.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The JoinParameter's dictionary is cleared and the _J fields of this wrapper are
        ''' set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumResp_pwpr_J = Nothing
            Me._NumVtwf_pwpr_J = Nothing
            Me._NumPasso_pwpr_J = Nothing
            Me._TipoResp_pwpr_J = Nothing
            Me._DescrResp_pwpr_J = Nothing
            Me._CadCateg_pwpr_J = Nothing
            Me._CategVinculada_pwpr_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.equal) As JoinCondition
            Dim information As String = ""
            If FromJoinClause Is Nothing Then
                information = ColumnParameter.Name.Replace("@", "")
            Else
                information = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim where As JoinCondition = Nothing
            If (Me._joinparameter.JoinConditions.ContainsKey(information)) Then
                where = CType(Me._joinparameter.JoinConditions(information), JoinCondition)
            Else
                where = New JoinCondition(information, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
            End If
            Return where
        End Function

        ''' <summary>
        ''' Cached per wrapper. A new wrapper goes through TearOff, which looks in JoinConditions
        ''' before creating anything.
        ''' </summary>
        Public ReadOnly Property NumResp_pwpr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumResp_pwpr_J Is Nothing Then
                    _NumResp_pwpr_J = TearOff.NumResp_pwpr
                End If
                Return _NumResp_pwpr_J
            End Get
        End Property
        Public ReadOnly Property NumVtwf_pwpr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumVtwf_pwpr_J Is Nothing Then
                    _NumVtwf_pwpr_J = TearOff.NumVtwf_pwpr
                End If
                Return _NumVtwf_pwpr_J
            End Get
        End Property
        Public ReadOnly Property NumPasso_pwpr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumPasso_pwpr_J Is Nothing Then
                    _NumPasso_pwpr_J = TearOff.NumPasso_pwpr
                End If
                Return _NumPasso_pwpr_J
            End Get
        End Property
        Public ReadOnly Property TipoResp_pwpr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoResp_pwpr_J Is Nothing Then
                    _TipoResp_pwpr_J = TearOff.TipoResp_pwpr
                End If
                Return _TipoResp_pwpr_J
            End Get
        End Property
        Public ReadOnly Property DescrResp_pwpr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DescrResp_pwpr_J Is Nothing Then
                    _DescrResp_pwpr_J = TearOff.DescrResp_pwpr
                End If
                Return _DescrResp_pwpr_J
            End Get
        End Property
        Public ReadOnly Property CadCateg_pwpr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CadCateg_pwpr_J Is Nothing Then
                    _CadCateg_pwpr_J = TearOff.CadCateg_pwpr
                End If
                Return _CadCateg_pwpr_J
            End Get
        End Property
        Public ReadOnly Property CategVinculada_pwpr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CategVinculada_pwpr_J Is Nothing Then
                    _CategVinculada_pwpr_J = TearOff.CategVinculada_pwpr
                End If
                Return _CategVinculada_pwpr_J
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. ClearJoinConditions sets them back to Nothing, so the next
        ''' read goes through TearOff again.
        ''' </summary>
        Private _NumResp_pwpr_J As JoinCondition = Nothing
        Private _NumVtwf_pwpr_J As JoinCondition = Nothing
        Private _NumPasso_pwpr_J As JoinCondition = Nothing
        Private _TipoResp_pwpr_J As JoinCondition = Nothing
        Private _DescrResp_pwpr_J As JoinCondition = Nothing
        Private _CadCateg_pwpr_J As JoinCondition = Nothing
        Private _CategVinculada_pwpr_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class
    ''' <summary>
    ''' The join list that the Joins property registers on the entity's Query, looked up by the
    ''' alias of the joined table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy  
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
        End Sub 

        ''' <summary>
        ''' Shadows the base indexer to return a new JoinClause around the stored JoinParameter, or
        ''' Nothing for an alias that is not in the list, so callers must test for Nothing before
        ''' reading column conditions.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(CType(MyBase.Item(JoinedAlias), JoinParameter))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
End Class
