' Maps the CategoriaSegmento table onto a SqlClientEntity. It loads rows with SQL text and builds
' the INSERT, UPDATE and DELETE commands from one ordered list of ADO parameters. Each of the five
' columns is exposed as a typed property and as a string property in which empty text stands for
' NULL. Nested WhereClause, AggregateClause and JoinClause objects add filter, aggregate and join
' entries to the entity's Query, and each caches the entry it created for a column until it is
' reset or cleared. The methods that take a CategoriaSegmentoInfo validate it, then either copy it
' onto the current row or pass it to the base Insert, Alter or Delete; Delete also removes the
' matching row from the loaded view.
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' The column properties, GetInfoData and AddNew all work on the row the base class is positioned
''' on. Any call that moves the cursor, such as Item, FindByPrimaryKey or Rewind, therefore changes
''' what they read and write.
''' </summary>
Public MustInherit Class _CategoriaSegmento
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' QuerySource supplies the table name to LoadAll, LoadByPrimaryKey, the where entries and
        ' the INSERT, UPDATE and DELETE text. The join tear-offs pass the name as a separate
        ' literal, so a table rename has to change both places.
        Me.QuerySource = "CategoriaSegmento"
    End Sub

    Public Overrides Sub AddNew()
        ' AddNew(CategoriaSegmentoInfo) further down calls MyBase.AddNew directly, so code added
        ' to this override would not run on that path.
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' The statement has no placeholders, so the base call receives Nothing instead of a
        ' parameter collection.
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows whose key matches Num_seg and returns whatever LoadFromSql returns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_seg As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim sWhere As String = ""
        parameters.Add(_CategoriaSegmento.Parameters.Num_seg, Num_seg)
        ' The text that CriaDeclaracaoParametros builds from the dictionary comes first, and the
        ' SELECT is appended after it in the same command string.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' sWhere is still empty when this line runs, so the text ends in "WHERE ". The key
        ' condition from GetWherePrimaryKey is fetched on the next line and appended in the
        ' LoadFromSql call.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
        sWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & sWhere, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' A Static local in an instance method is kept per object. The first call on an entity creates
    ''' the column-name object, and later calls on the same entity return that object.
    ''' </summary>
    Public Function ColumnNamesCOM() As CategoriaSegmentoColumnNames
        Static columnNamesObject As CategoriaSegmentoColumnNames
        If columnNamesObject Is Nothing Then
            columnNamesObject = New CategoriaSegmentoColumnNames()
        End If
        Return columnNamesObject
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Each column property's first read registers an equality condition with the entity's Query.
    ''' Later reads return the same object until WhereClauseReset is called.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            ' The entity is kept so the tear-off can reach both its Query and its QuerySource.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused, so every property of this clause goes through one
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

#Region "TearOff's"
        ''' <summary>
        ''' Each property builds a new equality WhereParameter on every access and registers it with
        ''' the query, so reading the same property twice adds two conditions for that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_seg() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The condition pairs the column-name constant with the column's typed ADO
                    ' parameter and uses the Equal_ operand.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_seg, Parameters.Num_seg, Talledex.UAU.DAL.WhereParameter.Operand.Equal_)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_seg() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Desc_seg, Parameters.Desc_seg, Talledex.UAU.DAL.WhereParameter.Operand.Equal_)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_seg() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_seg, Parameters.AtInat_seg, Talledex.UAU.DAL.WhereParameter.Operand.Equal_)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_seg() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_seg, Parameters.DataCad_seg, Talledex.UAU.DAL.WhereParameter.Operand.Equal_)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_seg() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_seg, Parameters.UsrCad_seg, Talledex.UAU.DAL.WhereParameter.Operand.Equal_)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	'TearOffWhereParameter

        ''' <summary>
        ''' Caches the first tear-off result, so repeated reads of Where.Num_seg return one
        ''' condition that was registered once. The other four column properties follow the same
        ''' pattern.
        ''' </summary>
        Public ReadOnly Property Num_seg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Num_seg_W Is Nothing Then
                    _Num_seg_W = TearOff.Num_seg
                End If
                Return _Num_seg_W
            End Get
        End Property

        Public ReadOnly Property Desc_seg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Desc_seg_W Is Nothing Then
                    _Desc_seg_W = TearOff.Desc_seg
                End If
                Return _Desc_seg_W
            End Get
        End Property

        Public ReadOnly Property AtInat_seg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _AtInat_seg_W Is Nothing Then
                    _AtInat_seg_W = TearOff.AtInat_seg
                End If
                Return _AtInat_seg_W
            End Get
        End Property

        Public ReadOnly Property DataCad_seg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DataCad_seg_W Is Nothing Then
                    _DataCad_seg_W = TearOff.DataCad_seg
                End If
                Return _DataCad_seg_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_seg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _UsrCad_seg_W Is Nothing Then
                    _UsrCad_seg_W = TearOff.UsrCad_seg
                End If
                Return _UsrCad_seg_W
            End Get
        End Property

        ''' <summary>
        ''' Each field stays Nothing until its property is first read, and WhereClauseReset sets it
        ''' back to Nothing.
        ''' </summary>
        Private _Num_seg_W as Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Desc_seg_W as Talledex.UAU.DAL.WhereParameter = Nothing
        Private _AtInat_seg_W as Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataCad_seg_W as Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrCad_seg_W as Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed to start a new filter. If the fields were not cleared, the next
        ''' read would return the earlier condition and never register a new one with the flushed
        ''' query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_seg_W = Nothing
            _Desc_seg_W = Nothing
            _AtInat_seg_W = Nothing
            _DataCad_seg_W = Nothing
            _UsrCad_seg_W = Nothing
            _entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity as Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class	'WhereClause

    ''' <summary>
    ''' Created once per entity and kept, so cached conditions survive between reads of Where until
    ''' WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
	
    Private _whereClause as WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. The first read of a column property adds an
    ''' AggregateParameter to the query, and later reads return it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(entity As Talledex.UAU.DAL.BusinessEntity)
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

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each property creates an AggregateParameter for its column and adds it to the query on
        ''' every access. Unlike the where tear-offs, no table name is passed.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_seg() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_seg, Parameters.Num_seg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_seg() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Desc_seg, Parameters.Desc_seg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_seg() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AtInat_seg, Parameters.AtInat_seg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_seg() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_seg, Parameters.DataCad_seg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_seg() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_seg, Parameters.UsrCad_seg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region	'TearOffAggregateParameter
		
        ''' <summary>
        ''' Same caching as WhereClause: the first read goes through the tear-off and adds the
        ''' entry, and later reads return the cached object.
        ''' </summary>
        Public ReadOnly Property Num_seg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Num_seg_W Is Nothing Then
                    _Num_seg_W = TearOff.Num_seg
                End If
                Return _Num_seg_W
            End Get
        End Property

        Public ReadOnly Property Desc_seg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Desc_seg_W Is Nothing Then
                    _Desc_seg_W = TearOff.Desc_seg
                End If
                Return _Desc_seg_W
            End Get
        End Property

        Public ReadOnly Property AtInat_seg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _AtInat_seg_W Is Nothing Then
                    _AtInat_seg_W = TearOff.AtInat_seg
                End If
                Return _AtInat_seg_W
            End Get
        End Property

        Public ReadOnly Property DataCad_seg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DataCad_seg_W Is Nothing Then
                    _DataCad_seg_W = TearOff.DataCad_seg
                End If
                Return _DataCad_seg_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_seg() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _UsrCad_seg_W Is Nothing Then
                    _UsrCad_seg_W = TearOff.UsrCad_seg
                End If
                Return _UsrCad_seg_W
            End Get
        End Property

    ''' <summary>
    ''' These cache fields belong to AggregateClause and hold AggregateParameter objects, just as
    ''' the _W fields of WhereClause hold where conditions.
    ''' </summary>
    Private _Num_seg_W as Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _Desc_seg_W as Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _AtInat_seg_W as Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _DataCad_seg_W as Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _UsrCad_seg_W as Talledex.UAU.DAL.AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregates and flushes the query's aggregate list, so the next
        ''' property read adds a fresh entry instead of returning a stale one.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_seg_W = Nothing
        _Desc_seg_W = Nothing
        _AtInat_seg_W = Nothing
        _DataCad_seg_W = Nothing
        _UsrCad_seg_W = Nothing
        _entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity as Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class	'AggregateClause

    ''' <summary>
    ''' Created on first access and kept for the life of the entity, the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause as AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' The column list and the ? markers are built in the same loop over one parameter list, so
    ''' their order matches by construction. With the five parameters the text is INSERT INTO
    ''' [CategoriaSegmento] ([Num_seg],[Desc_seg],[AtInat_seg],[DataCad_seg],[UsrCad_seg]) VALUES
    ''' (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim sb1 As StringBuilder = New StringBuilder()
        Dim sb2 As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            sb1.Append("[")
            ' The column name is the parameter name with "@" removed; for example, "@Desc_seg"
            ' becomes "Desc_seg".
            sb1.Append(p.Name.Replace("@", ""))
            sb1.Append("],")

            sb2.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. This needs at least one
        ' parameter: with none, the length argument would be -1 and ToString throws.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, sb1.ToString(0, sb1.Length - 1), sb2.ToString(0, sb2.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Only the parameters are set here. The statement text comes from the base GetSQLUpdate, which
    ''' receives all five parameters in CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended, in line with GetPrimaryKeyFields, which lists Num_seg
    ''' alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sb As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_seg)
        ' The text from CriaDeclaracaoParametros becomes the start of CommandText, and the DELETE
        ' statement is appended to it on the next step.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


        cmd.CommandText += "DELETE FROM [" & QuerySource & "]" & " WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the parameter order shared by INSERT and UPDATE: Num_seg, Desc_seg, AtInat_seg,
    ''' DataCad_seg, UsrCad_seg. Reordering these lines reorders the INSERT column list along with
    ''' them.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_seg)
        cmd.Parameters.Append(Parameters.Desc_seg)
        cmd.Parameters.Append(Parameters.AtInat_seg)
        cmd.Parameters.Append(Parameters.DataCad_seg)
        cmd.Parameters.Append(Parameters.UsrCad_seg)
    End Sub

    ''' <summary>
    ''' The key is the single column Num_seg. LoadByPrimaryKey and GetDeleteCommand likewise supply
    ''' only the Num_seg parameter.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_seg}
    End Function

    ''' <summary>
    ''' The cursor moves by rewinding and then stepping forward, so the cost grows with Index. An
    ''' Index at or below 0 stays on the first row. An Index at or above RowCount steps
    ''' RowCount - 1 times, which ends on the last row. With 3 rows, Item(2) steps twice to the
    ''' third row and Item(7) steps twice.
    ''' </summary>
    Public Sub Item(Index as Integer)
        ' With no rows loaded, any Index of 0 or more lands here, and the loop 0 To -2 runs no
        ' steps, so the call only rewinds. A negative Index on an empty set takes the second
        ' branch and also only rewinds.
        If Index >= RowCount Then
            Rewind()
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            For i As Integer = 0 To Index - 1
                MoveNext()
            Next

        End If

    End Sub

#Region "Parameters"

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access rather than storing a parameter.
    ''' Sizes are 50 for Desc_seg and 8 for UsrCad_seg; the Int, Bit and DateTime parameters pass 0.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class Parameters     

        Public Shared ReadOnly Property Num_seg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_seg", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_seg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_seg", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_seg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_seg", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_seg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_seg", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_seg As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_seg", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposes the ColumnNames constants as read-only instance properties on a COM class, while
    ''' ColumnNames itself is marked ComVisible(False).
    ''' </summary>
    <Microsoft.VisualBasic.ComClass>
    Public Class CategoriaSegmentoColumnNames

        Public ReadOnly Property Num_seg() As String
            Get
                Return ColumnNames.Num_seg
            End Get
        End Property

        Public ReadOnly Property Desc_seg() As String
            Get
                Return ColumnNames.Desc_seg
            End Get
        End Property

        Public ReadOnly Property AtInat_seg() As String
            Get
                Return ColumnNames.AtInat_seg
            End Get
        End Property

        Public ReadOnly Property DataCad_seg() As String
            Get
                Return ColumnNames.DataCad_seg
            End Get
        End Property

        Public ReadOnly Property UsrCad_seg() As String
            Get
                Return ColumnNames.UsrCad_seg
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each value equals the matching parameter name without "@". That is what lets
    ''' AddJoinCondition, which derives its key from the parameter, and the join tear-offs, which
    ''' use these constants, find the same entry for a column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_seg As String = "Num_seg"
        Public Const Desc_seg As String = "Desc_seg"
        Public Const AtInat_seg As String = "AtInat_seg"
        Public Const DataCad_seg As String = "DataCad_seg"
        Public Const UsrCad_seg As String = "UsrCad_seg"

    End Class

#End Region

#Region "Properties" 

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot, together with the
    ''' column name, to the base GetField.
    ''' </summary>
    Private Class MyFields
        Private _Num_seg As UAUADODB.Field
        Private _Desc_seg As UAUADODB.Field
        Private _AtInat_seg As UAUADODB.Field
        Private _DataCad_seg As UAUADODB.Field
        Private _UsrCad_seg As UAUADODB.Field

        Public Property Num_seg As UAUADODB.Field
            Get
                Return Me._Num_seg
            End Get
            Set(value As UAUADODB.Field)
                Me._Num_seg = value
            End Set
        End Property

        Public Property Desc_seg As UAUADODB.Field
            Get
                Return Me._Desc_seg
            End Get
            Set(value As UAUADODB.Field)
                Me._Desc_seg = value
            End Set
        End Property

        Public Property AtInat_seg As UAUADODB.Field
            Get
                Return Me._AtInat_seg
            End Get
            Set(value As UAUADODB.Field)
                Me._AtInat_seg = value
            End Set
        End Property

        Public Property DataCad_seg As UAUADODB.Field
            Get
                Return Me._DataCad_seg
            End Get
            Set(value As UAUADODB.Field)
                Me._DataCad_seg = value
            End Set
        End Property

        Public Property UsrCad_seg As UAUADODB.Field
            Get
                Return Me._UsrCad_seg
            End Get
            Set(value As UAUADODB.Field)
                Me._UsrCad_seg = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One MyFields per entity instance, shared by the typed and string properties.
    ''' </summary>
    Private fields As MyFields = New MyFields

    ''' <summary>
    ''' Reads and writes go through GetField with the column name, and the base class converts the
    ''' Field to or from Integer. The other typed properties differ only in the converter they call.
    ''' </summary>
    Public Overridable Property Num_seg As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_seg, ColumnNames.Num_seg))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_seg, ColumnNames.Num_seg), Value)
        End Set
    End Property

    Public Overridable Property Desc_seg As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Desc_seg, ColumnNames.Desc_seg))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Desc_seg, ColumnNames.Desc_seg), Value)
        End Set
    End Property

    Public Overridable Property AtInat_seg As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AtInat_seg, ColumnNames.AtInat_seg))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.AtInat_seg, ColumnNames.AtInat_seg), Value)
        End Set
    End Property

    Public Overridable Property DataCad_seg As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_seg, ColumnNames.DataCad_seg))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_seg, ColumnNames.DataCad_seg), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_seg As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_seg, ColumnNames.UsrCad_seg))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_seg, ColumnNames.UsrCad_seg), Value)
        End Set
    End Property

#End Region

#Region "String Properties" 

        ''' <summary>
        ''' A NULL column reads as empty text. Setting empty text, or Nothing (which VB's = treats
        ''' as equal to String.Empty), makes the column NULL instead of parsing the value. Any other
        ''' text is converted by SetIntegerAsString and stored through Num_seg.
        ''' </summary>
        Public Overridable Property s_Num_seg As String
            Get
                If IsColumnNull(ColumnNames.Num_seg) Then
                    Return String.Empty
                Else
                    Return GetIntegerAsString(GetField(Me.fields.Num_seg, ColumnNames.Num_seg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.Num_seg)
                Else
                    Num_seg = SetIntegerAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same NULL mapping as s_Num_seg. Non-empty text passes through SetStringAsString and is
        ''' stored through Desc_seg.
        ''' </summary>
        Public Overridable Property s_Desc_seg As String
            Get
                If IsColumnNull(ColumnNames.Desc_seg) Then
                    Return String.Empty
                Else
                    Return GetStringAsString(GetField(Me.fields.Desc_seg, ColumnNames.Desc_seg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.Desc_seg)
                Else
                    Desc_seg = SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Empty text or Nothing sets AtInat_seg to NULL; other text is converted by
        ''' SetBooleanAsString before being stored.
        ''' </summary>
        Public Overridable Property s_AtInat_seg As String
            Get
                If IsColumnNull(ColumnNames.AtInat_seg) Then
                    Return String.Empty
                Else
                    Return GetBooleanAsString(GetField(Me.fields.AtInat_seg, ColumnNames.AtInat_seg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.AtInat_seg)
                Else
                    AtInat_seg = SetBooleanAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A NULL date reads as empty text. Non-empty text is converted by SetDateTimeAsString, so
        ''' text it cannot convert fails in that call before anything is stored.
        ''' </summary>
        Public Overridable Property s_DataCad_seg As String
            Get
                If IsColumnNull(ColumnNames.DataCad_seg) Then
                    Return String.Empty
                Else
                    Return GetDateTimeAsString(GetField(Me.fields.DataCad_seg, ColumnNames.DataCad_seg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.DataCad_seg)
                Else
                    DataCad_seg = SetDateTimeAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same NULL mapping as s_Desc_seg, applied to UsrCad_seg.
        ''' </summary>
        Public Overridable Property s_UsrCad_seg As String
            Get
                If IsColumnNull(ColumnNames.UsrCad_seg) Then
                    Return String.Empty
                Else
                    Return GetStringAsString(GetField(Me.fields.UsrCad_seg, ColumnNames.UsrCad_seg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.UsrCad_seg)
                Else
                    UsrCad_seg = SetStringAsString(value)
                End If
            End Set
        End Property

#End Region

#Region "JoinParameter"

        '[begin JoinParameter JoinClause]
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class JoinClause
            ''' <summary>
            ''' Wraps one JoinParameter from the query's join list. Several JoinClause objects can
            ''' wrap the same JoinParameter, because JoinsProxy creates a new wrapper on each
            ''' lookup.
            ''' </summary>
            Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter )
                Me._joinparameter = JParameter
            End Sub

            ''' <summary>
            ''' Created on first use over the same JoinParameter this clause wraps.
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
            ''' Adds a column of the joined table to the result; ClearResultColumn removes every
            ''' such column.
            ''' </summary>
            Public Sub AddResultColumn(ColumnName As String)
                _joinparameter.AddResultColumnFromJoinedTable( ColumnName )
            End Sub

            Public Sub ClearResultColumn()
                _joinparameter.ClearResultColumnFromJoinedTable( )
            End Sub

            ''' <summary>
            ''' Clears the join's condition dictionary and this wrapper's cached conditions. Other
            ''' wrappers over the same JoinParameter keep their cached references.
            ''' </summary>
            Protected Sub ClearJoinConditions()
                _joinparameter.JoinConditions.Clear()
                _Num_seg_J = Nothing
                _Desc_seg_J = Nothing
                _AtInat_seg_J = Nothing
                _DataCad_seg_J = Nothing
                _UsrCad_seg_J = Nothing
            End Sub

            Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal ) As Talledex.UAU.DAL.JoinCondition
                Dim cond As Talledex.UAU.DAL.JoinCondition
                Dim key As String

                If (FromJoinClause Is Nothing) Then
                    key = ColumnParameter.Name.Replace("@", "")
                Else
                    key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" & ColumnParameter.Name.Replace("@", "") & "]"
                End If

                If (Me._joinparameter.JoinConditions.ContainsKey(key)) Then
                    cond = Me._joinparameter.JoinConditions(key)
                Else
                    ' New conditions get an empty third argument and Nothing for the last two. The
                    ' tear-off conditions instead pass the table name CategoriaSegmento as the
                    ' last argument.
                    cond = New Talledex.UAU.DAL.JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                    _joinparameter.AddJoinCondition( cond)
                End If

                Return cond

            End Function

            ''' <summary>
            ''' Caches the first result. The tear-off it calls also reuses an existing dictionary
            ''' entry, so both levels return the same condition.
            ''' </summary>
            Public ReadOnly Property Num_seg() As Talledex.UAU.DAL.JoinCondition 
                Get
                    If _Num_seg_J Is Nothing Then
                        _Num_seg_J = TearOff.Num_seg
                    End If
                    Return _Num_seg_J
                End Get
            End Property

            Public ReadOnly Property Desc_seg() As Talledex.UAU.DAL.JoinCondition 
                Get
                    If _Desc_seg_J Is Nothing Then
                        _Desc_seg_J = TearOff.Desc_seg
                    End If
                    Return _Desc_seg_J
                End Get
            End Property

            Public ReadOnly Property AtInat_seg() As Talledex.UAU.DAL.JoinCondition 
                Get
                    If _AtInat_seg_J Is Nothing Then
                        _AtInat_seg_J = TearOff.AtInat_seg
                    End If
                    Return _AtInat_seg_J
                End Get
            End Property

            Public ReadOnly Property DataCad_seg() As Talledex.UAU.DAL.JoinCondition 
                Get
                    If _DataCad_seg_J Is Nothing Then
                        _DataCad_seg_J = TearOff.DataCad_seg
                    End If
                    Return _DataCad_seg_J
                End Get
            End Property

            Public ReadOnly Property UsrCad_seg() As Talledex.UAU.DAL.JoinCondition 
                Get
                    If _UsrCad_seg_J Is Nothing Then
                        _UsrCad_seg_J = TearOff.UsrCad_seg
                    End If
                    Return _UsrCad_seg_J
                End Get
            End Property

            Private _Num_seg_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _Desc_seg_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _AtInat_seg_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _DataCad_seg_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _UsrCad_seg_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _joinparameter As Talledex.UAU.DAL.JoinParameter
            Private _tearOff As TearOffJoinParameter


    ''' <summary>
    ''' Each property looks its condition up by the plain column name and adds one only when the
    ''' name is absent. Repeated reads, even through different JoinClause wrappers, therefore return
    ''' the same condition for a column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter )
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_seg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim cond As Talledex.UAU.DAL.JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_seg)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Num_seg)
                    Else
                        ' Conditions created here use Equal_ and carry the table name
                        ' CategoriaSegmento as a literal rather than QuerySource.
                        cond = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_seg, Parameters.Num_seg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal_, False, Nothing, "CategoriaSegmento")
                        _clause.AddJoinCondition(cond )
                    End If

                    Return cond

                End Get
            End Property

            Public ReadOnly Property Desc_seg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim cond As Talledex.UAU.DAL.JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_seg)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Desc_seg)
                    Else
                        cond = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Desc_seg, Parameters.Desc_seg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal_, False, Nothing, "CategoriaSegmento")
                        _clause.AddJoinCondition(cond )
                    End If

                    Return cond

                End Get
            End Property

            Public ReadOnly Property AtInat_seg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim cond As Talledex.UAU.DAL.JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_seg)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.AtInat_seg)
                    Else
                        cond = new Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_seg, Parameters.AtInat_seg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal_, False, Nothing, "CategoriaSegmento")
                        _clause.AddJoinCondition(cond )
                    End If

                    Return cond

                End Get
            End Property

            Public ReadOnly Property DataCad_seg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim cond As Talledex.UAU.DAL.JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_seg)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.DataCad_seg)
                    Else
                        cond = new Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_seg, Parameters.DataCad_seg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal_, False, Nothing, "CategoriaSegmento")
                        _clause.AddJoinCondition(cond )
                    End If

                    Return cond

                End Get
            End Property

            Public ReadOnly Property UsrCad_seg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim cond As Talledex.UAU.DAL.JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_seg)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.UsrCad_seg)
                    Else
                        cond = new Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_seg, Parameters.UsrCad_seg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal_, False, Nothing, "CategoriaSegmento")
                        _clause.AddJoinCondition(cond )
                    End If

                    Return cond

                End Get
            End Property

            Private _clause as Talledex.UAU.DAL.JoinParameter

            '[end JoinParameter Class]
        End Class

        End Class	'JoinClause

        ''' <summary>
        ''' Shadows the base indexer so that a lookup by alias returns the JoinParameter wrapped in
        ''' a new JoinClause. An unknown alias returns Nothing, so using the result without checking
        ''' it raises a NullReferenceException.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy : Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Default Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Contains(JoinedAlias) Then
                    ' A new wrapper is created on every lookup, so its cached _J fields start
                    ' empty each time. The tear-off's dictionary lookup still returns conditions
                    ' that already exist.
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

        End Class	'JoinsProxy

        ''' <summary>
        ''' Created on first access and handed to Query.SetJoins once; later reads return the same
        ''' list.
        ''' </summary>
        Public ReadOnly Property Joins As JoinsProxy
            Get
                If _joins Is Nothing Then
                    _joins = New JoinsProxy()
                    Me.Query.SetJoins(_joins)
                End If
                Return _joins
            End Get
        End Property

        Private _joins As JoinsProxy = Nothing

#End Region

#Region "AddNew Method"

 ''' <summary>
 ''' Runs only the not-null check. The Catch rethrows with Throw, so the caller receives the
 ''' original exception.
 ''' </summary>
 Private Sub ValidaDados(ByVal objCategoriaSegmentoInfo As CategoriaSegmentoInfo)
       
        Try
            ValidaDadosNotNull(objCategoriaSegmentoInfo)

        Catch ex as Exception
            Throw
        End Try
       
      
       
    End Sub

    Private Sub ValidaDELETE(Num_seg as Integer)


    End Sub

''' <summary>
''' Collects the names of missing required fields into one comma-terminated list and throws a single
''' ExceptionValoresInvalidos carrying it. For example, when only Desc_seg and UsrCad_seg are
''' Nothing, the list is "Desc_seg,UsrCad_seg,". Num_seg and AtInat_seg are not checked here.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objCategoriaSegmentoInfo As CategoriaSegmentoInfo)
        Dim camposNulos as string = ""

        Try
            
            ' A string is flagged only when it is Nothing; an empty string passes this check.
            If objCategoriaSegmentoInfo.Desc_seg is Nothing Then
                camposNulos = camposNulos + "Desc_seg,"
            End If

            If objCategoriaSegmentoInfo.DataCad_seg = "#12:00:00 AM#" Then
                camposNulos = camposNulos + "DataCad_seg,"
            End If

            If objCategoriaSegmentoInfo.UsrCad_seg is Nothing Then
                camposNulos = camposNulos + "UsrCad_seg,"
            End If

           ' The exception is raised only when at least one name was appended.
           If Not (camposNulos = "") Then Throw New ExceptionValoresInvalidos("", camposNulos)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, then chooses a row. With rows loaded, it searches by key and adds a row
    ''' only when the search ends at EOF; with no rows, it always adds one. The five assignments
    ''' then write onto whichever row is current, so when the search leaves the view off EOF, that
    ''' row is overwritten instead of a new one being added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCategoriaSegmentoInfo As CategoriaSegmentoInfo)

        Try

            ValidaDados(objCategoriaSegmentoInfo) 

            If RowCount <> 0 Then ' Tem Registros 
                FindByPrimaryKey(objCategoriaSegmentoInfo)
                If (DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
         
            ' The key is copied from the Info as well, so an added row takes its Num_seg from the
            ' caller.
            Me.Num_seg = objCategoriaSegmentoInfo.Num_seg    
            Me.Desc_seg = objCategoriaSegmentoInfo.Desc_seg    
            Me.AtInat_seg = objCategoriaSegmentoInfo.AtInat_seg    
            Me.DataCad_seg = objCategoriaSegmentoInfo.DataCad_seg    
            Me.UsrCad_seg = objCategoriaSegmentoInfo.UsrCad_seg    

        Catch ex as Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the Info and hands it to the base Insert. This method neither searches nor changes
    ''' the loaded view.
    ''' </summary>
    Public Sub Insert(ByVal objCategoriaSegmentoInfo As CategoriaSegmentoInfo)

        Try

            ValidaDados(objCategoriaSegmentoInfo)
            MyBase.Insert(objCategoriaSegmentoInfo)

        Catch ex as Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Applies the same validation as Insert before the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objCategoriaSegmentoInfo As CategoriaSegmentoInfo)

        Try

            ValidaDados(objCategoriaSegmentoInfo)
            MyBase.Alter(objCategoriaSegmentoInfo)

        Catch ex as Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Delete Method"
    ''' <summary>
    ''' Builds an Info that holds only the key, with the other fields at their defaults, and passes
    ''' it to the Info overload. Num_Seg and Num_seg name the same parameter, because VB identifiers
    ''' are case-insensitive.
    ''' </summary>
    Public Sub Delete(ByVal Num_seg  As Integer)
     Try
            ValidaDELETE(Num_seg)
            Dim objCategoriaSegmentoInfo AS New CategoriaSegmentoInfo
            objCategoriaSegmentoInfo.Num_seg = Num_Seg
            Delete(objCategoriaSegmentoInfo)
            
        Catch ex as Exception
            Throw
        End Try
 End Sub
    ''' <summary>
    ''' Deletes through the base class first. Only afterwards, and only when rows are loaded, is the
    ''' matching row looked up and removed from the view. FindByPrimaryKey runs between
    ''' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro, so the state those two save and restore
    ''' brackets the search.
    ''' </summary>
    Public Sub Delete(ByVal objCategoriaSegmentoInfo As CategoriaSegmentoInfo)
            Dim objCategoriaSegmento As New CategoriaSegmento

        Try
           
            ValidaDELETE(objCategoriaSegmentoInfo.Num_seg)
            MyBase.Delete(objCategoriaSegmentoInfo)
           ' Eliminação da linha no DataView
           If Not (RowCount = 0) Then

            ' Armazenar o filtro atual (caso exista)
            ArmazenarPosicaoEFiltro()

            ' The search uses a fresh Info with only the key set, so the caller's other fields
            ' play no part in finding the row.
            Dim  objCategoriaSegmentoInfoAux As New CategoriaSegmentoInfo
            objCategoriaSegmentoInfoAux.Num_seg = objCategoriaSegmentoInfo.Num_seg  

            FindByPrimaryKey(objCategoriaSegmentoInfoAux)
            ' EOF after the search means no loaded row matched, and the view is left as it is.
            If not Me.DefaultView.EOF Then
                Me.DefaultView.Delete()
                Me.AcceptChanges()
            End If

            ' Alterar o filtro anterior, desfazendo as alterações
            RestaurarPosicaoFiltro()

        End If
        Catch ex as Exception
            Throw
        End Try

    End Sub

#End Region

#Region "GetInfoData" 
''' <summary>
''' Copies the current row into a new Info, the reverse of the assignments in AddNew.
''' </summary>
Public Function GetInfoData() As CategoriaSegmentoInfo
    Dim objCategoriaSegmentoInfo AS CategoriaSegmentoInfo = New CategoriaSegmentoInfo


  ' The object is filled unless the view is at BOF or EOF, which ADO reports when there is no
  ' current row. In that case it comes back holding default values.
  If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

            objCategoriaSegmentoInfo.Num_seg = Me.Num_seg    
            objCategoriaSegmentoInfo.Desc_seg = Me.Desc_seg    
            objCategoriaSegmentoInfo.AtInat_seg = Me.AtInat_seg    
            objCategoriaSegmentoInfo.DataCad_seg = Me.DataCad_seg    
            objCategoriaSegmentoInfo.UsrCad_seg = Me.UsrCad_seg    
   
  End If

        Return objCategoriaSegmentoInfo
End Function

#End Region

End Class
