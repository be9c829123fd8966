' Maps the ConfigEnvioAutoIRPFObra table onto SqlClientEntity. Typed properties read and write
' columns of the current row, and the s_ properties give the same columns as strings, with an
' empty string standing for NULL. Insert, update and delete commands are built from the Parameters
' factories, and CreateParameters fixes the single column order that the insert column list and
' its positional ? placeholders share. The Where, Aggregate and Joins properties hand out lazily
' created builders that register parameters on the base Query. Each builder caches what it
' registered, so repeated access adds nothing more until the matching reset. The primary key is
' Empresa_ceaio, Num_ceaio and Obra_ceaio.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices


Imports Talledex.UAU.DAL

Imports UAUADODB


Partial Public MustInherit Class _ConfigEnvioAutoIRPFObra
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Every typed and s_ property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New() 
        ' QuerySource holds the table name. The generated SELECT, INSERT and DELETE text embeds
        ' it, and the where builder passes it to Query.AddWhereParemeter.
        Me.QuerySource = "ConfigEnvioAutoIRPFObra"
    End Sub

	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

    ''' <summary>
    ''' Loads every row of the table, passing Nothing as the parameter list, and returns the result
    ''' of LoadFromSql.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
    	
        ' Here the table name is concatenated without brackets, while the other statements wrap it
        ' in [ ].
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    	
    End Function

    ''' <summary>
    ''' Loads the row with the given composite key. The three parameters are added in the order
    ''' Obra, Empresa, Num, and the text CriaDeclaracaoParametros returns for them is placed before
    ''' the SELECT.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(Empresa_ceaio As Int16, Num_ceaio As Int32, Obra_ceaio As String) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim _WhereString As String = ""

        parameters.Add(_ConfigEnvioAutoIRPFObra.Parameters.Obra_ceaio, Obra_ceaio)        
        parameters.Add(_ConfigEnvioAutoIRPFObra.Parameters.Empresa_ceaio, Empresa_ceaio)        
        parameters.Add(_ConfigEnvioAutoIRPFObra.Parameters.Num_ceaio, Num_ceaio)
        
        Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' _WhereString is still empty at this point, so strSQL ends with "WHERE ". The key
        ' condition from GetWherePrimaryKey is appended only in the LoadFromSql call.
        strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString
        ' Utiliza metodo para montar a cláusula Where
        _WhereString = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSQL + _WhereString, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    	
    End Function

    Private _ConfigEnvioAutoIRPFObraColumnNames As ConfigEnvioAutoIRPFObraColumnNames
    ''' <summary>
    ''' Created on the first call and reused afterwards. It gives COM callers the same column names
    ''' that ColumnNames offers as constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigEnvioAutoIRPFObraColumnNames
        If _ConfigEnvioAutoIRPFObraColumnNames Is Nothing Then
            _ConfigEnvioAutoIRPFObraColumnNames = New ConfigEnvioAutoIRPFObraColumnNames()
        End If
        Return _ConfigEnvioAutoIRPFObraColumnNames
    End Function

    ''' <summary>
    ''' Typed accessors work on the current row. GetField receives this column's MyFields slot and
    ''' its name, and the Get or Set helper for the column's type converts the value.
    ''' </summary>
    Public Overridable Property Obra_ceaio As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_ceaio, ColumnNames.Obra_ceaio))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_ceaio, ColumnNames.Obra_ceaio), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 column, matching its SmallInt parameter. The three key columns use the short, integer
    ''' and string helpers respectively.
    ''' </summary>
    Public Overridable Property Empresa_ceaio As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ceaio, ColumnNames.Empresa_ceaio))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_ceaio, ColumnNames.Empresa_ceaio), Value)
        End Set
    End Property

    Public Overridable Property Num_ceaio As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_ceaio, ColumnNames.Num_ceaio))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_ceaio, ColumnNames.Num_ceaio), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_ceaio As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ceaio, ColumnNames.UsrCad_ceaio))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_ceaio, ColumnNames.UsrCad_ceaio), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. ValidaDadosNotNull treats its midnight value as missing before any Insert,
    ''' Alter or AddNew.
    ''' </summary>
    Public Overridable Property DataCad_ceaio As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ceaio, ColumnNames.DataCad_ceaio))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ceaio, ColumnNames.DataCad_ceaio), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column whose parameter is VarChar of size 4. It is the only column that AddNew and
    ''' GetInfoData check for NULL before copying.
    ''' </summary>
    Public Overridable Property UltimoAnoEnviado_ceaio As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UltimoAnoEnviado_ceaio, ColumnNames.UltimoAnoEnviado_ceaio))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UltimoAnoEnviado_ceaio, ColumnNames.UltimoAnoEnviado_ceaio), Value)
        End Set
    End Property




    ''' <summary>
    ''' String view of Obra_ceaio. A NULL column reads as String.Empty, and assigning String.Empty
    ''' writes NULL rather than an empty value. Any other text goes through SetStringAsString and
    ''' then through the typed property.
    ''' </summary>
    Public Overridable Property s_Obra_ceaio As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_ceaio) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ceaio, ColumnNames.Obra_ceaio))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_ceaio) ' Grava NULL na tabela.	
            Else
                Me.Obra_ceaio = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: s_Empresa_ceaio = "12" passes through SetShortAsString and stores 12 via
    ''' Empresa_ceaio. s_Empresa_ceaio = "" sets the column NULL, and reading it back yields
    ''' String.Empty.
    ''' </summary>
    Public Overridable Property s_Empresa_ceaio As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_ceaio) Then	
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ceaio, ColumnNames.Empresa_ceaio))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_ceaio) ' Grava NULL na tabela.	
            Else
                Me.Empresa_ceaio = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the Int32 key column, converted by the integer AsString helpers.
    ''' </summary>
    Public Overridable Property s_Num_ceaio As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_ceaio) Then	
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ceaio, ColumnNames.Num_ceaio))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_ceaio) ' Grava NULL na tabela.	
            Else
                Me.Num_ceaio = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_ceaio As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_ceaio) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ceaio, ColumnNames.UsrCad_ceaio))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_ceaio) ' Grava NULL na tabela.	
            Else
                Me.UsrCad_ceaio = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is converted both ways by the DateTime AsString helpers. An empty string still
    ''' maps to NULL instead of being parsed.
    ''' </summary>
    Public Overridable Property s_DataCad_ceaio As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_ceaio) Then	
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ceaio, ColumnNames.DataCad_ceaio))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_ceaio) ' Grava NULL na tabela.	
            Else
                Me.DataCad_ceaio = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL and a stored empty string both read as String.Empty here, so only IsColumnNull tells
    ''' them apart.
    ''' </summary>
    Public Overridable Property s_UltimoAnoEnviado_ceaio As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UltimoAnoEnviado_ceaio) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UltimoAnoEnviado_ceaio, ColumnNames.UltimoAnoEnviado_ceaio))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UltimoAnoEnviado_ceaio) ' Grava NULL na tabela.	
            Else
                Me.UltimoAnoEnviado_ceaio = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property




    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first access and kept in the field afterwards. Filters cached in it therefore
    ''' persist across queries until WhereClauseReset.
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
    ''' Same single lazy instance for aggregate parameters. AggregateClauseReset clears what it
    ''' cached.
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
    ''' Stays Nothing until Joins is first read, which also hands the new instance to the Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Builds a positional INSERT. Each parameter name minus its "@" becomes a bracketed column and
    ''' adds one ? placeholder. With the six parameters from CreateParameters the text is INSERT
    ''' INTO [ConfigEnvioAutoIRPFObra]
    ''' ([Obra_ceaio],[Empresa_ceaio],[Num_ceaio],[UsrCad_ceaio],[DataCad_ceaio],[UltimoAnoEnviado_ceaio])
    ''' VALUES (?,?,?,?,?,?). Columns and placeholders come from the same loop, so they stay in
    ''' step.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command    	
    
        Dim cmd As Command = New Command()
        Dim strFieldsDb As New StringBuilder()
        Dim strParams As New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)

        Dim p As Parameter
        
        For Each p In cmd.Parameters
            strFieldsDb.Append("[")
            strFieldsDb.Append(p.Name.Replace("@", ""))
            strFieldsDb.Append("],")

            strParams.Append("?,")
        Next
                
        ' ToString(0, Length - 1) drops the trailing comma and needs at least one parameter.
        ' CreateParameters always appends six, so neither builder is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strFieldsDb.ToString(0, strFieldsDb.Length - 1), strParams.ToString(0, strParams.Length - 1))

        Return cmd
    	
    End Function
    ''' <summary>
    ''' The SQL text comes from GetSQLUpdate, which receives the same six parameters in
    ''' CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
    
        Dim cmd As Command = New Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
                       
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    	
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended. The text CriaDeclaracaoParametros returns for
    ''' them comes first, followed by DELETE FROM [table] WHERE and the condition from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
    
        Dim strSQL As New StringBuilder
        ' Create the Command and the Parameter
        Dim cmd As Command = New Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        cmd.Parameters.Append(_ConfigEnvioAutoIRPFObra.Parameters.Obra_ceaio)
        cmd.Parameters.Append(_ConfigEnvioAutoIRPFObra.Parameters.Empresa_ceaio)
        cmd.Parameters.Append(_ConfigEnvioAutoIRPFObra.Parameters.Num_ceaio)
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += ("DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey())

        Return cmd
    	
    End Function

    ''' <summary>
    ''' Fixes the column order for the insert and update commands. Reordering these lines reorders
    ''' both the INSERT column list and the values bound to its ? placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_ConfigEnvioAutoIRPFObra.Parameters.Obra_ceaio)
        cmd.Parameters.Append(_ConfigEnvioAutoIRPFObra.Parameters.Empresa_ceaio)
        cmd.Parameters.Append(_ConfigEnvioAutoIRPFObra.Parameters.Num_ceaio)
        cmd.Parameters.Append(_ConfigEnvioAutoIRPFObra.Parameters.UsrCad_ceaio)
        cmd.Parameters.Append(_ConfigEnvioAutoIRPFObra.Parameters.DataCad_ceaio)
        cmd.Parameters.Append(_ConfigEnvioAutoIRPFObra.Parameters.UltimoAnoEnviado_ceaio)

    End Sub


    ''' <summary>
    ''' Retorna um array de string com os nomes das colunas que representam
    ''' a chave primária da tabela. Utilizado na localização das linhas quando
	''' da resolução de problemas de concorrência.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
    	
        Return New String() {ColumnNames.Empresa_ceaio, ColumnNames.Num_ceaio, ColumnNames.Obra_ceaio}
    	
    End Function

#Region "Helper Methods"
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount steps to the last row. With RowCount 3, Item(5) calls
        ' MoveNext twice.
        If Index >= Me.RowCount Then
            Me.Rewind()

            ' The loop runs RowCount - 1 times and reaches the last row. With RowCount 0, index 0
            ' already takes this branch, and the loop 0 To -2 does not run, so only Rewind
            ' happens.
            For count As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Return
        Else
            ' Zero and negative indexes both land on the first row.
            If Index <= 0 Then
                Me.Rewind()
                Return
            End If
        End If

        ' Otherwise the index is zero-based. With five rows, Item(2) rewinds and calls MoveNext
        ' twice, leaving the cursor on the third row.
        Me.Rewind()

        For count As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factories for the six column parameters. Names carry an "@" prefix, which GetInsertCommand
    ''' and AddJoinCondition strip to get column names. VarChar sizes are 5, 8 and 4, and the
    ''' fixed-size types pass 0. Each property calls CriaADODBAParameter on every access, and no
    ''' instance is cached in this class.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Obra_ceaio() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_ceaio", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_ceaio() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_ceaio", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_ceaio() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_ceaio", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ceaio() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_ceaio", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ceaio() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_ceaio", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UltimoAnoEnviado_ceaio() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UltimoAnoEnviado_ceaio", SqlDbType.VarChar, 4)
            End Get
        End Property

    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' Returns the same strings as the ColumnNames constants, but as instance properties.
    ''' ColumnNamesCOM hands out one shared instance per entity.
    ''' </summary>
    <ComClass()> _
    Public Class ConfigEnvioAutoIRPFObraColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property Obra_ceaio() As String
            Get
                Return "Obra_ceaio"
            End Get
        End Property

        Public ReadOnly Property Empresa_ceaio() As String
            Get
                Return "Empresa_ceaio"
            End Get
        End Property

        Public ReadOnly Property Num_ceaio() As String
            Get
                Return "Num_ceaio"
            End Get
        End Property

        Public ReadOnly Property UsrCad_ceaio() As String
            Get
                Return "UsrCad_ceaio"
            End Get
        End Property

        Public ReadOnly Property DataCad_ceaio() As String
            Get
                Return "DataCad_ceaio"
            End Get
        End Property

        Public ReadOnly Property UltimoAnoEnviado_ceaio() As String
            Get
                Return "UltimoAnoEnviado_ceaio"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constants used as column keys by the typed properties, by the IsColumnNull and SetColumnNull
    ''' calls, by the primary key list and by the where, aggregate and join builders.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Obra_ceaio As String = "Obra_ceaio"
        Public Const Empresa_ceaio As String = "Empresa_ceaio"
        Public Const Num_ceaio As String = "Num_ceaio"
        Public Const UsrCad_ceaio As String = "UsrCad_ceaio"
        Public Const DataCad_ceaio As String = "DataCad_ceaio"
        Public Const UltimoAnoEnviado_ceaio As String = "UltimoAnoEnviado_ceaio"
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Plain get/set holder with one Field per column. The entity's properties pass these values to
    ''' GetField.
    ''' </summary>
    Private Class MyFields

        Private _Obra_ceaio As Field
        Private _Empresa_ceaio As Field
        Private _Num_ceaio As Field
        Private _UsrCad_ceaio As Field
        Private _DataCad_ceaio As Field
        Private _UltimoAnoEnviado_ceaio As Field

        Public Property Obra_ceaio() As Field
            Get
                Return _Obra_ceaio
            End Get
            Set(ByVal Value As Field)
                _Obra_ceaio = Value
            End Set
        End Property

        Public Property Empresa_ceaio() As Field
            Get
                Return _Empresa_ceaio
            End Get
            Set(ByVal Value As Field)
                _Empresa_ceaio = Value
            End Set
        End Property

        Public Property Num_ceaio() As Field
            Get
                Return _Num_ceaio
            End Get
            Set(ByVal Value As Field)
                _Num_ceaio = Value
            End Set
        End Property

        Public Property UsrCad_ceaio() As Field
            Get
                Return _UsrCad_ceaio
            End Get
            Set(ByVal Value As Field)
                _UsrCad_ceaio = Value
            End Set
        End Property

        Public Property DataCad_ceaio() As Field
            Get
                Return _DataCad_ceaio
            End Get
            Set(ByVal Value As Field)
                _DataCad_ceaio = Value
            End Set
        End Property

        Public Property UltimoAnoEnviado_ceaio() As Field
            Get
                Return _UltimoAnoEnviado_ceaio
            End Get
            Set(ByVal Value As Field)
                _UltimoAnoEnviado_ceaio = Value
            End Set
        End Property

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Per-column equality filters on the entity's Query. Each property fetches its WhereParameter
    ''' from TearOff once, which registers it on the Query, and then returns the cached object.
    ''' Reading Where.Num_ceaio twice therefore adds one filter, not two.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffWhereParameter per clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Obra_ceaio() As WhereParameter
            Get
                If _Obra_ceaio_W Is Nothing Then
                    _Obra_ceaio_W = TearOff.Obra_ceaio
                End If
                Return _Obra_ceaio_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ceaio() As WhereParameter
            Get
                If _Empresa_ceaio_W Is Nothing Then
                    _Empresa_ceaio_W = TearOff.Empresa_ceaio
                End If
                Return _Empresa_ceaio_W
            End Get
        End Property

        Public ReadOnly Property Num_ceaio() As WhereParameter
            Get
                If _Num_ceaio_W Is Nothing Then
                    _Num_ceaio_W = TearOff.Num_ceaio
                End If
                Return _Num_ceaio_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ceaio() As WhereParameter
            Get
                If _UsrCad_ceaio_W Is Nothing Then
                    _UsrCad_ceaio_W = TearOff.UsrCad_ceaio
                End If
                Return _UsrCad_ceaio_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ceaio() As WhereParameter
            Get
                If _DataCad_ceaio_W Is Nothing Then
                    _DataCad_ceaio_W = TearOff.DataCad_ceaio
                End If
                Return _DataCad_ceaio_W
            End Get
        End Property

        Public ReadOnly Property UltimoAnoEnviado_ceaio() As WhereParameter
            Get
                If _UltimoAnoEnviado_ceaio_W Is Nothing Then
                    _UltimoAnoEnviado_ceaio_W = TearOff.UltimoAnoEnviado_ceaio
                End If
                Return _UltimoAnoEnviado_ceaio_W
            End Get
        End Property

        ''' <summary>
        ''' Clearing the cached fields and flushing the Query's where parameters belong together.
        ''' Without the flush, old filters stay registered. Without clearing the fields, the next
        ''' access would return an object that is no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Obra_ceaio_W = Nothing
            _Empresa_ceaio_W = Nothing
            _Num_ceaio_W = Nothing
            _UsrCad_ceaio_W = Nothing
            _DataCad_ceaio_W = Nothing
            _UltimoAnoEnviado_ceaio_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _Obra_ceaio_W As WhereParameter = Nothing
        Private _Empresa_ceaio_W As WhereParameter = Nothing
        Private _Num_ceaio_W As WhereParameter = Nothing
        Private _UsrCad_ceaio_W As WhereParameter = Nothing
        Private _DataCad_ceaio_W As WhereParameter = Nothing
        Private _UltimoAnoEnviado_ceaio_W As WhereParameter = Nothing

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter

    ''' <summary>
    ''' Uncached variant. Every property read builds a new Equal WhereParameter and adds it to the
    ''' Query under QuerySource, so reading the same property twice registers two filters on that
    ''' column.
    ''' </summary>
    <ComVisible(False)> _
    Public class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub
    

        Public ReadOnly Property Obra_ceaio() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.Obra_ceaio, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Empresa_ceaio() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.Empresa_ceaio, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Num_ceaio() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.Num_ceaio, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_ceaio() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.UsrCad_ceaio, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_ceaio() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.DataCad_ceaio, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UltimoAnoEnviado_ceaio() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UltimoAnoEnviado_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.UltimoAnoEnviado_ceaio, WhereParameter.Operand.Equal)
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
    ''' Same caching scheme as WhereClause, for aggregate parameters registered through
    ''' AddAggregateParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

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

    Public ReadOnly Property Obra_ceaio() As AggregateParameter
        Get
            If _Obra_ceaio_W Is Nothing Then
                _Obra_ceaio_W = TearOff.Obra_ceaio
            End If
            Return _Obra_ceaio_W
        End Get
    End Property

    Public ReadOnly Property Empresa_ceaio() As AggregateParameter
        Get
            If _Empresa_ceaio_W Is Nothing Then
                _Empresa_ceaio_W = TearOff.Empresa_ceaio
            End If
            Return _Empresa_ceaio_W
        End Get
    End Property

    Public ReadOnly Property Num_ceaio() As AggregateParameter
        Get
            If _Num_ceaio_W Is Nothing Then
                _Num_ceaio_W = TearOff.Num_ceaio
            End If
            Return _Num_ceaio_W
        End Get
    End Property

    Public ReadOnly Property UsrCad_ceaio() As AggregateParameter
        Get
            If _UsrCad_ceaio_W Is Nothing Then
                _UsrCad_ceaio_W = TearOff.UsrCad_ceaio
            End If
            Return _UsrCad_ceaio_W
        End Get
    End Property

    Public ReadOnly Property DataCad_ceaio() As AggregateParameter
        Get
            If _DataCad_ceaio_W Is Nothing Then
                _DataCad_ceaio_W = TearOff.DataCad_ceaio
            End If
            Return _DataCad_ceaio_W
        End Get
    End Property

    Public ReadOnly Property UltimoAnoEnviado_ceaio() As AggregateParameter
        Get
            If _UltimoAnoEnviado_ceaio_W Is Nothing Then
                _UltimoAnoEnviado_ceaio_W = TearOff.UltimoAnoEnviado_ceaio
            End If
            Return _UltimoAnoEnviado_ceaio_W
        End Get
    End Property

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query, so later reads
        ''' register fresh ones.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Obra_ceaio_W = Nothing
        _Empresa_ceaio_W = Nothing
        _Num_ceaio_W = Nothing
        _UsrCad_ceaio_W = Nothing
        _DataCad_ceaio_W = Nothing
        _UltimoAnoEnviado_ceaio_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
    Private _Obra_ceaio_W As AggregateParameter = Nothing
    Private _Empresa_ceaio_W As AggregateParameter = Nothing
    Private _Num_ceaio_W As AggregateParameter = Nothing
    Private _UsrCad_ceaio_W As AggregateParameter = Nothing
    Private _DataCad_ceaio_W As AggregateParameter = Nothing
    Private _UltimoAnoEnviado_ceaio_W As AggregateParameter = Nothing

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter

    ''' <summary>
    ''' Each read creates a new AggregateParameter and registers it. Unlike the where variant, no
    ''' operand or table name is passed.
    ''' </summary>
    <ComVisible(False)> _
    Public class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
		
        Public ReadOnly Property Obra_ceaio() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.Obra_ceaio)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Empresa_ceaio() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.Empresa_ceaio)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Num_ceaio() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.Num_ceaio)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_ceaio() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.UsrCad_ceaio)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_ceaio() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.DataCad_ceaio)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UltimoAnoEnviado_ceaio() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UltimoAnoEnviado_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.UltimoAnoEnviado_ceaio)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            Private _clause as AggregateClause
        End Class

    End Class
#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins and exposes its conditions per column. Conditions
    ''' live in the JoinParameter's JoinConditions, keyed by column text, so repeated requests for
    ''' the same key return the stored condition.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built from the JoinParameter rather than from this clause, so the tear-off and the
        ''' clause edit the same JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are managed entirely by the JoinParameter. This clause keeps no list of
        ''' its own.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As string )
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition list and the cached fields together, so no property keeps
        ''' returning a condition already removed from the list.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Obra_ceaio_J = Nothing
            _Empresa_ceaio_J = Nothing
            _Num_ceaio_J = Nothing
            _UsrCad_ceaio_J = Nothing
            _DataCad_ceaio_J = Nothing
            _UltimoAnoEnviado_ceaio_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim columnName As String
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim _condition As JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                _condition = _joinparameter.JoinConditions(columnName)
            Else
                ' The table argument is Nothing here, while the tear-off conditions pass
                ' "ConfigEnvioAutoIRPFObra".
                _condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(_condition)
            End If

            Return _condition
        End Function


        ''' <summary>
        ''' Cached per JoinClause instance. The Joins indexer builds a new JoinClause on each
        ''' lookup, so this cache only helps within one instance, but the dictionary check in
        ''' TearOff still returns the same condition.
        ''' </summary>
        Public ReadOnly Property Obra_ceaio() As JoinCondition
            Get
                If _Obra_ceaio_J Is Nothing Then
                    _Obra_ceaio_J = TearOff.Obra_ceaio
                End If
                Return _Obra_ceaio_J
            End Get
        End Property

        Public ReadOnly Property Empresa_ceaio() As JoinCondition
            Get
                If _Empresa_ceaio_J Is Nothing Then
                    _Empresa_ceaio_J = TearOff.Empresa_ceaio
                End If
                Return _Empresa_ceaio_J
            End Get
        End Property

        Public ReadOnly Property Num_ceaio() As JoinCondition
            Get
                If _Num_ceaio_J Is Nothing Then
                    _Num_ceaio_J = TearOff.Num_ceaio
                End If
                Return _Num_ceaio_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_ceaio() As JoinCondition
            Get
                If _UsrCad_ceaio_J Is Nothing Then
                    _UsrCad_ceaio_J = TearOff.UsrCad_ceaio
                End If
                Return _UsrCad_ceaio_J
            End Get
        End Property

        Public ReadOnly Property DataCad_ceaio() As JoinCondition
            Get
                If _DataCad_ceaio_J Is Nothing Then
                    _DataCad_ceaio_J = TearOff.DataCad_ceaio
                End If
                Return _DataCad_ceaio_J
            End Get
        End Property

        Public ReadOnly Property UltimoAnoEnviado_ceaio() As JoinCondition
            Get
                If _UltimoAnoEnviado_ceaio_J Is Nothing Then
                    _UltimoAnoEnviado_ceaio_J = TearOff.UltimoAnoEnviado_ceaio
                End If
                Return _UltimoAnoEnviado_ceaio_J
            End Get
        End Property

    Private _Obra_ceaio_J As JoinCondition = Nothing
    Private _Empresa_ceaio_J As JoinCondition = Nothing
    Private _Num_ceaio_J As JoinCondition = Nothing
    Private _UsrCad_ceaio_J As JoinCondition = Nothing
    Private _DataCad_ceaio_J As JoinCondition = Nothing
    Private _UltimoAnoEnviado_ceaio_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    
    ''' <summary>
    ''' Creates conditions with the Equal operand and the table name "ConfigEnvioAutoIRPFObra",
    ''' keyed by bare column name, and adds one only when its key is absent. Repeated reads
    ''' therefore return the same condition.
    ''' </summary>
    <ComVisible(False)> _
    Public class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub

        Public ReadOnly Property Obra_ceaio() As JoinCondition
            Get
                Dim where As JoinCondition 
                ' A condition added earlier through AddJoinCondition with FromJoinClause Nothing
                ' uses the same bare key, so this property returns that condition instead of a new
                ' one.
                If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_ceaio) Then
                    where = _clause.JoinConditions(ColumnNames.Obra_ceaio)
                Else
                    where  = New JoinCondition(ColumnNames.Obra_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.Obra_ceaio, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEnvioAutoIRPFObra")
                    _clause.AddJoinCondition(where)
                End If
				
                Return where
            End Get
        End Property

        Public ReadOnly Property Empresa_ceaio() As JoinCondition
            Get
                Dim where As JoinCondition 
                If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ceaio) Then
                    where = _clause.JoinConditions(ColumnNames.Empresa_ceaio)
                Else
                    where  = New JoinCondition(ColumnNames.Empresa_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.Empresa_ceaio, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEnvioAutoIRPFObra")
                    _clause.AddJoinCondition(where)
                End If
				
                Return where
            End Get
        End Property

        Public ReadOnly Property Num_ceaio() As JoinCondition
            Get
                Dim where As JoinCondition 
                If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ceaio) Then
                    where = _clause.JoinConditions(ColumnNames.Num_ceaio)
                Else
                    where  = New JoinCondition(ColumnNames.Num_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.Num_ceaio, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEnvioAutoIRPFObra")
                    _clause.AddJoinCondition(where)
                End If
				
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_ceaio() As JoinCondition
            Get
                Dim where As JoinCondition 
                If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ceaio) Then
                    where = _clause.JoinConditions(ColumnNames.UsrCad_ceaio)
                Else
                    where  = New JoinCondition(ColumnNames.UsrCad_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.UsrCad_ceaio, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEnvioAutoIRPFObra")
                    _clause.AddJoinCondition(where)
                End If
				
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_ceaio() As JoinCondition
            Get
                Dim where As JoinCondition 
                If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ceaio) Then
                    where = _clause.JoinConditions(ColumnNames.DataCad_ceaio)
                Else
                    where  = New JoinCondition(ColumnNames.DataCad_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.DataCad_ceaio, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEnvioAutoIRPFObra")
                    _clause.AddJoinCondition(where)
                End If
				
                Return where
            End Get
        End Property

        Public ReadOnly Property UltimoAnoEnviado_ceaio() As JoinCondition
            Get
                Dim where As JoinCondition 
                If _clause.JoinConditions.ContainsKey(ColumnNames.UltimoAnoEnviado_ceaio) Then
                    where = _clause.JoinConditions(ColumnNames.UltimoAnoEnviado_ceaio)
                Else
                    where  = New JoinCondition(ColumnNames.UltimoAnoEnviado_ceaio, _ConfigEnvioAutoIRPFObra.Parameters.UltimoAnoEnviado_ceaio, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEnvioAutoIRPFObra")
                    _clause.AddJoinCondition(where)
                End If
				
                Return where
            End Get
        End Property


            Private _clause as JoinParameter
        End Class

    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Gives Nothing for an unknown alias. Otherwise it builds a new JoinClause around the
        ''' stored JoinParameter on every call.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
#End Region	

    ''' <summary>
    ''' Created once and passed to Query.SetJoins at that moment, so the Query and this property
    ''' refer to the same list.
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


    End Class
