' Maps the "TabNBS" table onto a data entity built on SqlClientEntity. Each of the five columns
' has a typed property and a string property, and both read and write the current row through the
' base class field accessors. The Where, Aggregate and Joins builders add parameters or conditions
' to the entity's Query, and a later query call reads them from there. The insert, update and
' delete commands are built as text with ADO parameters in one fixed order. The methods that take
' a TabNBSInfo validate it, call the base class and then keep the rows already loaded in step with
' the change.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Reflection
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public MustInherit Class _TabNBS
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Each typed property passes its slot, together with the column
    ''' name, to GetField and then reads or writes through the Field that comes back.
    ''' </summary>
    Private fields As MyFields = New MyFields

    Public Sub New()
        ' QuerySource is the table name used in every SQL text built here. It is also the key
        ' under which the where parameters are added to the Query.
        Me.QuerySource = "TabNBS"
    End Sub

    ''' <summary>
    ''' Only forwards to the base class. The overload that takes a TabNBSInfo further down adds
    ''' validation and a duplicate check on the key.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes no parameters and no filter, so every row and every column of the table is loaded.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_nbs As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim whereSql As String = ""

        parameters.Add(_TabNBS.Parameters.Codigo_nbs, Codigo_nbs)

        Dim strDeclaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        strDeclaracaoParametros += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql

        ' The key clause is computed after whereSql has already been joined into the text while
        ' still empty. For that reason it is appended on its own in the return statement.
        whereSql = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strDeclaracaoParametros + whereSql, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    Dim asb As TabNBSColumnNames
    ''' <summary>
    ''' Creates the column name object on first use and then returns that same instance each time
    ''' for this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As TabNBSColumnNames
        If asb Is Nothing Then
            asb = New _TabNBS.TabNBSColumnNames
        End If

        Return asb
    End Function

#Region "ColumnNames"
    ''' <summary>
    ''' These constants are the column names used as keys for GetField, IsColumnNull, SetColumnNull
    ''' and the where, aggregate and join builders. Renaming a constant changes the SQL column it
    ''' refers to.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Codigo_nbs As String = "Codigo_nbs"
        Public Const Descr_nbs As String = "Descr_nbs"
        Public Const AtInat_nbs As String = "AtInat_nbs"
        Public Const DataCad_nbs As String = "DataCad_nbs"
        Public Const UsrCad_nbs As String = "UsrCad_nbs"

    End Class	

    ''' <summary>
    ''' Returns the same names as ColumnNames, but as instance properties of a ComClass, so COM
    ''' callers can reach them. ColumnNames itself is marked ComVisible(False).
    ''' </summary>
    <ComClass()> _
    Public Class TabNBSColumnNames

        Public ReadOnly Property Codigo_nbs() As String
            Get
                Return ColumnNames.Codigo_nbs
            End Get
        End Property

        Public ReadOnly Property Descr_nbs() As String
            Get
                Return ColumnNames.Descr_nbs
            End Get
        End Property

        Public ReadOnly Property AtInat_nbs() As String
            Get
                Return ColumnNames.AtInat_nbs
            End Get
        End Property

        Public ReadOnly Property DataCad_nbs() As String
            Get
                Return ColumnNames.DataCad_nbs
            End Get
        End Property

        Public ReadOnly Property UsrCad_nbs() As String
            Get
                Return ColumnNames.UsrCad_nbs
            End Get
        End Property

    End Class

#End Region

    ''' <summary>
    ''' Each getter builds a new ADO parameter on every access, so every command or condition gets
    ''' its own object. The varchar sizes are 9, 500 and 8. Tinyint and datetime pass 0 because they
    ''' have a fixed size. GetInsertCommand strips the "@" to get the column name, so each parameter
    ''' name must match its column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Codigo_nbs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_nbs", SqlDbType.VarChar, 9)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_nbs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_nbs", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_nbs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_nbs", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_nbs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_nbs", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_nbs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_nbs", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Private holder for the Field handles that the typed properties pass to GetField. Nothing
    ''' outside this class reads it.
    ''' </summary>
    Private Class MyFields

        Private _Codigo_nbs As UAUADODB.Field
        Private _Descr_nbs As UAUADODB.Field
        Private _AtInat_nbs As UAUADODB.Field
        Private _DataCad_nbs As UAUADODB.Field
        Private _UsrCad_nbs As UAUADODB.Field

        Public Property Codigo_nbs() As UAUADODB.Field
            Get
                Return _Codigo_nbs
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Codigo_nbs = Value
            End Set
        End Property

        Public Property Descr_nbs() As UAUADODB.Field
            Get
                Return _Descr_nbs
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Descr_nbs = Value
            End Set
        End Property

        Public Property AtInat_nbs() As UAUADODB.Field
            Get
                Return _AtInat_nbs
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _AtInat_nbs = Value
            End Set
        End Property

        Public Property DataCad_nbs() As UAUADODB.Field
            Get
                Return _DataCad_nbs
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_nbs = Value
            End Set
        End Property

        Public Property UsrCad_nbs() As UAUADODB.Field
            Get
                Return _UsrCad_nbs
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrCad_nbs = Value
            End Set
        End Property

    End Class

#Region "Class Property Declarations"

    ''' <summary>
    ''' The typed properties act on the current row only. Move the cursor with Rewind, MoveNext or
    ''' Item before reading or writing them.
    ''' </summary>
    Public Overridable Property Codigo_nbs() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Codigo_nbs, ColumnNames.Codigo_nbs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Codigo_nbs, ColumnNames.Codigo_nbs), Value)
        End Set
    End Property

    Public Overridable Property Descr_nbs() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_nbs, ColumnNames.Descr_nbs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_nbs, ColumnNames.Descr_nbs), Value)
        End Set
    End Property

    Public Overridable Property AtInat_nbs() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_nbs, ColumnNames.AtInat_nbs))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_nbs, ColumnNames.AtInat_nbs), Value)
        End Set
    End Property

    Public Overridable Property DataCad_nbs() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_nbs, ColumnNames.DataCad_nbs))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_nbs, ColumnNames.DataCad_nbs), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_nbs() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_nbs, ColumnNames.UsrCad_nbs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_nbs, ColumnNames.UsrCad_nbs), Value)
        End Set
    End Property


#End Region

#Region "String Property Declarations"


    ''' <summary>
    ''' Converts between an empty string and a database null. Setting "" calls SetColumnNull, and
    ''' reading a null column gives "". Any other text goes through SetStringAsString and then the
    ''' typed setter.
    ''' </summary>
    Public Overridable Property s_Codigo_nbs() As String
        Get
            If Me.IsColumnNull(ColumnNames.Codigo_nbs) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_nbs, ColumnNames.Codigo_nbs))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only an exact empty string clears the column. Whitespace such as " " is stored as
            ' text.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Codigo_nbs)
            Else
                Me.Codigo_nbs = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_Descr_nbs() As String
        Get
            If Me.IsColumnNull(ColumnNames.Descr_nbs) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_nbs, ColumnNames.Descr_nbs))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Descr_nbs)
            Else
                Me.Descr_nbs = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Reading gives the byte as text. Writing turns text such as "1" into a Byte with
    ''' SetByteAsString before it reaches AtInat_nbs.
    ''' </summary>
    Public Overridable Property s_AtInat_nbs() As String
        Get
            If Me.IsColumnNull(ColumnNames.AtInat_nbs) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_nbs, ColumnNames.AtInat_nbs))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.AtInat_nbs)
            Else
                Me.AtInat_nbs = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The date moves as text in both directions, through GetDateTimeAsString and
    ''' SetDateTimeAsString. An empty string makes the column null and no date is stored.
    ''' </summary>
    Public Overridable Property s_DataCad_nbs() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_nbs) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_nbs, ColumnNames.DataCad_nbs))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_nbs)
            Else
                Me.DataCad_nbs = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_UsrCad_nbs() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_nbs) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_nbs, ColumnNames.UsrCad_nbs))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_nbs)
            Else
                Me.UsrCad_nbs = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds the filter for the next query. The column properties cache one WhereParameter each,
    ''' so asking twice for Where.Codigo_nbs gives the same parameter, added to the Query once.
    ''' TearOff adds a new parameter on every access, which lets one column carry two conditions,
    ''' such as the two ends of a range.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The TearOff object is created on first use and kept for the life of this clause.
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
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_nbs() As WhereParameter
                Get
                    ' Each access builds a fresh parameter and adds it to the entity's Query under
                    ' QuerySource. Calling this twice adds two separate conditions on the column.
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Codigo_nbs, Parameters.Codigo_nbs)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Descr_nbs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Descr_nbs, Parameters.Descr_nbs)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property AtInat_nbs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.AtInat_nbs, Parameters.AtInat_nbs)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property DataCad_nbs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.DataCad_nbs, Parameters.DataCad_nbs)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property UsrCad_nbs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrCad_nbs, Parameters.UsrCad_nbs)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	


        ''' <summary>
        ''' On first access this asks TearOff for a parameter, which adds it to the Query. Later
        ''' accesses return the cached one without adding it again.
        ''' </summary>
        Public ReadOnly Property Codigo_nbs() As WhereParameter
            Get
                If _Codigo_nbs_W Is Nothing Then
                    _Codigo_nbs_W = TearOff.Codigo_nbs
                End If
                Return _Codigo_nbs_W
            End Get
        End Property

        Public ReadOnly Property Descr_nbs() As WhereParameter
            Get
                If _Descr_nbs_W Is Nothing Then
                    _Descr_nbs_W = TearOff.Descr_nbs
                End If
                Return _Descr_nbs_W
            End Get
        End Property

        Public ReadOnly Property AtInat_nbs() As WhereParameter
            Get
                If _AtInat_nbs_W Is Nothing Then
                    _AtInat_nbs_W = TearOff.AtInat_nbs
                End If
                Return _AtInat_nbs_W
            End Get
        End Property

        Public ReadOnly Property DataCad_nbs() As WhereParameter
            Get
                If _DataCad_nbs_W Is Nothing Then
                    _DataCad_nbs_W = TearOff.DataCad_nbs
                End If
                Return _DataCad_nbs_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_nbs() As WhereParameter
            Get
                If _UsrCad_nbs_W Is Nothing Then
                    _UsrCad_nbs_W = TearOff.UsrCad_nbs
                End If
                Return _UsrCad_nbs_W
            End Get
        End Property

        Private _Codigo_nbs_W As WhereParameter = Nothing
        Private _Descr_nbs_W As WhereParameter = Nothing
        Private _AtInat_nbs_W As WhereParameter = Nothing
        Private _DataCad_nbs_W As WhereParameter = Nothing
        Private _UsrCad_nbs_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clears the caches and flushes the Query together. If only the Query were flushed, the
        ''' cached parameters would not be added again, and values set on them would not reach the
        ''' next query. If only the caches were cleared, the old conditions would stay in the Query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_nbs_W = Nothing
            _Descr_nbs_W = Nothing
            _AtInat_nbs_W = Nothing
            _DataCad_nbs_W = Nothing
            _UsrCad_nbs_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first use and bound to this entity's Query.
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
    ''' Follows the same caching pattern as WhereClause, but for aggregate parameters.
    ''' AddAggregateParameter takes the parameter without the QuerySource key.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' The TearOff object is created on first use and kept for the life of this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        Public ReadOnly Property Codigo_nbs() As AggregateParameter
            Get
                ' Each access builds a new aggregate parameter and adds it to the Query. Use the
                ' cached property on AggregateClause to avoid adding one twice.
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_nbs, Parameters.Codigo_nbs)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property Descr_nbs() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Descr_nbs, Parameters.Descr_nbs)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property AtInat_nbs() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_nbs, Parameters.AtInat_nbs)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property DataCad_nbs() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_nbs, Parameters.DataCad_nbs)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property UsrCad_nbs() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_nbs, Parameters.UsrCad_nbs)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property


            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' The first access goes through TearOff and adds the parameter. Later accesses return the
        ''' cached one, so a column gets one aggregate parameter unless TearOff is called directly.
        ''' </summary>
        Public ReadOnly Property Codigo_nbs() As AggregateParameter 
            Get
                If _Codigo_nbs_W  Is Nothing Then
                    _Codigo_nbs_W = TearOff.Codigo_nbs
                End If
                Return _Codigo_nbs_W 
            End Get
        End Property

        Public ReadOnly Property Descr_nbs() As AggregateParameter 
            Get
                If _Descr_nbs_W  Is Nothing Then
                    _Descr_nbs_W = TearOff.Descr_nbs
                End If
                Return _Descr_nbs_W 
            End Get
        End Property

        Public ReadOnly Property AtInat_nbs() As AggregateParameter 
            Get
                If _AtInat_nbs_W  Is Nothing Then
                    _AtInat_nbs_W = TearOff.AtInat_nbs
                End If
                Return _AtInat_nbs_W 
            End Get
        End Property

        Public ReadOnly Property DataCad_nbs() As AggregateParameter 
            Get
                If _DataCad_nbs_W  Is Nothing Then
                    _DataCad_nbs_W = TearOff.DataCad_nbs
                End If
                Return _DataCad_nbs_W 
            End Get
        End Property

        Public ReadOnly Property UsrCad_nbs() As AggregateParameter 
            Get
                If _UsrCad_nbs_W  Is Nothing Then
                    _UsrCad_nbs_W = TearOff.UsrCad_nbs
                End If
                Return _UsrCad_nbs_W 
            End Get
        End Property

        Private _Codigo_nbs_W As AggregateParameter  = Nothing
        Private _Descr_nbs_W As AggregateParameter  = Nothing
        Private _AtInat_nbs_W As AggregateParameter  = Nothing
        Private _DataCad_nbs_W As AggregateParameter  = Nothing
        Private _UsrCad_nbs_W As AggregateParameter  = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query. Both steps are
		''' needed for the same reason as in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

        _Codigo_nbs_W = Nothing
        _Descr_nbs_W = Nothing
        _AtInat_nbs_W = Nothing
        _DataCad_nbs_W = Nothing
        _UsrCad_nbs_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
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

    ''' <summary>
    ''' The column list and the "?" placeholders come from the parameters in the order
    ''' CreateParameters adds them. The placeholders are positional, so values bind in that order.
    ''' With the five parameters the text becomes
    ''' "([Codigo_nbs],[Descr_nbs],[AtInat_nbs],[DataCad_nbs],[UsrCad_nbs]) VALUES (?,?,?,?,?)".
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command
        Dim argNames As StringBuilder = New StringBuilder
        Dim argValues As StringBuilder = New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim p As Parameter

        For Each p In cmd.Parameters
            argNames.Append("[")
            argNames.Append(p.Name.Replace("@", ""))
            argNames.Append("],")
            argValues.Append("?,")
        Next

        ' ToString(0, Length - 1) removes the trailing comma from each builder. This depends on at
        ' least one parameter having been appended.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, argNames.ToString(0, argNames.Length - 1), argValues.ToString(0, argValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Passes the same five parameters, in the same order, to GetSQLUpdate, which writes the SQL
    ''' text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is added. The declaration text from CriaDeclaracaoParametros comes
    ''' before the DELETE, and the WHERE body comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlBuilder As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Codigo_nbs)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The order here sets the column order and placeholder order of the insert. Reordering, adding
    ''' or removing a line changes which value binds to which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Codigo_nbs)
        cmd.Parameters.Append(Parameters.Descr_nbs)
        cmd.Parameters.Append(Parameters.AtInat_nbs)
        cmd.Parameters.Append(Parameters.DataCad_nbs)
        cmd.Parameters.Append(Parameters.UsrCad_nbs)

    End Sub

    ''' <summary>
    ''' Codigo_nbs is the only key column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Codigo_nbs}
    End Function

    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount moves RowCount - 1 times from the start, which leaves the
        ' cursor on the last row. An index of zero or less stays on the first row. Otherwise the
        ' index is zero-based: Index 2 means two MoveNext calls, which lands on the third row.
        ' Each call walks from the start, so the cost grows with Index.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' When RowCount is 0, an Index of 0 still takes this branch. The loop then runs from 0
            ' to -2, which means no moves, and the cursor stays on Rewind's position.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created on first use and passed to Query.SetJoins once. Joins added later
    ''' through this same object are seen by the Query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Runs only the not-null check. Throw with no argument rethrows the same exception and keeps
    ''' its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTabNBSInfo As TabNBSInfo)
        Try
            Me.ValidaDadosNotNull(objTabNBSInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_nbs As String)
    End Sub

    ''' <summary>
    ''' Collects the missing fields into a comma-terminated list. For example, if Codigo_nbs and
    ''' UsrCad_nbs are Nothing, the list is "Codigo_nbs,UsrCad_nbs,". AtInat_nbs is not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTabNBSInfo As TabNBSInfo)
        Dim camposNull As String = ""
        Try
            If objTabNBSInfo.Codigo_nbs Is Nothing Then camposNull += "Codigo_nbs,"
            If objTabNBSInfo.Descr_nbs Is Nothing Then camposNull += "Descr_nbs,"
            If objTabNBSInfo.DataCad_nbs = "#12:00:00 AM#" Then camposNull += "DataCad_nbs,"
            If objTabNBSInfo.UsrCad_nbs Is Nothing Then camposNull += "UsrCad_nbs,"

            ' An exception is thrown only if at least one field was missing. The collected list is
            ' its second argument.
            If camposNull <> "" Then
                Throw New ExceptionValoresInvalidos("", camposNull)
            End If
        Catch x As Exception
            Throw
        End Try
    End Sub

#Region "Métodos"

#Region "AddNew"

    ''' <summary>
    ''' Validates first. If rows are loaded, FindByPrimaryKey positions the cursor, and a new row is
    ''' added only when no row has that key (EOF). Otherwise the matching row is overwritten. With
    ''' no rows loaded a new row is always added. The five values are then copied into whichever row
    ''' is current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTabNBSInfo As TabNBSInfo)

        Try
            ValidaDados(objTabNBSInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objTabNBSInfo)
                If ((Me.DefaultView.EOF = True)) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.Codigo_nbs = objTabNBSInfo.Codigo_nbs
            Me.Descr_nbs = objTabNBSInfo.Descr_nbs
            Me.AtInat_nbs = objTabNBSInfo.AtInat_nbs
            Me.DataCad_nbs = objTabNBSInfo.DataCad_nbs
            Me.UsrCad_nbs = objTabNBSInfo.UsrCad_nbs

        Catch x As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "INSERT"

    ''' <summary>
    ''' Validates the info object and then hands it to the base Insert. A validation failure stops
    ''' before anything reaches the base class.
    ''' </summary>
    Public Sub Insert(ByVal objTabNBSInfo As TabNBSInfo)
        Try
            ValidaDados(objTabNBSInfo)
            MyBase.Insert(objTabNBSInfo)
        Catch x As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "UPDATE"

    ''' <summary>
    ''' Validates and then delegates to the base Alter. It needs the same complete info object that
    ''' Insert needs.
    ''' </summary>
    Public Sub Alter(ByVal objTabNBSInfo As TabNBSInfo)
        Try
            ValidaDados(objTabNBSInfo)
            MyBase.Alter(objTabNBSInfo) 
        Catch x As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "DELETE - Métodos sobrecarregados"

    ''' <summary>
    ''' Wraps the key in an info object whose other fields keep their defaults, then uses the
    ''' overload that takes an info object.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_nbs As String)
        Try
            ValidaDELETE(Codigo_nbs)

            Dim objTabNBSInfo As TabNBSInfo = New TabNBSInfo

            objTabNBSInfo.Codigo_nbs = Codigo_nbs

            Me.Delete(objTabNBSInfo)
         Catch x As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Calls the base Delete first. If rows are loaded, it then finds the row with the same key and
    ''' removes it from the view, and AcceptChanges runs on that row only. The cursor position and
    ''' filter are restored afterwards. If no row is found, the view is left as it was.
    ''' </summary>
    Public Sub Delete(ByVal objTabNBSInfo As TabNBSInfo)
        Dim objTabNBS As TabNBS = New TabNBS
        Try
            ValidaDELETE(objTabNBSInfo.Codigo_nbs)

            MyBase.Delete(objTabNBSInfo)

            If Me.RowCount <> 0 Then

                ' Saved here because FindByPrimaryKey moves the cursor and may change the filter.
                ' RestaurarPosicaoFiltro puts both back.
                Me.ArmazenarPosicaoEFiltro()

                ' Only the key is copied, so the search matches on Codigo_nbs alone.
                Dim objParam As TabNBSInfo = New TabNBSInfo

                objParam.Codigo_nbs = objTabNBSInfo.Codigo_nbs

                Me.FindByPrimaryKey(objParam)

                If (Me.DefaultView.EOF = False) Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch x As Exception
            Throw
        End Try
        
    End Sub

#End Region

    Public Function GetInfoData() As TabNBSInfo
        Dim objTabNBSInfo As TabNBSInfo = New TabNBSInfo
        ' A new info object with default field values is returned when the cursor is at BOF or
        ' EOF, that is, when there is no current row. When there is a current row its values are
        ' copied.
        If ((Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF))) Then
            objTabNBSInfo.Codigo_nbs = Me.Codigo_nbs
            objTabNBSInfo.Descr_nbs = Me.Descr_nbs
            objTabNBSInfo.AtInat_nbs = Me.AtInat_nbs
            objTabNBSInfo.DataCad_nbs = Me.DataCad_nbs
            objTabNBSInfo.UsrCad_nbs = Me.UsrCad_nbs
        End If
        Return objTabNBSInfo
    End Function
#End Region

#Region "JoinClause Class"

    ''' <summary>
    ''' Wraps one JoinParameter. The column properties cache one JoinCondition each. TearOff also
    ''' returns an existing condition when the JoinParameter already holds one for that column, so
    ''' neither path adds a duplicate under the same column name.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The TearOff object is created on first use and shares this clause's JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result columns of the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions stored in the JoinParameter and the cached references together. A
        ''' stale cached condition would otherwise be returned after the clear, but it would no
        ''' longer be part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_nbs_J = Nothing
            Me._Descr_nbs_J = Nothing
            Me._AtInat_nbs_J = Nothing
            Me._DataCad_nbs_J = Nothing
            Me._UsrCad_nbs_J = Nothing
        End Sub

        Overloads Public Function AddJoinCondition(FromJoinClause As JoinClause,ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition

            Dim field As String

            If FromJoinClause Is Nothing Then
                field = ColumnParameter.Name.Replace("@", "")
            Else
                field = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(field) Then
                Return Me._joinparameter.JoinConditions(field)
            Else
                Dim condition As JoinCondition = New JoinCondition(field, ColumnParameter, Nothing, Operand)
                Me._joinparameter.AddJoinCondition(condition)
                Return condition
            End If
        End Function

        ''' <summary>
        ''' Looks up conditions by column name and creates one only when it is missing. Each new
        ''' condition is built with "TabNBS" as its final argument.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_nbs() As JoinCondition
                Get
                    ' The key is the plain column name. This matches the key AddJoinCondition
                    ' builds when no other clause is given.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_nbs) Then
                        Return _clause.JoinConditions(ColumnNames.Codigo_nbs)
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.Codigo_nbs, _TabNBS.Parameters.Codigo_nbs, "", WhereParameter.Operand.Equal, False, Nothing, "TabNBS")
                        Me._clause.AddJoinCondition(condition)
                        return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property Descr_nbs() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_nbs) Then
                        Return _clause.JoinConditions(ColumnNames.Descr_nbs)
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.Descr_nbs, _TabNBS.Parameters.Descr_nbs, "", WhereParameter.Operand.Equal, False, Nothing, "TabNBS")
                        Me._clause.AddJoinCondition(condition)
                        return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property AtInat_nbs() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_nbs) Then
                        Return _clause.JoinConditions(ColumnNames.AtInat_nbs)
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.AtInat_nbs, _TabNBS.Parameters.AtInat_nbs, "", WhereParameter.Operand.Equal, False, Nothing, "TabNBS")
                        Me._clause.AddJoinCondition(condition)
                        return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_nbs() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_nbs) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_nbs)
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.DataCad_nbs, _TabNBS.Parameters.DataCad_nbs, "", WhereParameter.Operand.Equal, False, Nothing, "TabNBS")
                        Me._clause.AddJoinCondition(condition)
                        return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_nbs() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_nbs) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_nbs)
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.UsrCad_nbs, _TabNBS.Parameters.UsrCad_nbs, "", WhereParameter.Operand.Equal, False, Nothing, "TabNBS")
                        Me._clause.AddJoinCondition(condition)
                        return condition
                    End If
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Caches the condition returned by TearOff. ClearJoinConditions resets this cache.
        ''' </summary>
        Public ReadOnly Property Codigo_nbs() As JoinCondition
            Get
                If _Codigo_nbs_J Is Nothing Then
                    _Codigo_nbs_J = TearOff.Codigo_nbs
                End If
                Return _Codigo_nbs_J
            End Get
        End Property

        Public ReadOnly Property Descr_nbs() As JoinCondition
            Get
                If _Descr_nbs_J Is Nothing Then
                    _Descr_nbs_J = TearOff.Descr_nbs
                End If
                Return _Descr_nbs_J
            End Get
        End Property

        Public ReadOnly Property AtInat_nbs() As JoinCondition
            Get
                If _AtInat_nbs_J Is Nothing Then
                    _AtInat_nbs_J = TearOff.AtInat_nbs
                End If
                Return _AtInat_nbs_J
            End Get
        End Property

        Public ReadOnly Property DataCad_nbs() As JoinCondition
            Get
                If _DataCad_nbs_J Is Nothing Then
                    _DataCad_nbs_J = TearOff.DataCad_nbs
                End If
                Return _DataCad_nbs_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_nbs() As JoinCondition
            Get
                If _UsrCad_nbs_J Is Nothing Then
                    _UsrCad_nbs_J = TearOff.UsrCad_nbs
                End If
                Return _UsrCad_nbs_J
            End Get
        End Property

        ''' <summary>
        ''' These cached conditions belong to one JoinClause instance and are reset only by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Codigo_nbs_J As JoinCondition = Nothing
        Private _Descr_nbs_J As JoinCondition = Nothing
        Private _AtInat_nbs_J As JoinCondition = Nothing
        Private _DataCad_nbs_J As JoinCondition = Nothing
        Private _UsrCad_nbs_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' The indexer builds a new JoinClause on every access, so its cached conditions do not carry
    ''' over from one access to the next. The conditions themselves stay in the JoinParameter it
    ''' wraps. An unknown alias gives Nothing.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    return new JoinClause(MyBase.Item(JoinedAlias))
                else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Stays Nothing until Joins is first read. Only then is it passed to the Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

End Class
