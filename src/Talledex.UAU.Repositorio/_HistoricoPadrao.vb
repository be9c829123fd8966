' Maps the HistoricoPadrao table onto a SqlClientEntity. It gives typed and string accessors for
' six columns on the current row, and builds the ADO INSERT, UPDATE and DELETE commands the base
' class asks for. Callers load rows with LoadAll or LoadByPrimaryKey and then read the current row
' through the properties or copy it out with GetInfoData. Changes go in through AddNew, Insert,
' Alter and Delete, which take a HistoricoPadraoInfo and run ValidaDados first. The nested Where,
' Aggregate and Joins helpers create condition objects and register them in the base Query, so the
' conditions accumulate on the entity until they are reset.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Abstract, so it is used through a derived type. The Delete overload below creates a
''' HistoricoPadrao, which shows that such a type exists.
''' </summary>
Public MustInherit Class _HistoricoPadrao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to GetField together
    ''' with the column name, and all slots start as Nothing.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' The where clause, aggregate clause and joins proxy are created on first access by Where,
    ''' Aggregate and Joins. After that the same instance is returned, so conditions added through
    ''' it stay on this entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    Sub New() 
        ' QuerySource is the table name placed inside every SQL string built in this class. The
        ' where tear-offs also pass it when they register parameters.
        Me.QuerySource = "HistoricoPadrao"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
        
    End Sub
	
    Public Overloads Function LoadAll() As Boolean
    
        Dim parameters As ListDictionary = Nothing
        
        ' No parameters are needed, so Nothing is passed, and the statement selects every column
        ' of every row in the table.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
      
    End Function
    
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal Codigo_cger As String) As Boolean

        ' Only the key column is parameterised, and its value comes from the Codigo_cger argument.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey as String = ""
        
        parameters.Add(_HistoricoPadrao.Parameters.Codigo_cger, Codigo_cger)
        
        ' The parameter declaration text comes first, so the SELECT is appended after it and can
        ' refer to the declared parameter.
        Dim sqlComEscopo As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePrimaryKey is still empty when this string is built, so the text ends at "WHERE ".
        ' The key condition is concatenated in the LoadFromSql call below.
        sqlComEscopo = sqlComEscopo + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        ' The key condition text comes from the base class. It depends on GetPrimaryKeyFields,
        ' which names only Codigo_cger.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlComEscopo + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

    End Function

    #Region "ComColumnNames"

    ' Este código existe para expor as colunas para o componente COM
    ' A intenção é que o C# use a class ColumnNames.
    Private vm as HistoricoPadraoColumnNames 
    Public Function ColumnNamesCOM() as HistoricoPadraoColumnNames
        ' The wrapper is created once per entity and reused on later calls.
        If vm is Nothing Then
            vm = New HistoricoPadraoColumnNames()
        End If
        Return vm
    End Function

    ''' <summary>
    ''' Exposes each constant of ColumnNames as a read-only instance property so COM clients can
    ''' read column names. Each getter returns the matching constant unchanged.
    ''' </summary>
    <ComClass()> Public Class HistoricoPadraoColumnNames

        Public ReadOnly Property Codigo_cger() As String
            Get
                Return ColumnNames.Codigo_cger
            End Get
        End Property
        Public ReadOnly Property Desc_cger() As String
            Get
                Return ColumnNames.Desc_cger
            End Get
        End Property
        Public ReadOnly Property Anexos_Cger() As String
            Get
                Return ColumnNames.Anexos_Cger
            End Get
        End Property
        Public ReadOnly Property UsrCad_cger() As String
            Get
                Return ColumnNames.UsrCad_cger
            End Get
        End Property
        Public ReadOnly Property DataCad_cger() As String
            Get
                Return ColumnNames.DataCad_cger
            End Get
        End Property
        Public ReadOnly Property Tipo_cger() As String
            Get
                Return ColumnNames.Tipo_cger
            End Get
        End Property
    End Class
    #End Region	

    #Region "ColumnNames"
    ''' <summary>
    ''' Holds the column names as constants. The column-name wrapper, the where, aggregate and join
    ''' tear-offs, and the key lookups in JoinConditions all use these names.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        
        Public Const Codigo_cger As String = "Codigo_cger"
        Public Const Desc_cger As String = "Desc_cger"
        Public Const Anexos_Cger As String = "Anexos_Cger"
        Public Const UsrCad_cger As String = "UsrCad_cger"
        Public Const DataCad_cger As String = "DataCad_cger"
        Public Const Tipo_cger As String = "Tipo_cger"

    End Class
    #End Region	

    #Region "MyFields"
    ''' <summary>
    ''' A plain holder with one Field per column. It is private, so only the typed properties of the
    ''' enclosing class reach these slots.
    ''' </summary>
    Private Class MyFields

        Private _Codigo_cger As Field
        Private _Desc_cger As Field
        Private _Anexos_Cger As Field
        Private _UsrCad_cger As Field
        Private _DataCad_cger As Field
        Private _Tipo_cger As Field

        Public Property Codigo_cger As Field
            Get
                Return _Codigo_cger
            End Get
            Set(ByVal value As Field)
                _Codigo_cger = value
            End Set
        End Property

        Public Property Desc_cger As Field
            Get
                Return _Desc_cger
            End Get
            Set(ByVal value As Field)
                _Desc_cger = value
            End Set
        End Property

        Public Property Anexos_Cger As Field
            Get
                Return _Anexos_Cger
            End Get
            Set(ByVal value As Field)
                _Anexos_Cger = value
            End Set
        End Property

        Public Property UsrCad_cger As Field
            Get
                Return _UsrCad_cger
            End Get
            Set(ByVal value As Field)
                _UsrCad_cger = value
            End Set
        End Property

        Public Property DataCad_cger As Field
            Get
                Return _DataCad_cger
            End Get
            Set(ByVal value As Field)
                _DataCad_cger = value
            End Set
        End Property

        Public Property Tipo_cger As Field
            Get
                Return _Tipo_cger
            End Get
            Set(ByVal value As Field)
                _Tipo_cger = value
            End Set
        End Property

    End Class
    #End Region	

    #Region "Properties" 
        ''' <summary>
        ''' The typed properties read and write the current row through GetField, and their results
        ''' are only meaningful while the view is positioned on a row. Desc_cger and Anexos_Cger can
        ''' be null, so callers check IsColumnNull before reading them, as AddNew and GetInfoData
        ''' do.
        ''' </summary>
        Public Overridable Property Codigo_cger As String
            Get
                Return CType(MyBase.GetString(MyBase.GetField(fields.Codigo_cger, "Codigo_cger")), String)
            End Get
            Set    
                MyBase.SetString(MyBase.GetField(fields.Codigo_cger, "Codigo_cger"), value)
            End Set
        End Property

        Public Overridable Property Desc_cger As String
            Get
                Return CType(MyBase.GetString(MyBase.GetField(fields.Desc_cger, "Desc_cger")), String)
            End Get
            Set    
                MyBase.SetString(MyBase.GetField(fields.Desc_cger, "Desc_cger"), value)
            End Set
        End Property

        ''' <summary>
        ''' Held as a single Byte in memory, which matches the TinyInt parameter declared for this
        ''' column.
        ''' </summary>
        Public Overridable Property Anexos_Cger As System.Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Cger, "Anexos_Cger"))
            End Get
            Set    
                MyBase.SetByte(MyBase.GetField(fields.Anexos_Cger, "Anexos_Cger"), value)
            End Set
        End Property

        Public Overridable Property UsrCad_cger As String
            Get
                Return CType(MyBase.GetString(MyBase.GetField(fields.UsrCad_cger, "UsrCad_cger")), String)
            End Get
            Set    
                MyBase.SetString(MyBase.GetField(fields.UsrCad_cger, "UsrCad_cger"), value)
            End Set
        End Property

        ''' <summary>
        ''' GetDateTime's result is converted to DateTime explicitly. DataCad_cger is one of the
        ''' columns ValidaDadosNotNull requires.
        ''' </summary>
        Public Overridable Property DataCad_cger As DateTime
            Get
                Return CType(MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cger, "DataCad_cger")), DateTime)
            End Get
            Set    
                MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cger, "DataCad_cger"), value)
            End Set
        End Property

        ''' <summary>
        ''' Also a Byte, matching its TinyInt parameter.
        ''' </summary>
        Public Overridable Property Tipo_cger As System.Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.Tipo_cger, "Tipo_cger"))
            End Get
            Set    
                MyBase.SetByte(MyBase.GetField(fields.Tipo_cger, "Tipo_cger"), value)
            End Set
        End Property

    #End Region	
    
   #Region "String Properties"

        ''' <summary>
        ''' The s_ properties treat a database null and an empty string as the same value. The
        ''' getter returns String.Empty for null, and the setter turns String.Empty back into
        ''' SetColumnNull. A null read therefore writes back as null.
        ''' </summary>
        Public Overridable Property s_Codigo_cger As System.String
            Get
                If MyBase.IsColumnNull("Codigo_cger") Then
                    Return String.Empty 
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_cger, "Codigo_cger")) 
                End If
            End Get
            Set 
                ' Only an exact empty string clears the column. Any other text, including spaces,
                ' goes through the conversion and the typed setter.
                If String.Empty = value Then
                    MyBase.SetColumnNull("Codigo_cger")
                Else
                    ' The value goes through SetStringAsString and is then stored by the typed
                    ' Codigo_cger setter, so both setters write through the same path.
                    Me.Codigo_cger = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Desc_cger As System.String
            Get
                If MyBase.IsColumnNull("Desc_cger") Then
                    Return String.Empty 
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_cger, "Desc_cger")) 
                End If
            End Get
            Set 
                If String.Empty = value Then
                    MyBase.SetColumnNull("Desc_cger")
                Else
                    Me.Desc_cger = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A Byte column exposed as text. Reads format the byte with GetByteAsString, and writes
        ''' pass the text through SetByteAsString before the typed Anexos_Cger setter.
        ''' </summary>
        Public Overridable Property s_Anexos_Cger As System.String
            Get
                If MyBase.IsColumnNull("Anexos_Cger") Then
                    Return String.Empty 
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Cger, "Anexos_Cger")) 
                End If
            End Get
            Set 
                If String.Empty = value Then
                    MyBase.SetColumnNull("Anexos_Cger")
                Else
                    ' For example, assigning "3" sends "3" through SetByteAsString and stores the
                    ' result through Anexos_Cger. Assigning "" marks the column null.
                    Me.Anexos_Cger = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_UsrCad_cger As System.String
            Get
                If MyBase.IsColumnNull("UsrCad_cger") Then
                    Return String.Empty 
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cger, "UsrCad_cger")) 
                End If
            End Get
            Set 
                If String.Empty = value Then
                    MyBase.SetColumnNull("UsrCad_cger")
                Else
                    Me.UsrCad_cger = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reads format the date with GetDateTimeAsString. Writes send non-empty text through
        ''' SetDateTimeAsString and store it through the typed DataCad_cger setter.
        ''' </summary>
        Public Overridable Property s_DataCad_cger As System.String
            Get
                If MyBase.IsColumnNull("DataCad_cger") Then
                    Return String.Empty 
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cger, "DataCad_cger")) 
                End If
            End Get
            Set 
                If String.Empty = value Then
                    MyBase.SetColumnNull("DataCad_cger")
                Else
                    Me.DataCad_cger = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same Byte-as-text pattern as s_Anexos_Cger. An empty string marks Tipo_cger null.
        ''' </summary>
        Public Overridable Property s_Tipo_cger As System.String
            Get
                If MyBase.IsColumnNull("Tipo_cger") Then
                    Return String.Empty 
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_cger, "Tipo_cger")) 
                End If
            End Get
            Set 
                If String.Empty = value Then
                    MyBase.SetColumnNull("Tipo_cger")
                Else
                    Me.Tipo_cger = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property


        #End Region		

    #Region "Where Clause"
        Public Overloads ReadOnly Property Where As WhereClause
            Get
                ' The clause is bound to this entity, and its column properties register where
                ' parameters on this entity's Query.
                If Me._whereClause Is Nothing Then
                    Me._whereClause = New WhereClause(Me)
                End If
    
                Return Me._whereClause
            End Get
        End Property
       
    
        #End Region	
      
      
    #Region "Aggregate Clause"
        Public Overloads ReadOnly Property Aggregate As AggregateClause
            Get
                ' The clause is bound to this entity, and its column properties register aggregate
                ' parameters on this entity's Query.
                If Me._aggregateClause Is Nothing Then
                    Me._aggregateClause = New AggregateClause(Me)
                End If
    
                Return Me._aggregateClause
            End Get		
        End Property
        
    #End Region	    

    #Region "Query Object - Busca Avançada"
    Protected Overrides Function GetInsertCommand() As Command
        ' Builds a parameterised INSERT from the same six parameters CreateParameters appends, so
        ' the column list and the placeholder list always have the same length and order.
        Dim cmd As Command = New Command 
        Dim colunas As StringBuilder = new StringBuilder() 
        Dim values As StringBuilder = new StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText 
        
        Me.CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            colunas.Append("[")
            ' The column name is the parameter name without its "@" prefix. For example,
            ' "@Desc_cger" becomes "[Desc_cger]".
            colunas.Append(p.Name.Replace("@", ""))
            colunas.Append("],")

            values.Append("?,")
        Next
        
        ' ToString(0, Length - 1) drops the trailing comma from both lists. The lists are never
        ' empty because CreateParameters always appends six parameters. The result is INSERT INTO
        ' [HistoricoPadrao]
        ' ([Codigo_cger],[Desc_cger],[Anexos_Cger],[UsrCad_cger],[DataCad_cger],[Tipo_cger])
        ' VALUES (?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
            Me.QuerySource,
            colunas.ToString(0, colunas.Length - 1),
            values.ToString(0, values.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command 
        Dim cmd As Command = new Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The UPDATE gets all six parameters. The SQL text comes from the base GetSQLUpdate, which
        ' builds it from this parameter collection.
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)    
       
        Return cmd
    End Function
    
    Protected Overrides Function GetDeleteCommand() As Command
        ' updateCmd is declared here, and the command text is built directly on cmd.CommandText.
        Dim updateCmd As New StringBuilder()
        
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        
    
        ' A DELETE needs only the key, so just the Codigo_cger parameter is appended.
        cmd.Parameters.Append(_HistoricoPadrao.Parameters.Codigo_cger)
        ' The declaration text for the key parameter is generated first. The DELETE statement
        ' below is appended to it, so the command holds the declaration followed by the DELETE.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
 
        With cmd
        .CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        End With
	
        Return cmd
    End Function
	
	
    ''' <summary>
    ''' Appends the six column parameters in a fixed order: key, description, attachments, user,
    ''' date, type. GetInsertCommand builds its column and placeholder lists in this same order, so
    ''' the order has to stay aligned with those lists.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
    cmd.Parameters.Append(_HistoricoPadrao.Parameters.Codigo_cger)
    cmd.Parameters.Append(_HistoricoPadrao.Parameters.Desc_cger)
    cmd.Parameters.Append(_HistoricoPadrao.Parameters.Anexos_Cger)
    cmd.Parameters.Append(_HistoricoPadrao.Parameters.UsrCad_cger)
    cmd.Parameters.Append(_HistoricoPadrao.Parameters.DataCad_cger)
    cmd.Parameters.Append(_HistoricoPadrao.Parameters.Tipo_cger)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Codigo_cger is the only key column. GetWherePrimaryKey is called in LoadByPrimaryKey and
        ' GetDeleteCommand, and both build their key conditions from this single column.
        Return New String() {"Codigo_cger"}
    End Function

    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' An index at or past RowCount moves RowCount - 1 times from the first row, which leaves
        ' the cursor on the last row. Zero or negative indexes land on the first row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            ' An index inside the range rewinds and then moves forward Index times, so the cursor
            ' lands on that zero-based row. For example, Index 2 with five rows runs the loop for
            ' i = 0 and 1, which leaves the cursor on the third row.
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub
    
    #End Region	

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is registered with the Query once, when it is created, so later calls
            ' return the same registered instance.
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Runs the required-field check and rethrows any exception it raises. Insert, Alter and AddNew
    ''' all call this first, so an invalid info object stops them before any row is touched.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistoricoPadraoInfo As HistoricoPadraoInfo)
    
        Try
            ValidaDadosNotNull(objHistoricoPadraoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub
     
    Private Sub ValidaDELETE(ByVal Codigo_cger As String)
    
    End Sub


    Private Sub ValidaDadosNotNull(ByVal objHistoricoPadraoInfo As HistoricoPadraoInfo)
        ' Collects the name of every missing required field into one comma-terminated string, so a
        ' single exception reports all of them. For example, a missing key and a missing user give
        ' "Codigo_cger,UsrCad_cger,".
        Dim str As String = ""
        
        Try
            If objHistoricoPadraoInfo.Codigo_cger Is Nothing Then
                str += "Codigo_cger,"
            End If
            If objHistoricoPadraoInfo.UsrCad_cger Is Nothing Then
                str += "UsrCad_cger,"
            End If
            If objHistoricoPadraoInfo.DataCad_cger = "#12:00:00 AM#" Then
                str += "DataCad_cger,"
            End If

            ' The exception is thrown only if at least one name was collected. Otherwise
            ' validation passes silently.
            If str <> "" Then
                Throw New ExceptionValoresInvalidos("", str)
            End If

        Catch ex As exception
            Throw
        End Try
        
    End Sub

    Public Overloads Sub AddNew(ByVal objHistoricoPadraoInfo As HistoricoPadraoInfo)
 
        Try
            ValidaDados(objHistoricoPadraoInfo)

            ' This works like an upsert on the rows already loaded. If a row with the same key is
            ' found, the view stays on it and that row is overwritten. Only when the search ends
            ' at EOF is a new row added.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objHistoricoPadraoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If

		    ' The key is copied first, so the row carries the key before the other columns are
		    ' set.
		    Me.Codigo_cger = objHistoricoPadraoInfo.Codigo_cger
		    
            ' Desc_cger and Anexos_Cger keep the info object's null state: a null there becomes
            ' SetColumnNull here, not an assigned value. The other columns are assigned directly.
            If objHistoricoPadraoInfo.IsColumnNull(objHistoricoPadraoInfo.ColumnNames.Desc_cger) Then
            MyBase.SetColumnNull(objHistoricoPadraoInfo.ColumnNames.Desc_cger)
            Else 
            Me.Desc_cger = objHistoricoPadraoInfo.Desc_cger
            End If		    
		    
            If objHistoricoPadraoInfo.IsColumnNull(objHistoricoPadraoInfo.ColumnNames.Anexos_Cger) Then
            MyBase.SetColumnNull(objHistoricoPadraoInfo.ColumnNames.Anexos_Cger)
            Else 
            Me.Anexos_Cger = objHistoricoPadraoInfo.Anexos_Cger
            End If		    
		    Me.UsrCad_cger = objHistoricoPadraoInfo.UsrCad_cger
		    
		    Me.DataCad_cger = objHistoricoPadraoInfo.DataCad_cger
		    
		    Me.Tipo_cger = objHistoricoPadraoInfo.Tipo_cger
		    
       Catch ex As exception
            Throw
        End Try

    End Sub
    
    Public Sub Insert(ByVal objHistoricoPadraoInfo As HistoricoPadraoInfo)
       
        Try
            ' Validation runs before the base insert, so a failing check leaves the database
            ' untouched.
            ValidaDados(objHistoricoPadraoInfo)
        
            MyBase.Insert(objHistoricoPadraoInfo)

        Catch ex As exception
            Throw
        End Try
        
    End Sub
    
    Public Sub Alter(ByVal objHistoricoPadraoInfo As HistoricoPadraoInfo)
       
        Try
            ' Alter runs the same validation as Insert before handing the info object to the base
            ' Alter.
            ValidaDados(objHistoricoPadraoInfo)
        
            MyBase.Alter(objHistoricoPadraoInfo)

        Catch ex As exception
            Throw
        End Try
        
    End Sub
    
    Public Sub Delete(ByVal Codigo_cger As String)
    
        Try
            ' Builds an info object holding only the key and passes it to the other Delete
            ' overload, which does the actual removal.
            ValidaDELETE(Codigo_cger)
            
            Dim objHistoricoPadraoInfo As New HistoricoPadraoInfo
            objHistoricoPadraoInfo.Codigo_cger = Codigo_cger

            Delete(objHistoricoPadraoInfo)

        Catch ex As exception
            Throw
        End Try

    End Sub
    
    Public Sub Delete(ByVal objHistoricoPadraoInfo as HistoricoPadraoInfo)
        Dim objHistoricoPadrao As New HistoricoPadrao
        
        Try
            ValidaDELETE(objHistoricoPadraoInfo.Codigo_cger)
                     
            ' The base Delete runs first. The code after it only keeps the rows already loaded in
            ' step with that delete.
            MyBase.Delete(objHistoricoPadraoInfo)
            If MyBase.RowCount <> 0 Then
                ' The current position and filter are saved, because FindByPrimaryKey moves the
                ' cursor and RestaurarPosicaoFiltro must put it back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh info object with only the key is used for the lookup, so
                ' FindByPrimaryKey searches by key alone.
                Dim objHistoricoPadraoInfo2 As New HistoricoPadraoInfo
                objHistoricoPadraoInfo2.Codigo_cger = objHistoricoPadraoInfo.Codigo_cger
                MyBase.FindByPrimaryKey(objHistoricoPadraoInfo2)
            
                If Not Me.DefaultView.EOF Then
                    ' If the deleted key is among the loaded rows, that row is removed from the
                    ' view. AcceptChanges on the current record then commits the removal to the
                    ' loaded data.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent) 
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                
                ' Restores the saved position and filter whether or not a matching loaded row was
                ' found.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As exception
            Throw
        End Try
           
    End Sub
    
    Public Function GetInfoData() As HistoricoPadraoInfo

        Dim objHistoricoPadraoInfo As New HistoricoPadraoInfo
        
        ' If the view has no current row (BOF or EOF), the returned object keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

		    ' Desc_cger and Anexos_Cger are copied only when they are not null, so the info object
		    ' keeps its own default for a null column. The remaining columns are copied
		    ' unconditionally.
		    objHistoricoPadraoInfo.Codigo_cger = Me.Codigo_cger
            If Not MyBase.IsColumnNull("Desc_cger") Then
            objHistoricoPadraoInfo.Desc_cger = Me.Desc_cger
		    
            End If
            If Not MyBase.IsColumnNull("Anexos_Cger") Then
            objHistoricoPadraoInfo.Anexos_Cger = Me.Anexos_Cger
		    
            End If
		    objHistoricoPadraoInfo.UsrCad_cger = Me.UsrCad_cger
		    
		    objHistoricoPadraoInfo.DataCad_cger = Me.DataCad_cger
		    
		    objHistoricoPadraoInfo.Tipo_cger = Me.Tipo_cger
			    
        End If
        
        Return objHistoricoPadraoInfo
        
    End Function

    #Region "Parameters" 
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access, so each use creates a new ADO
    ''' parameter with its name, SQL type and size. The declared sizes are 30 for the key, 300 for
    ''' the description and 8 for the user; the TinyInt and DateTime parameters pass 0.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        Public Shared ReadOnly Property Codigo_cger As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_cger", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_cger As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_cger", System.Data.SqlDbType.VarChar, 300)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Cger As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Cger", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_cger As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cger", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_cger As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cger", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_cger As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cger", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
    #End Region	

    #Region "WhereClause" 	

    ''' <summary>
    ''' Caches one where parameter per column. The first access to a column creates the parameter
    ''' through the tear-off and registers it on the entity's Query. Later accesses return the
    ''' cached one, so a column is added only once until WhereClauseReset runs.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' The tear-off is created once per clause and reused.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Clears all six caches and flushes the Query's where parameters. After this, the next
        ''' column access creates and registers a new parameter.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Codigo_cger_W = Nothing
            Me._Desc_cger_W = Nothing
            Me._Anexos_Cger_W = Nothing
            Me._UsrCad_cger_W = Nothing
            Me._DataCad_cger_W = Nothing
            Me._Tipo_cger_W = Nothing

            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _Codigo_cger_W As WhereParameter = Nothing
        Public ReadOnly Property Codigo_cger() As WhereParameter 
            Get
                If _Codigo_cger_W Is Nothing Then
                    _Codigo_cger_W = TearOff.Codigo_cger
                End If
                Return _Codigo_cger_W
            End Get
        End Property

        Private _Desc_cger_W As WhereParameter = Nothing
        Public ReadOnly Property Desc_cger() As WhereParameter 
            Get
                If _Desc_cger_W Is Nothing Then
                    _Desc_cger_W = TearOff.Desc_cger
                End If
                Return _Desc_cger_W
            End Get
        End Property

        Private _Anexos_Cger_W As WhereParameter = Nothing
        Public ReadOnly Property Anexos_Cger() As WhereParameter 
            Get
                If _Anexos_Cger_W Is Nothing Then
                    _Anexos_Cger_W = TearOff.Anexos_Cger
                End If
                Return _Anexos_Cger_W
            End Get
        End Property

        Private _UsrCad_cger_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCad_cger() As WhereParameter 
            Get
                If _UsrCad_cger_W Is Nothing Then
                    _UsrCad_cger_W = TearOff.UsrCad_cger
                End If
                Return _UsrCad_cger_W
            End Get
        End Property

        Private _DataCad_cger_W As WhereParameter = Nothing
        Public ReadOnly Property DataCad_cger() As WhereParameter 
            Get
                If _DataCad_cger_W Is Nothing Then
                    _DataCad_cger_W = TearOff.DataCad_cger
                End If
                Return _DataCad_cger_W
            End Get
        End Property

        Private _Tipo_cger_W As WhereParameter = Nothing
        Public ReadOnly Property Tipo_cger() As WhereParameter 
            Get
                If _Tipo_cger_W Is Nothing Then
                    _Tipo_cger_W = TearOff.Tipo_cger
                End If
                Return _Tipo_cger_W
            End Get
        End Property

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
    
            Public ReadOnly Property Codigo_cger() As WhereParameter
                Get
                    ' Every read of a tear-off property creates a new Equal where parameter and
                    ' adds it to the Query. Reading the same property twice therefore registers
                    ' two parameters, which is why the WhereClause properties cache the first one.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger, WhereParameter.Operand.Equal)
                    ' The parameter is registered under the entity's QuerySource, so it is tied to
                    ' the HistoricoPadrao table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_cger, Parameters.Desc_cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cger, Parameters.DataCad_cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cger, Parameters.Tipo_cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Each column property caches the AggregateParameter from
    ''' its first access, and AggregateClauseReset clears those caches and flushes the Query's
    ''' aggregate parameters.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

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

        Public Sub AggregateClauseReset()

            Me._Codigo_cger_W = Nothing
            Me._Desc_cger_W = Nothing
            Me._Anexos_Cger_W = Nothing
            Me._UsrCad_cger_W = Nothing
            Me._DataCad_cger_W = Nothing
            Me._Tipo_cger_W = Nothing

            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _Codigo_cger_W As AggregateParameter = Nothing
        Public ReadOnly Property Codigo_cger() As AggregateParameter 
            Get
                If _Codigo_cger_W Is Nothing Then
                    _Codigo_cger_W = TearOff.Codigo_cger
                End If
                Return _Codigo_cger_W
            End Get
        End Property

        Private _Desc_cger_W As AggregateParameter = Nothing
        Public ReadOnly Property Desc_cger() As AggregateParameter 
            Get
                If _Desc_cger_W Is Nothing Then
                    _Desc_cger_W = TearOff.Desc_cger
                End If
                Return _Desc_cger_W
            End Get
        End Property

        Private _Anexos_Cger_W As AggregateParameter = Nothing
        Public ReadOnly Property Anexos_Cger() As AggregateParameter 
            Get
                If _Anexos_Cger_W Is Nothing Then
                    _Anexos_Cger_W = TearOff.Anexos_Cger
                End If
                Return _Anexos_Cger_W
            End Get
        End Property

        Private _UsrCad_cger_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_cger() As AggregateParameter 
            Get
                If _UsrCad_cger_W Is Nothing Then
                    _UsrCad_cger_W = TearOff.UsrCad_cger
                End If
                Return _UsrCad_cger_W
            End Get
        End Property

        Private _DataCad_cger_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_cger() As AggregateParameter 
            Get
                If _DataCad_cger_W Is Nothing Then
                    _DataCad_cger_W = TearOff.DataCad_cger
                End If
                Return _DataCad_cger_W
            End Get
        End Property

        Private _Tipo_cger_W As AggregateParameter = Nothing
        Public ReadOnly Property Tipo_cger() As AggregateParameter 
            Get
                If _Tipo_cger_W Is Nothing Then
                    _Tipo_cger_W = TearOff.Tipo_cger
                End If
                Return _Tipo_cger_W
            End Get
        End Property

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
    
            Public ReadOnly Property Codigo_cger() As AggregateParameter
                Get
                    ' Each read creates a new aggregate parameter and adds it to the Query, with
                    ' no table name and no operand. The caching in AggregateClause keeps a column
                    ' from being added twice.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_cger() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_cger, Parameters.Desc_cger)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Cger() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cger() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cger() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cger, Parameters.DataCad_cger)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cger() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cger, Parameters.Tipo_cger)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
    End Class
#End Region	

#Region "Join Methods"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. It lets callers add join conditions by column
    ''' and choose which columns of the joined table appear in the result.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
             ' Result columns are stored on the wrapped JoinParameter, not on this wrapper, so
             ' they stay in place when the wrapper is recreated.
             Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
             Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the wrapped JoinConditions dictionary and all six cached conditions together. The
        ''' caches would otherwise keep returning conditions that are no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions() 
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_cger_J = Nothing
            Me._Desc_cger_J = Nothing
            Me._Anexos_Cger_J = Nothing
            Me._UsrCad_cger_J = Nothing
            Me._DataCad_cger_J = Nothing
            Me._Tipo_cger_J = Nothing
        End Sub

        ''' <summary>
        ''' The condition is created with the given operand, Equal by default.
        ''' </summary>
        Public Function AddJoinCondition( ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
                ' The key is the bare column name when no source clause is given. Otherwise it is
                ' the source alias and the column, each in brackets. For example, alias "H" with
                ' parameter "@Codigo_cger" gives "[H].[Codigo_cger]".
                Dim joinCondition As JoinCondition, key As String

                If FromJoinClause Is Nothing Then
                    key = ColumnParameter.Name.Replace("@", "")
                Else
                    key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
                End If 

                ' An existing condition with the same key is returned unchanged, so Operand only
                ' takes effect the first time a key is added.
                If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                    joinCondition = Me._joinparameter.JoinConditions.Item(key)
                Else
                    ' A condition added here passes Nothing where the tear-off conditions pass
                    ' "HistoricoPadrao".
                    joinCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                    Me._joinparameter.AddJoinCondition(joinCondition)
                End If
            Return joinCondition
        End Function

        Private _Codigo_cger_J As JoinCondition = Nothing
        ''' <summary>
        ''' Caches the condition from the tear-off. The tear-off itself also reuses any condition
        ''' already stored under the column name, so a column never gets two conditions.
        ''' </summary>
        Public ReadOnly Property Codigo_cger() As JoinCondition 
            Get
                If _Codigo_cger_J Is Nothing Then
                    _Codigo_cger_J = TearOff.Codigo_cger
                End If
                Return _Codigo_cger_J
            End Get
        End Property

        Private _Desc_cger_J As JoinCondition = Nothing
        Public ReadOnly Property Desc_cger() As JoinCondition 
            Get
                If _Desc_cger_J Is Nothing Then
                    _Desc_cger_J = TearOff.Desc_cger
                End If
                Return _Desc_cger_J
            End Get
        End Property

        Private _Anexos_Cger_J As JoinCondition = Nothing
        Public ReadOnly Property Anexos_Cger() As JoinCondition 
            Get
                If _Anexos_Cger_J Is Nothing Then
                    _Anexos_Cger_J = TearOff.Anexos_Cger
                End If
                Return _Anexos_Cger_J
            End Get
        End Property

        Private _UsrCad_cger_J As JoinCondition = Nothing
        Public ReadOnly Property UsrCad_cger() As JoinCondition 
            Get
                If _UsrCad_cger_J Is Nothing Then
                    _UsrCad_cger_J = TearOff.UsrCad_cger
                End If
                Return _UsrCad_cger_J
            End Get
        End Property

        Private _DataCad_cger_J As JoinCondition = Nothing
        Public ReadOnly Property DataCad_cger() As JoinCondition 
            Get
                If _DataCad_cger_J Is Nothing Then
                    _DataCad_cger_J = TearOff.DataCad_cger
                End If
                Return _DataCad_cger_J
            End Get
        End Property

        Private _Tipo_cger_J As JoinCondition = Nothing
        Public ReadOnly Property Tipo_cger() As JoinCondition 
            Get
                If _Tipo_cger_J Is Nothing Then
                    _Tipo_cger_J = TearOff.Tipo_cger
                End If
                Return _Tipo_cger_J
            End Get
        End Property

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
    
            ''' <summary>
            ''' Looks the column name up in JoinConditions and returns the stored condition if one
            ''' exists. Otherwise it creates an Equal condition tied to "HistoricoPadrao", adds it,
            ''' and returns it, so repeated reads do not create duplicates.
            ''' </summary>
            Public ReadOnly Property Codigo_cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_cger) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Codigo_cger)
                    Else
                        where = New JoinCondition(ColumnNames.Codigo_cger, Parameters.Codigo_cger, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_cger) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Desc_cger)
                    Else
                        where = New JoinCondition(ColumnNames.Desc_cger, Parameters.Desc_cger, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Cger) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Anexos_Cger)
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cger) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_cger)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cger) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_cger)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_cger, Parameters.DataCad_cger, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_cger) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Tipo_cger)
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_cger, Parameters.Tipo_cger, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPadrao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' A join list whose indexer wraps a stored JoinParameter in a JoinClause. This proxy is the
    ''' instance the Joins property registers with the Query.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list. Otherwise it returns a new
        ''' JoinClause on every call, so that wrapper's cached conditions do not carry over between
        ''' calls, while the conditions in the shared JoinParameter do.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
