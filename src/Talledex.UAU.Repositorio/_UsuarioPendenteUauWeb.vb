' Maps the UsuarioPendenteUauWeb table, with its four columns CodPes_upweb, Login_upweb,
' Senha_upweb and DataSolicCad_upweb, onto the SqlClientEntity base. Typed and string-valued
' properties read and write the current row through the base field helpers. Where, Aggregate and
' Joins are lazily built helpers that register their conditions on the base Query before a load
' runs. The ADO commands for insert, update and delete are built from one shared parameter list.
' The manual AddNew, Insert, Alter and Delete methods validate an info object and then keep the
' base recordset in step with the base persistence calls.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery 

Imports UAUADODB

Public MustInherit Class _UsuarioPendenteUauWeb
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' Every SQL text and where registration in this class takes the table name from
        ' QuerySource, so it must be set before any query helper or command is used.
        Me.QuerySource = "UsuarioPendenteUauWeb"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on this entity's columns and adds them to the owning entity's
    ''' Query, which the base uses when it loads.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first access and then reused for the life of this clause.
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
        ''' Every property read here builds a fresh WhereParameter and registers it again, so
        ''' reading Login_upweb twice adds two conditions on that column; the cached properties of
        ''' the outer clause avoid this.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        	
            Public ReadOnly Property CodPes_upweb() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Pairs the column name with its typed ADO parameter and starts with the Equal
                    ' operand, which the caller may change on the returned object before the query
                    ' runs.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodPes_upweb, Parameters.CodPes_upweb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Registered under QuerySource, so the condition is tied to this entity's
                    ' table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Login_upweb() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Login_upweb, Parameters.Login_upweb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Senha_upweb() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Senha_upweb, Parameters.Senha_upweb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataSolicCad_upweb() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataSolicCad_upweb, Parameters.DataSolicCad_upweb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
		
        ''' <summary>
        ''' Calls TearOff only on first access, so every later read returns the same WhereParameter
        ''' and the column is registered once.
        ''' </summary>
        Public ReadOnly Property CodPes_upweb() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CodPes_upweb_W Is Nothing Then
                    _CodPes_upweb_W = TearOff.CodPes_upweb
                End If
                Return _CodPes_upweb_W
            End Get
        End Property

        Public ReadOnly Property Login_upweb() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Login_upweb_W Is Nothing Then
                    _Login_upweb_W = TearOff.Login_upweb
                End If
                Return _Login_upweb_W
            End Get
        End Property

        Public ReadOnly Property Senha_upweb() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Senha_upweb_W Is Nothing Then
                    _Senha_upweb_W = TearOff.Senha_upweb
                End If
                Return _Senha_upweb_W
            End Get
        End Property

        Public ReadOnly Property DataSolicCad_upweb() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DataSolicCad_upweb_W Is Nothing Then
                    _DataSolicCad_upweb_W = TearOff.DataSolicCad_upweb
                End If
                Return _DataSolicCad_upweb_W
            End Get
        End Property

        ''' <summary>
        ''' Caches for the properties above; Nothing means the column has no registered condition
        ''' yet.
        ''' </summary>
        Private _CodPes_upweb_W As Talledex.UAU.DAL.WhereParameter  = Nothing
        Private _Login_upweb_W As Talledex.UAU.DAL.WhereParameter  = Nothing
        Private _Senha_upweb_W As Talledex.UAU.DAL.WhereParameter  = Nothing
        Private _DataSolicCad_upweb_W As Talledex.UAU.DAL.WhereParameter  = Nothing

        ''' <summary>
        ''' Clears the caches and the Query's where list together; if only the Query were flushed,
        ''' the cached properties would keep returning their old objects without registering them
        ''' again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodPes_upweb_W = Nothing
            _Login_upweb_W = Nothing
            _Senha_upweb_W = Nothing
            _DataSolicCad_upweb_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created lazily and bound to this instance's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
	
    Private _whereClause As WhereClause = Nothing 
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, but it registers AggregateParameter objects for aggregate
    ''' queries on this entity.
    ''' </summary>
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
		
            Public ReadOnly Property CodPes_upweb() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodPes_upweb, Parameters.CodPes_upweb)
                    ' Unlike where parameters, aggregates are added without passing QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Login_upweb() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Login_upweb, Parameters.Login_upweb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Senha_upweb() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Senha_upweb, Parameters.Senha_upweb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataSolicCad_upweb() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataSolicCad_upweb, Parameters.DataSolicCad_upweb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
		
        ''' <summary>
        ''' Cached on first read, like the where properties, so repeated reads do not add duplicate
        ''' aggregates.
        ''' </summary>
        Public ReadOnly Property CodPes_upweb() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _CodPes_upweb_W Is Nothing Then
                    _CodPes_upweb_W = TearOff.CodPes_upweb
                End If
                Return _CodPes_upweb_W
            End Get
        End Property

        Public ReadOnly Property Login_upweb() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Login_upweb_W Is Nothing Then
                    _Login_upweb_W = TearOff.Login_upweb
                End If
                Return _Login_upweb_W
            End Get
        End Property

        Public ReadOnly Property Senha_upweb() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Senha_upweb_W Is Nothing Then
                    _Senha_upweb_W = TearOff.Senha_upweb
                End If
                Return _Senha_upweb_W
            End Get
        End Property

        Public ReadOnly Property DataSolicCad_upweb() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DataSolicCad_upweb_W Is Nothing Then
                    _DataSolicCad_upweb_W = TearOff.DataSolicCad_upweb
                End If
                Return _DataSolicCad_upweb_W
            End Get
        End Property

        Private _CodPes_upweb_W As Talledex.UAU.DAL.AggregateParameter  = Nothing
        Private _Login_upweb_W As Talledex.UAU.DAL.AggregateParameter  = Nothing
        Private _Senha_upweb_W As Talledex.UAU.DAL.AggregateParameter  = Nothing
        Private _DataSolicCad_upweb_W As Talledex.UAU.DAL.AggregateParameter  = Nothing

        ''' <summary>
        ''' Clears the cached aggregates and the Query's aggregate list together, so the next read
        ''' registers them again.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _CodPes_upweb_W = Nothing
        _Login_upweb_W = Nothing
        _Senha_upweb_W = Nothing
        _DataSolicCad_upweb_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first use.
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

#Region "Parameters" 
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of returning a cached object,
    ''' so callers receive a value built from the name, type and size given here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class Parameters 
	
        Public Shared ReadOnly Property CodPes_upweb As UAUADODB.Parameter
            Get
                ' Integer and DateTime parameters pass size 0; only the VarChar ones give a width.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPes_upweb", SqlDbType.Int, 0)
            End Get
        End Property	
				
        Public Shared ReadOnly Property Login_upweb As UAUADODB.Parameter
            Get
                ' Width 30 matches the column's VarChar size used in commands and key lookups.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Login_upweb", SqlDbType.VarChar, 30)
            End Get
        End Property	
				
        Public Shared ReadOnly Property Senha_upweb As UAUADODB.Parameter
            Get
                ' VarChar width 15.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Senha_upweb", SqlDbType.VarChar, 15)
            End Get
        End Property	
				
        Public Shared ReadOnly Property DataSolicCad_upweb As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataSolicCad_upweb", SqlDbType.DateTime, 0)
            End Get
        End Property	
			
    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Column names as constants, used as field keys, where and aggregate columns, and primary key
    ''' fields.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class ColumnNames
        
        Public Const CodPes_upweb As String = "CodPes_upweb"
        Public Const Login_upweb As String = "Login_upweb"
        Public Const Senha_upweb As String = "Senha_upweb"
        Public Const DataSolicCad_upweb As String = "DataSolicCad_upweb"

    End Class
#End Region	

#Region "ColumnNamesCOM"
    ''' <summary>
    ''' Exposes the same constants as instance properties on a ComClass, since COM clients reach
    ''' members through instances.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public class UsuarioPendenteUauWebColumnNames

        Public ReadOnly Property CodPes_upweb As String
            Get
                 Return _UsuarioPendenteUauWeb.ColumnNames.CodPes_upweb
            End Get
        End Property			
			
        Public ReadOnly Property Login_upweb As String
            Get
                 Return _UsuarioPendenteUauWeb.ColumnNames.Login_upweb
            End Get
        End Property			
			
        Public ReadOnly Property Senha_upweb As String
            Get
                 Return _UsuarioPendenteUauWeb.ColumnNames.Senha_upweb
            End Get
        End Property			
			
        Public ReadOnly Property DataSolicCad_upweb As String
            Get
                 Return _UsuarioPendenteUauWeb.ColumnNames.DataSolicCad_upweb
            End Get
        End Property			
		End Class

#End Region	

#Region "Properties" 
    ''' <summary>
    ''' Each typed property resolves its ADO field through GetField, passing the MyFields slot and
    ''' the column name, then reads or writes the value in the current row.
    ''' </summary>
    Public Overridable Property CodPes_upweb As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_upweb, ColumnNames.CodPes_upweb))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_upweb, ColumnNames.CodPes_upweb), Value)
        End Set
    End Property

    Public Overridable Property Login_upweb As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Login_upweb, ColumnNames.Login_upweb))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Login_upweb, ColumnNames.Login_upweb), Value)
        End Set
    End Property

    Public Overridable Property Senha_upweb As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Senha_upweb, ColumnNames.Senha_upweb))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Senha_upweb, ColumnNames.Senha_upweb), Value)
        End Set
    End Property

    Public Overridable Property DataSolicCad_upweb As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataSolicCad_upweb, ColumnNames.DataSolicCad_upweb))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataSolicCad_upweb, ColumnNames.DataSolicCad_upweb), Value)
        End Set
    End Property


#End Region  

#Region "String Properties" 

    ''' <summary>
    ''' The string getter maps a NULL column to an empty string and otherwise asks the base to
    ''' format the typed value.
    ''' </summary>
    Public Overridable Property s_CodPes_upweb As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodPes_upweb) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_upweb, ColumnNames.CodPes_upweb))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string sets the column to NULL; any other text is converted by
            ' SetIntegerAsString and stored through the typed property, so "42" ends up stored as
            ' the integer 42.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodPes_upweb)
            Else
                Me.CodPes_upweb = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Login_upweb As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Login_upweb) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Login_upweb, ColumnNames.Login_upweb))
            End If
        End Get
        Set(ByVal Value As String)
            ' For string columns an empty value still means NULL, so there is no way to store an
            ' empty string through this property.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Login_upweb)
            Else
                Me.Login_upweb = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Senha_upweb As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Senha_upweb) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Senha_upweb, ColumnNames.Senha_upweb))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Senha_upweb)
            Else
                Me.Senha_upweb = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dates follow the same rule: a NULL column reads back as an empty string.
    ''' </summary>
    Public Overridable Property s_DataSolicCad_upweb As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataSolicCad_upweb) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataSolicCad_upweb, ColumnNames.DataSolicCad_upweb))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataSolicCad_upweb)
            Else
                ' Non-empty text is parsed by SetDateTimeAsString before it is assigned through
                ' the typed property.
                Me.DataSolicCad_upweb = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


#End Region  

#Region "Fields Collection"
    ''' <summary>
    ''' Holds one ADO Field slot per column, which GetField is given together with the column name.
    ''' </summary>
    Private class MyFields
        Public Property CodPes_upweb As UAUADODB.Field
        Public Property Login_upweb As UAUADODB.Field
        Public Property Senha_upweb As UAUADODB.Field
        Public Property DataSolicCad_upweb As UAUADODB.Field
    End Class

    ''' <summary>
    ''' One MyFields per entity instance, shared by every typed and string property.
    ''' </summary>
    Private fields As New MyFields

#End Region	

#Region "Data Persistence" 	
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters; the table name is concatenated without
    ''' brackets, unlike the other statements.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
       
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads at most the row matching the composite key given by GetPrimaryKeyFields, with the
    ''' parameters added in the same order, CodPes_upweb and then Login_upweb.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(CodPes_upweb As Integer, Login_upweb As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim wheres As String = ""
        
        ' The dictionary maps each ADO parameter to the value bound to it in the load.
        parameters.Add(_UsuarioPendenteUauWeb.Parameters.CodPes_upweb, CodPes_upweb)
        parameters.Add(_UsuarioPendenteUauWeb.Parameters.Login_upweb, Login_upweb)

        ' CriaDeclaracaoParametros builds a text prefix from the parameter dictionary, and the
        ' SELECT statement is appended after it.
        Dim sqlAccess As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wheres stays empty, so WHERE is followed directly by the key predicate from
        ' GetWherePrimaryKey.
        sqlAccess = sqlAccess & "SELECT * FROM [" & Me.QuerySource & "] WHERE " + wheres + Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlAccess, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The Static local belongs to this entity instance, so the first call creates the COM names
    ''' object and every later call on the same entity returns it.
    ''' </summary>
    Public Function ColumnNamesCOM() As UsuarioPendenteUauWebColumnNames
        Static myColumnNamesCOM As UsuarioPendenteUauWebColumnNames
	
		If myColumnNamesCOM Is Nothing then
            myColumnNamesCOM = New UsuarioPendenteUauWebColumnNames
        End If
		
		Return myColumnNamesCOM
	
    End Function

#End Region	

#Region "Query Source"

#Region "Insert Command" 
    ''' <summary>
    ''' Builds a text INSERT with one positional ? per parameter that CreateParameters appends, so
    ''' column order and value order both follow that method.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command
        Dim name, values As StringBuilder
        name = New StringBuilder()
        values = New StringBuilder()		

        cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' Each parameter name loses its @ and is bracketed as a column, so the four parameters
		' give [CodPes_upweb],[Login_upweb],[Senha_upweb],[DataSolicCad_upweb] and ?,?,?,?.
		For Each p As Parameter In cmd.Parameters
			name.Append("[")
            name.Append(p.Name.Replace("@", ""))
            name.Append("],")
            values.Append("?,")
		Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists; this relies on
        ' CreateParameters always appending at least one parameter, because an empty list would
        ' give a length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, name.ToString(0, name.Length - 1), values.ToString(0, values.Length - 1))
     
        Return cmd

    End Function
#End Region	

#Region "Update Command"
    ''' <summary>
    ''' Uses the same four parameters as insert and lets the base build the UPDATE text from them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
    	
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    	
    End Function	
#End Region	

#Region "Delete Command" 
    ''' <summary>
    ''' Only the two key parameters are appended, in the same order as GetPrimaryKeyFields, because
    ''' DELETE needs only the key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sqlAccess As StringBuilder = New StringBuilder()
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_UsuarioPendenteUauWeb.Parameters.CodPes_upweb)
        cmd.Parameters.Append(_UsuarioPendenteUauWeb.Parameters.Login_upweb)

		' The declaration prefix is built from the command's parameters, and the DELETE statement
		' is appended to it on the next line.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
		
    End Function
#End Region	

#Region "Parameters"
    ''' <summary>
    ''' The append order here sets the column and placeholder order of INSERT and the parameters
    ''' given to GetSQLUpdate, so reordering it changes both statements.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)

        	cmd.Parameters.Append(_UsuarioPendenteUauWeb.Parameters.CodPes_upweb)
        	cmd.Parameters.Append(_UsuarioPendenteUauWeb.Parameters.Login_upweb)
        	cmd.Parameters.Append(_UsuarioPendenteUauWeb.Parameters.Senha_upweb)
        	cmd.Parameters.Append(_UsuarioPendenteUauWeb.Parameters.DataSolicCad_upweb)

    End Sub
#End Region	

#End Region

#Region "PrimaryKey"

    ''' <summary>
    ''' The composite key is CodPes_upweb plus Login_upweb; LoadByPrimaryKey and the delete command
    ''' append their parameters in this order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.CodPes_upweb, ColumnNames.Login_upweb}
    End Function

#End Region


#Region "Find"

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index, clamping to the range: with 5 rows, Index 3
    ''' gives three MoveNext calls and lands on the fourth row, Index 9 lands on the fifth (last)
    ''' row, and Index 0 or any negative value stays on the first row.
    ''' </summary>
    Public Sub Item(Index As Integer)
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()

            ' The loop runs RowCount - 1 times, which ends on the last row; with RowCount 0 or 1
            ' it does not run at all.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Exit Sub
        End If
        If Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If

        MyBase.Rewind()
        Dim count As Integer = Index - 1

        ' Runs from 0 to Index - 1, which is exactly Index moves from the first row.
        For i As Integer = 0 To count
            MyBase.MoveNext()

        Next
    End Sub

#End Region

#Region "JOINS"

    ''' <summary>
    ''' Created on first access and handed to the Query with SetJoins once; later reads return the
    ''' same proxy.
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

    ''' <summary>
    ''' Wraps a JoinParameter so that conditions can be added by column; all condition state lives
    ''' in the wrapped JoinParameter, not in this wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(JParameter As JoinParameter)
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
        ''' Adds a column from the joined table to the result, passing the call through to the
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the stored conditions and the cached properties together, so later reads create
        ''' and register new conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodPes_upweb_J = Nothing
            Me._Login_upweb_J = Nothing
            Me._Senha_upweb_J = Nothing
            Me._DataSolicCad_upweb_J = Nothing
        End Sub
        ''' <summary>
        ''' Gets or creates the join condition keyed by the left-hand column name, so asking again
        ''' for the same column returns the existing condition and ignores the Operand passed on
        ''' that call.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim FromParameterName As String
            ' With no FromJoinClause the key is the bare column name, the same key
            ' TearOffJoinParameter uses, so AddJoinCondition(Nothing, Parameters.Login_upweb) and
            ' the Login_upweb property share one entry and whichever runs first decides its
            ' settings.
            If FromJoinClause Is Nothing Then
                FromParameterName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause whose alias is P, the parameter @CodPes_upweb gives the
                ' key [P].[CodPes_upweb].
                FromParameterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim JoinCondition1 As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(FromParameterName) Then
                JoinCondition1 = Me._joinparameter.JoinConditions(FromParameterName)
            Else
                JoinCondition1 = New JoinCondition(FromParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JoinCondition1)
            End If

            Return JoinCondition1
        End Function
        ''' <summary>
        ''' Cached per JoinClause instance; JoinsProxy creates a new wrapper on each lookup, but the
        ''' ContainsKey check in the tear-off still returns the stored condition.
        ''' </summary>
        Public ReadOnly Property CodPes_upweb() As JoinCondition
            Get
                If Me._CodPes_upweb_J Is Nothing Then
                    Me._CodPes_upweb_J = Me.TearOff.CodPes_upweb
                End If

                Return Me._CodPes_upweb_J
            End Get
        End Property
        Public ReadOnly Property Login_upweb() As JoinCondition
            Get
                If Me._Login_upweb_J Is Nothing Then
                    Me._Login_upweb_J = Me.TearOff.Login_upweb
                End If

                Return Me._Login_upweb_J
            End Get
        End Property
        Public ReadOnly Property Senha_upweb() As JoinCondition
            Get
                If Me._Senha_upweb_J Is Nothing Then
                    Me._Senha_upweb_J = Me.TearOff.Senha_upweb
                End If

                Return Me._Senha_upweb_J
            End Get
        End Property
        Public ReadOnly Property DataSolicCad_upweb() As JoinCondition
            Get
                If Me._DataSolicCad_upweb_J Is Nothing Then
                    Me._DataSolicCad_upweb_J = Me.TearOff.DataSolicCad_upweb
                End If

                Return Me._DataSolicCad_upweb_J
            End Get
        End Property

        ''' <summary>
        ''' Each property looks its condition up in the JoinParameter by bare column name and
        ''' creates and adds it only when it is missing, so repeated reads never add duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub
            Public ReadOnly Property CodPes_upweb() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodPes_upweb") Then
                        where = Me._clause.JoinConditions("CodPes_upweb")
                    Else
                        ' New conditions start with the Equal operand and carry the table name
                        ' UsuarioPendenteUauWeb.
                        where = New JoinCondition("CodPes_upweb", _UsuarioPendenteUauWeb.Parameters.CodPes_upweb, "", WhereParameter.Operand.Equal, False, Nothing, "UsuarioPendenteUauWeb")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property Login_upweb() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Login_upweb") Then
                        where = Me._clause.JoinConditions("Login_upweb")
                    Else
                        where = New JoinCondition("Login_upweb", _UsuarioPendenteUauWeb.Parameters.Login_upweb, "", WhereParameter.Operand.Equal, False, Nothing, "UsuarioPendenteUauWeb")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property Senha_upweb() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Senha_upweb") Then
                        where = Me._clause.JoinConditions("Senha_upweb")
                    Else
                        where = New JoinCondition("Senha_upweb", _UsuarioPendenteUauWeb.Parameters.Senha_upweb, "", WhereParameter.Operand.Equal, False, Nothing, "UsuarioPendenteUauWeb")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property DataSolicCad_upweb() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataSolicCad_upweb") Then
                        where = Me._clause.JoinConditions("DataSolicCad_upweb")
                    Else
                        where = New JoinCondition("DataSolicCad_upweb", _UsuarioPendenteUauWeb.Parameters.DataSolicCad_upweb, "", WhereParameter.Operand.Equal, False, Nothing, "UsuarioPendenteUauWeb")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Private _clause As JoinParameter

        End Class

        Private _CodPes_upweb_J As JoinCondition = Nothing

        Private _Login_upweb_J As JoinCondition = Nothing

        Private _Senha_upweb_J As JoinCondition = Nothing

        Private _DataSolicCad_upweb_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Indexes the registered joins by alias and wraps each one in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' An alias that is not registered returns Nothing, so callers must check before
                ' using the result.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is created on every lookup, so only the JoinParameter's
                    ' contents persist between lookups.
                    Dim clause1 As New JoinClause(MyBase.Item(JoinedAlias))
                    Return clause1
                Else
                    Return Nothing
                End If

            End Get
        End Property

    End Class

    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Valida Dados"
    ''' <summary>
    ''' Runs the required-field checks and rethrows any failure unchanged to the manual AddNew,
    ''' Insert and Alter methods.
    ''' </summary>
    Private Sub ValidaDados(objUsuarioPendenteUauWebInfo As UsuarioPendenteUauWebInfo)
        Try
            ValidaDadosNotNull(objUsuarioPendenteUauWebInfo)
        Catch ex As Exception
            ' A bare Throw keeps the original exception and its stack trace.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(CodPes_upweb As Integer, Login_upweb As String)
    End Sub

    ''' <summary>
    ''' Collects the name of every missing required field before throwing, so one exception reports
    ''' all of them; when both Login_upweb and Senha_upweb are Nothing the list is
    ''' "Login_upweb,Senha_upweb,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objUsuarioPendenteUauWebInfo As UsuarioPendenteUauWebInfo)
        Dim sMsg As String = ""
        Try
            ' CodPes_upweb is an Integer and is never checked here; only the two strings and the
            ' date are checked.
            If objUsuarioPendenteUauWebInfo.Login_upweb Is Nothing Then
                sMsg = sMsg & "Login_upweb,"
            End If

            If objUsuarioPendenteUauWebInfo.Senha_upweb Is Nothing Then
                sMsg = sMsg & "Senha_upweb,"
            End If

            If objUsuarioPendenteUauWebInfo.DataSolicCad_upweb = "#12:00:00 AM#" Then
                sMsg = sMsg & "DataSolicCad_upweb,"
            End If

            ' An empty list means every check passed and the method returns without throwing.
            If sMsg <> "" Then
                Throw New ExceptionValoresInvalidos("", sMsg)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "AddNew Manual"

    ''' <summary>
    ''' Validates first and then makes the info's values the current row of the loaded recordset: if
    ''' a row with the same key is already loaded it is overwritten, otherwise a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(objUsuarioPendenteUauWebInfo As UsuarioPendenteUauWebInfo)
        Try
            ValidaDados(objUsuarioPendenteUauWebInfo)

            ' With no rows loaded there is nothing to search, so a new row is always added.
            If MyBase.RowCount <> 0 Then
                ' Moves the cursor onto the row matching the info's key, if one exists.
                MyBase.FindByPrimaryKey(objUsuarioPendenteUauWebInfo)

                ' EOF after the search means no match, so a row is added; on a match the
                ' assignments below overwrite that row.
                If MyBase.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()

            End If

            ' All four columns, including the key, are copied to whichever row is current after
            ' the branch above.
            Me.CodPes_upweb = objUsuarioPendenteUauWebInfo.CodPes_upweb
            Me.Login_upweb = objUsuarioPendenteUauWebInfo.Login_upweb
            Me.Senha_upweb = objUsuarioPendenteUauWebInfo.Senha_upweb
            Me.DataSolicCad_upweb = objUsuarioPendenteUauWebInfo.DataSolicCad_upweb

       Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Insert Manual"
    ''' <summary>
    ''' Validates before calling the base Insert, so an info object that is missing a required field
    ''' never reaches persistence.
    ''' </summary>
    Public Sub Insert(objUsuarioPendenteUauWebInfo As UsuarioPendenteUauWebInfo)

        Try
            ValidaDados(objUsuarioPendenteUauWebInfo)

            MyBase.Insert(objUsuarioPendenteUauWebInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Alter Manual"
    ''' <summary>
    ''' Alter applies the same validation before passing the info to the base.
    ''' </summary>
    Public Sub Alter(objUsuarioPendenteUauWebInfo As UsuarioPendenteUauWebInfo)

        Try

            ValidaDados(objUsuarioPendenteUauWebInfo)

            MyBase.Alter(objUsuarioPendenteUauWebInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Delete Manual"
    ''' <summary>
    ''' Builds an info object holding only the two key values and sends it through the info-based
    ''' Delete.
    ''' </summary>
    Public Sub Delete(CodPes_upweb As Integer, Login_upweb As String)

        Try
            ValidaDELETE(CodPes_upweb, Login_upweb)

            Dim objUsuarioPendenteUauWebInfo As UsuarioPendenteUauWebInfo = New UsuarioPendenteUauWebInfo()
            objUsuarioPendenteUauWebInfo.CodPes_upweb = CodPes_upweb
            objUsuarioPendenteUauWebInfo.Login_upweb = Login_upweb

            Delete(objUsuarioPendenteUauWebInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base first and then, if rows are loaded, removes the matching row from
    ''' the local recordset so it no longer shows the deleted record.
    ''' </summary>
    Public Sub Delete(objUsuarioPendenteUauWebInfo As UsuarioPendenteUauWebInfo)

        Dim Linha As New UsuarioPendenteUauWeb

        Try
            ValidaDELETE(objUsuarioPendenteUauWebInfo.CodPes_upweb, objUsuarioPendenteUauWebInfo.Login_upweb)

            ' If the base delete throws, the local recordset is left as it was, because the
            ' rethrow skips the cleanup below.
            MyBase.Delete(objUsuarioPendenteUauWebInfo)

            ' With no rows loaded there is no local row to remove.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, so this call before it and
                ' RestaurarPosicaoFiltro after it bracket the search and the row deletion.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objUsuarioPendenteUauWebInfoAux As UsuarioPendenteUauWebInfo = New UsuarioPendenteUauWebInfo()
                objUsuarioPendenteUauWebInfoAux.CodPes_upweb = objUsuarioPendenteUauWebInfo.CodPes_upweb
                objUsuarioPendenteUauWebInfoAux.Login_upweb = objUsuarioPendenteUauWebInfo.Login_upweb

                ' The search uses a copy that carries only the two key values from the caller's
                ' info.
                MyBase.FindByPrimaryKey(objUsuarioPendenteUauWebInfoAux)

                If Not MyBase.DefaultView.EOF Then
                    ' Deletes only the row found by the key search, then AcceptChanges is applied
                    ' to that same current row.
                    MyBase.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Copies the current row into a new info object; when the cursor is before the first row or
    ''' after the last, the new object is returned with its default values.
    ''' </summary>
    Public Function GetInfoData() As UsuarioPendenteUauWebInfo
        Dim stcInfo As UsuarioPendenteUauWebInfo = New UsuarioPendenteUauWebInfo()

        ' Both EOF and BOF are checked so that the typed properties are read only while the cursor
        ' is on a row.
        If Not MyBase.DefaultView.EOF AndAlso Not MyBase.DefaultView.BOF Then

            stcInfo.CodPes_upweb = Me.CodPes_upweb
            stcInfo.Login_upweb = Me.Login_upweb
            stcInfo.Senha_upweb = Me.Senha_upweb
            stcInfo.DataSolicCad_upweb = Me.DataSolicCad_upweb
        End If

        Return stcInfo
    End Function

End Class
