' Maps the single table named by QuerySource onto the SqlClientEntity base and adds typed and
' string access to its five columns on the current row. Reads go through LoadAll or
' LoadByPrimaryKey. Writes go through the Insert, Alter and Delete wrappers, which validate an
' OcorrenciaRestricaoInfo before handing it to the base class; the base class in turn calls
' GetInsertCommand, GetUpdateCommand or GetDeleteCommand. Where, Aggregate and Joins are lazily
' created builders that register conditions on the shared Query object, so they accumulate until
' their reset methods flush them. The ADO parameter list built in CreateParameters fixes both
' column order and column names for inserts and updates.
#Region "Namespaces Importados"
Imports System
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Data
Imports System.Text
Imports System.Data.SqlClient
Imports System.Collections.Specialized

#End Region

#Region "Arquivo BO: OcorrenciaRestricao.vb"

#End Region

''' <summary>
''' Encapsulates the 'OcorrenciaRestricao' table
''' </summary>	
Public MustInherit Class _OcorrenciaRestricao

    Inherits SqlClientEntity

#Region "Construtores"

    ''' <summary>
    ''' QuerySource is the table name used by every query and command in the class: LoadAll,
    ''' LoadByPrimaryKey, the insert and delete text, and the where and join registrations. It must
    ''' be set before any of them run.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "OcorrenciaRestricao"

    End Sub

#End Region

#Region "AddNew"

    ''' <summary>
    ''' Adds a blank row with no values copied in. The overload that takes an
    ''' OcorrenciaRestricaoInfo validates the data and may reuse an existing row instead.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#End Region

#Region "LoadAll Method"

    ''' <summary>
    ''' Loads every row of the table, with no filter and no parameters. The paramList stays Nothing
    ''' because the statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim paramList As ListDictionary = Nothing

        ' The resulting text is "SELECT * FROM OcorrenciaRestricao". The table name is not
        ' bracketed here, unlike in the other statements.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "LoadByPrimaryKey"

    ''' <summary>
    ''' Loads a row from the 'OcorrenciaRestricao' table
    ''' </summary>		
    ''' <returns>True if successful, False otherwise</returns>
    Public Overridable Function LoadByPrimaryKey(Num_ocr As Integer) As Boolean

        ' Holds the single key parameter. It is passed to the declaration helper and to
        ' LoadFromSql so that the placeholder in the where text is bound to the argument.
        Dim paramList As ListDictionary = New ListDictionary()
        Dim whereClause As String = ""

        ' Pairs the @Num_ocr parameter definition with the caller's value. For example,
        ' LoadByPrimaryKey(7) binds 7 to @Num_ocr.
        paramList.Add(_OcorrenciaRestricao.Parameters.Num_ocr, Num_ocr)

        Dim CmdTextPrimaryKey As String

        ' The command text starts with whatever parameter declarations CriaDeclaracaoParametros
        ' produces from the list. The SELECT statement is appended after them.
        CmdTextPrimaryKey = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        CmdTextPrimaryKey = CmdTextPrimaryKey + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereClause

        ' whereClause was still empty when it was concatenated above, so it adds nothing there.
        ' The primary-key predicate fetched here is appended only in the final call, right after
        ' the trailing "WHERE ".
        whereClause = Me.GetWherePrimaryKey()

        ' Returns the base loader's Boolean result. The text sent is declarations + "SELECT * FROM
        ' [OcorrenciaRestricao] WHERE " + the primary-key predicate.
        Return MyBase.LoadFromSql(CmdTextPrimaryKey + whereClause, paramList, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "Parameters"

    ''' <summary>
    ''' Each property describes one column as an ADO parameter, with its name prefixed by "@", its
    ''' SQL type and its size. The insert, update, delete, where, aggregate and join builders all
    ''' take their parameter definitions from here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' CriaADODBAParameter is called again on every read of this property. Callers such as
        ''' CreateParameters append the result of each read directly to a command.
        ''' </summary>
        Public Shared ReadOnly Property Num_ocr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ocr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_ocr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_ocr", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property RecDesp_ocr() As UAUADODB.Parameter
            Get
                ' Size 1 limits this varchar column's parameter to a single character. Descr_ocr
                ' allows 50.
                Return UAUADODBUtil.CriaADODBAParameter("@RecDesp_ocr", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ocr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ocr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_ocr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_ocr", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

#End Region

#Region "ColumnNames"

    '/// <summary>
    '/// Property which provides access to the physical names of the columns in the table 'OcorrenciaRestricao'
    '/// </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' These constants hold the physical column names without the "@" prefix. They must match
        ''' the parameter names minus "@", because GetInsertCommand derives column names by
        ''' stripping that prefix.
        ''' </summary>
        Public Const Num_ocr As String = "Num_ocr"
        Public Const Descr_ocr As String = "Descr_ocr"
        Public Const RecDesp_ocr As String = "RecDesp_ocr"
        Public Const DataCad_ocr As String = "DataCad_ocr"
        Public Const AtInat_ocr As String = "AtInat_ocr"
    End Class

    '/// <summary>
    '/// Property which provides access to the physical names of the columns in the table 'OcorrenciaRestricao' Versão COM
    '/// </summary>
    Private t_OcorrenciaRestricaoColumnNames As _OcorrenciaRestricao.OcorrenciaRestricaoColumnNames
    ''' <summary>
    ''' Creates the COM-visible name holder on first call and returns the same instance afterwards.
    ''' Its properties return the same strings as the ColumnNames constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As OcorrenciaRestricaoColumnNames
        If (Me.t_OcorrenciaRestricaoColumnNames Is Nothing) Then
            Me.t_OcorrenciaRestricaoColumnNames = New _OcorrenciaRestricao.OcorrenciaRestricaoColumnNames()
        End If
        Return Me.t_OcorrenciaRestricaoColumnNames
    End Function

    '/// <summary>
    '/// Property which provides access to the physical names of the columns in the table 'OcorrenciaRestricao'
    '/// </summary>
    <ComClass()>
    Public Class OcorrenciaRestricaoColumnNames

        ''' <summary>
        ''' These are read-only properties rather than constants, so COM clients (the class carries
        ''' ComClass) can read the column names.
        ''' </summary>
        Public ReadOnly Property Num_ocr As String
            Get
                Return "Num_ocr"
            End Get
        End Property

        Public ReadOnly Property Descr_ocr As String
            Get
                Return "Descr_ocr"
            End Get
        End Property

        Public ReadOnly Property RecDesp_ocr As String
            Get
                Return "RecDesp_ocr"
            End Get
        End Property

        Public ReadOnly Property DataCad_ocr As String
            Get
                Return "DataCad_ocr"
            End Get
        End Property

        Public ReadOnly Property AtInat_ocr As String
            Get
                Return "AtInat_ocr"
            End Get
        End Property

    End Class

#End Region

#Region "ColumnProperties"

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot and its column name to
    ''' the base GetField before reading or writing.
    ''' </summary>
    Private fields As New _OcorrenciaRestricao.MyFields()

    Private Class MyFields
        Public Property Num_ocr() As Field
        Public Property Descr_ocr() As Field
        Public Property RecDesp_ocr() As Field
        Public Property DataCad_ocr() As Field
        Public Property AtInat_ocr() As Field

    End Class

    ''' <summary>
    ''' Reads and writes the integer value of Num_ocr on the current row through the base class's
    ''' typed accessors. The other typed properties follow the same pattern with their own types.
    ''' </summary>
    Public Overridable Property Num_ocr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ocr, "Num_ocr"))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ocr, "Num_ocr"), value)
        End Set
    End Property

    Public Overridable Property Descr_ocr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_ocr, "Descr_ocr"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descr_ocr, "Descr_ocr"), value)
        End Set
    End Property

    Public Overridable Property RecDesp_ocr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.RecDesp_ocr, "RecDesp_ocr"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.RecDesp_ocr, "RecDesp_ocr"), value)
        End Set
    End Property

    Public Overridable Property DataCad_ocr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_ocr, "DataCad_ocr"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_ocr, "DataCad_ocr"), value)
        End Set
    End Property

    Public Overridable Property AtInat_ocr() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_ocr, "AtInat_ocr"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_ocr, "AtInat_ocr"), value)
        End Set
    End Property


    ''' <summary>
    ''' This is the string form of Num_ocr. A null column reads as String.Empty, and a non-empty
    ''' value is converted by SetIntegerAsString before it goes through the typed setter.
    ''' </summary>
    Public Overridable Property s_Num_ocr() As String
        Get
            If Me.IsColumnNull(_OcorrenciaRestricao.ColumnNames.Num_ocr) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ocr, "Num_ocr"))
        End Get
        Set(value As String)
            ' Under VB string comparison, Nothing equals String.Empty, so both "" and Nothing make
            ' the column null instead of being converted. For example, "" clears Num_ocr, while
            ' "42" stores 42.
            If String.Empty = value Then
                Me.SetColumnNull(_OcorrenciaRestricao.ColumnNames.Num_ocr)
            Else
                Me.Num_ocr = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descr_ocr() As String
        Get
            If Me.IsColumnNull(_OcorrenciaRestricao.ColumnNames.Descr_ocr) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_ocr, "Descr_ocr"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_OcorrenciaRestricao.ColumnNames.Descr_ocr)
            Else
                Me.Descr_ocr = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_RecDesp_ocr() As String
        Get
            If Me.IsColumnNull(_OcorrenciaRestricao.ColumnNames.RecDesp_ocr) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.RecDesp_ocr, "RecDesp_ocr"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_OcorrenciaRestricao.ColumnNames.RecDesp_ocr)
            Else
                Me.RecDesp_ocr = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads back as String.Empty. Any other text is converted by SetDateTimeAsString before
    ''' it is stored, so text that will not convert fails in that helper rather than here.
    ''' </summary>
    Public Overridable Property s_DataCad_ocr() As String
        Get
            If Me.IsColumnNull(_OcorrenciaRestricao.ColumnNames.DataCad_ocr) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_ocr, "DataCad_ocr"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_OcorrenciaRestricao.ColumnNames.DataCad_ocr)
            Else
                Me.DataCad_ocr = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' AtInat_ocr is a Byte here and TinyInt in its parameter. The string form follows the same
    ''' null rules as the other s_ properties.
    ''' </summary>
    Public Overridable Property s_AtInat_ocr() As String
        Get
            If Me.IsColumnNull(_OcorrenciaRestricao.ColumnNames.AtInat_ocr) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_ocr, "AtInat_ocr"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_OcorrenciaRestricao.ColumnNames.AtInat_ocr)
            Else
                Me.AtInat_ocr = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' The where builder is created on first access and kept for the entity's lifetime. Conditions
    ''' it registers stay on Query until WhereClause.WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If (Me._whereClause Is Nothing) Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property


    ''' <summary>
    ''' Wraps a BusinessEntity so each column property adds an equality condition on that column to
    ''' the entity's Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the TearOff helper once per WhereClause. Unlike the cached column properties
        ''' below, every read of a TearOff column property registers another condition.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If (Me._tearOff Is Nothing) Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds a new Equal WhereParameter from the column name and its parameter
            ''' definition, then adds it to Query under QuerySource. Reading this twice therefore
            ''' registers two conditions.
            ''' </summary>
            Public ReadOnly Property Num_ocr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_ocr, Parameters.Num_ocr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Registration happens as a side effect of the getter, so merely reading the
                    ' property is enough to add the condition to the next query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_ocr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descr_ocr, Parameters.Descr_ocr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RecDesp_ocr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.RecDesp_ocr, Parameters.RecDesp_ocr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ocr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_ocr, Parameters.DataCad_ocr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_ocr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_ocr, Parameters.AtInat_ocr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Reads TearOff only when nothing is cached yet. Repeated reads of Where.Num_ocr therefore
        ''' return and register one single condition until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Num_ocr() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Num_ocr_W Is Nothing Then
                    Me._Num_ocr_W = TearOff.Num_ocr
                End If
                Return Me._Num_ocr_W
            End Get
        End Property

        Public ReadOnly Property Descr_ocr() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Descr_ocr_W Is Nothing Then
                    Me._Descr_ocr_W = TearOff.Descr_ocr
                End If
                Return Me._Descr_ocr_W
            End Get
        End Property

        Public ReadOnly Property RecDesp_ocr() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._RecDesp_ocr_W Is Nothing Then
                    Me._RecDesp_ocr_W = TearOff.RecDesp_ocr
                End If
                Return Me._RecDesp_ocr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ocr() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._DataCad_ocr_W Is Nothing Then
                    Me._DataCad_ocr_W = TearOff.DataCad_ocr
                End If
                Return Me._DataCad_ocr_W
            End Get
        End Property

        Public ReadOnly Property AtInat_ocr() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._AtInat_ocr_W Is Nothing Then
                    Me._AtInat_ocr_W = TearOff.AtInat_ocr
                End If
                Return Me._AtInat_ocr_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Clearing only the cached fields would leave old conditions in
        ''' Query, and flushing only Query would leave cached parameters that are no longer
        ''' registered, so later reads would not add them back.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Num_ocr_W = Nothing
            Me._Descr_ocr_W = Nothing
            Me._RecDesp_ocr_W = Nothing
            Me._DataCad_ocr_W = Nothing
            Me._AtInat_ocr_W = Nothing

            ' Removes every where parameter from the shared Query object, including ones added
            ' through TearOff that were never cached here.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Num_ocr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Descr_ocr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _RecDesp_ocr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataCad_ocr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _AtInat_ocr_W As Talledex.UAU.DAL.WhereParameter = Nothing

        Private _tearOff As TearOffWhereParameter
        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' The aggregate builder is created on first access and reused. The parameters it adds remain
    ''' on Query until AggregateClause.AggregateClauseReset flushes them.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (Me._aggregateClause Is Nothing) Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Mirrors WhereClause but registers AggregateParameter objects through AddAggregateParameter.
    ''' No operand or table name is passed.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If (Me._tearOff Is Nothing) Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read creates a new AggregateParameter for the column and appends it to Query.
            ''' This holds for every TearOff aggregate property.
            ''' </summary>
            Public ReadOnly Property Num_ocr() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_ocr, Parameters.Num_ocr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_ocr() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descr_ocr, Parameters.Descr_ocr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RecDesp_ocr() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.RecDesp_ocr, Parameters.RecDesp_ocr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ocr() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_ocr, Parameters.DataCad_ocr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_ocr() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AtInat_ocr, Parameters.AtInat_ocr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first aggregate parameter so repeated reads add it to Query only once, until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_ocr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Num_ocr_W Is Nothing Then
                    Me._Num_ocr_W = TearOff.Num_ocr
                End If
                Return Me._Num_ocr_W
            End Get
        End Property

        Public ReadOnly Property Descr_ocr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Descr_ocr_W Is Nothing Then
                    Me._Descr_ocr_W = TearOff.Descr_ocr
                End If
                Return Me._Descr_ocr_W
            End Get
        End Property

        Public ReadOnly Property RecDesp_ocr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._RecDesp_ocr_W Is Nothing Then
                    Me._RecDesp_ocr_W = TearOff.RecDesp_ocr
                End If
                Return Me._RecDesp_ocr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ocr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._DataCad_ocr_W Is Nothing Then
                    Me._DataCad_ocr_W = TearOff.DataCad_ocr
                End If
                Return Me._DataCad_ocr_W
            End Get
        End Property

        Public ReadOnly Property AtInat_ocr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._AtInat_ocr_W Is Nothing Then
                    Me._AtInat_ocr_W = TearOff.AtInat_ocr
                End If
                Return Me._AtInat_ocr_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from Query, so the next property
        ''' read registers a fresh one.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Num_ocr_W = Nothing
            Me._Descr_ocr_W = Nothing
            Me._RecDesp_ocr_W = Nothing
            Me._DataCad_ocr_W = Nothing
            Me._AtInat_ocr_W = Nothing

            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_ocr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Descr_ocr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _RecDesp_ocr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataCad_ocr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _AtInat_ocr_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _tearOff As TearOffAggregateParameter
        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class

#End Region
    ''' <summary>
    ''' Both builders start as Nothing and are created on first use by the Where and Aggregate
    ''' properties.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

#Region "QueryItem"

    ''' <summary>
    ''' Builds a positional INSERT from whatever parameters CreateParameters appended. The column
    ''' list and the "?" placeholders are therefore always in the same order as those parameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim fields As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Appends the five column parameters, so the loop below never sees an empty collection and
        ' the trimming of the final comma is always valid.
        Me.CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            fields.Append("[")
            ' Turns the parameter name "@Num_ocr" into the column "[Num_ocr]". This relies on each
            ' parameter name being "@" followed by the column name.
            fields.Append(p.Name.Replace("@", ""))
            fields.Append("],")
            ' Adds one "?" placeholder per parameter, matched by position rather than by name.
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With five parameters this gives INSERT
        ' INTO [OcorrenciaRestricao]
        ' ([Num_ocr],[Descr_ocr],[RecDesp_ocr],[DataCad_ocr],[AtInat_ocr]) VALUES (?,?,?,?,?).
        cmd.CommandText = $"INSERT INTO [{Me.QuerySource}] ({fields.ToString(0, (fields.Length - 1))}) VALUES ({values.ToString(0, (values.Length - 1))})  "
        Return cmd

    End Function

    ''' <summary>
    ''' Appends all five column parameters and lets the base GetSQLUpdate build the statement text
    ''' from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        ' GetSQLUpdate receives the parameter collection, so the update statement is derived from
        ' the parameters appended in CreateParameters.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended, because the DELETE filters on the primary key alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim where As New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Num_ocr is the only entry returned by GetPrimaryKeyFields, so this single parameter
        ' covers the whole key.
        cmd.Parameters.Append(_OcorrenciaRestricao.Parameters.Num_ocr)
        ' Create the SQL.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The parameter declarations come first and the DELETE follows, with its where text taken
        ' from GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order here fixes the column order of the generated INSERT and the parameter order given
    ''' to GetSQLUpdate. Adding a column means adding it here as well as to Parameters and
    ''' ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_OcorrenciaRestricao.Parameters.Num_ocr)
        cmd.Parameters.Append(_OcorrenciaRestricao.Parameters.Descr_ocr)
        cmd.Parameters.Append(_OcorrenciaRestricao.Parameters.RecDesp_ocr)
        cmd.Parameters.Append(_OcorrenciaRestricao.Parameters.DataCad_ocr)
        cmd.Parameters.Append(_OcorrenciaRestricao.Parameters.AtInat_ocr)

    End Sub

#End Region

#Region "Helper Methods"
    ''' <summary>
    ''' Returns a one-element array, because the key is the single column Num_ocr. Dim _keys(0)
    ''' declares upper bound 0, which gives exactly one slot.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim _keys(0) As String
        _keys(0) = _OcorrenciaRestricao.ColumnNames.Num_ocr

        Return _keys
    End Function

    '''<summary>
    ''' Busca um registro pela ordem de chegada
    ''' </summary>
    ''' <param name="Index">Posição</param>
    Public Sub Item(Index As Integer)
        ' When Index is at or past the row count, the cursor moves RowCount - 1 times from
        ' the first row and ends on the last row. With 4 rows, Item(10) makes 3 moves.
        If (Index >= Me.RowCount) Then
            ' Rewind puts the cursor on the first row. The loop then makes RowCount - 1 moves, so
            ' it ends on the last row.
            Me.Rewind()
            ' With RowCount 0 or 1 the upper bound is -2 or -1, so the loop body never runs and
            ' the cursor stays where Rewind put it.
            For i As Integer = 0 To (Me.RowCount - 2)
                Me.MoveNext()
            Next

        ElseIf (Index <= 0) Then
            ' Zero and negative indexes both land on the first row.
            Me.Rewind()
        Else
            Me.Rewind()
            ' Makes exactly Index moves from the first row, so the position is zero-based. For
            ' example, Item(2) runs the loop for i = 0 and 1 and ends on the third row.
            For i As Integer = 0 To (Index - 1)
                Me.MoveNext()

            Next
        End If

    End Sub

#End Region

#Region "Joins"

    ''' <summary>
    ''' Creates the join list on first access and hands it to Query once through SetJoins, so later
    ''' joins added to the same list reach the query without another registration.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy()
                ' SetJoins runs only inside this branch, so replacing _joins elsewhere would not
                ' be seen by Query.
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Looks up a join by its alias and returns a new JoinClause wrapper on each call. An alias
        ''' that is not in the list returns Nothing, not an error.
        ''' </summary>
        Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As _OcorrenciaRestricao.JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Each call wraps the same JoinParameter in a new JoinClause, so the
                    ' JoinClause's cached _J fields do not carry over between calls. The TearOff
                    ' lookup by column name still finds conditions that were already added.
                    Return New _OcorrenciaRestricao.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and adds conditions that compare this table's columns within that
    ''' join.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Creates the TearOff helper once per JoinClause, bound to the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If (Me._tearOff Is Nothing) Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name to the join parameter as an extra result column taken from the
        ''' joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the conditions on the JoinParameter and also the cached references. Otherwise the
        ''' cached properties would return conditions that are no longer registered.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_ocr_J = Nothing
            Me._Descr_ocr_J = Nothing
            Me._RecDesp_ocr_J = Nothing
            Me._DataCad_ocr_J = Nothing
            Me._AtInat_ocr_J = Nothing
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Returns the existing condition for this column if the JoinParameter already has one.
            ''' Otherwise it creates and registers one, so repeated reads never duplicate the
            ''' condition.
            ''' </summary>
            Public ReadOnly Property Num_ocr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincondition As Talledex.UAU.DAL.JoinCondition
                    ' The key is the bare column name. AddJoinCondition uses "[alias].[column]"
                    ' keys when another clause is given, so the two forms never collide.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ocr) Then
                        joincondition = Me._clause.JoinConditions(ColumnNames.Num_ocr)
                    Else
                        ' Creates an Equal condition for the column with an empty third argument,
                        ' False, Nothing and the table name as the final argument, then adds it to
                        ' the join.
                        joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_ocr, Parameters.Num_ocr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaRestricao")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property Descr_ocr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincondition As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_ocr) Then
                        joincondition = Me._clause.JoinConditions(ColumnNames.Descr_ocr)
                    Else
                        joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descr_ocr, Parameters.Descr_ocr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaRestricao")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property RecDesp_ocr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincondition As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.RecDesp_ocr) Then
                        joincondition = Me._clause.JoinConditions(ColumnNames.RecDesp_ocr)
                    Else
                        joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.RecDesp_ocr, Parameters.RecDesp_ocr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaRestricao")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property DataCad_ocr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincondition As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ocr) Then
                        joincondition = Me._clause.JoinConditions(ColumnNames.DataCad_ocr)
                    Else
                        joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_ocr, Parameters.DataCad_ocr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaRestricao")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property AtInat_ocr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joincondition As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_ocr) Then
                        joincondition = Me._clause.JoinConditions(ColumnNames.AtInat_ocr)
                    Else
                        joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_ocr, Parameters.AtInat_ocr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaRestricao")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Adds or reuses a condition built from an arbitrary parameter, optionally qualified by
        ''' another join's alias. The operand applies only when the condition is new, and an
        ''' existing condition with the same key is returned unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,
                            Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim joincondition As Talledex.UAU.DAL.JoinCondition
            Dim ColumnKey As String

            ' With no source clause, the key is the column name taken from the parameter. For
            ' example, "@Num_ocr" becomes "Num_ocr".
            If FromJoinClause Is Nothing Then
                ColumnKey = ColumnParameter.Name.Replace("@", "")
            Else
                ' Qualifies the column with the other join's alias. With alias T1 and parameter
                ' "@Num_ocr", the key is "[T1].[Num_ocr]".
                ColumnKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Looking up by key first means a second call with the same column and alias returns
            ' the stored condition, even if a different Operand is passed.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnKey) Then
                joincondition = CType(Me._joinparameter.JoinConditions(ColumnKey), Talledex.UAU.DAL.JoinCondition)
            Else
                joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincondition)
            End If

            Return joincondition

        End Function

        ''' <summary>
        ''' Caches the condition returned by TearOff in this wrapper. Because TearOff reuses
        ''' existing conditions by key, the cache changes nothing in the query.
        ''' </summary>
        Public ReadOnly Property Num_ocr() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Num_ocr_J Is Nothing Then
                    Me._Num_ocr_J = TearOff.Num_ocr
                End If
                Return Me._Num_ocr_J
            End Get
        End Property

        Public ReadOnly Property Descr_ocr() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Descr_ocr_J Is Nothing Then
                    Me._Descr_ocr_J = TearOff.Descr_ocr
                End If
                Return Me._Descr_ocr_J
            End Get
        End Property

        Public ReadOnly Property RecDesp_ocr() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._RecDesp_ocr_J Is Nothing Then
                    Me._RecDesp_ocr_J = TearOff.RecDesp_ocr
                End If
                Return Me._RecDesp_ocr_J
            End Get
        End Property

        Public ReadOnly Property DataCad_ocr() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataCad_ocr_J Is Nothing Then
                    Me._DataCad_ocr_J = TearOff.DataCad_ocr
                End If
                Return Me._DataCad_ocr_J
            End Get
        End Property

        Public ReadOnly Property AtInat_ocr() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._AtInat_ocr_J Is Nothing Then
                    Me._AtInat_ocr_J = TearOff.AtInat_ocr
                End If
                Return Me._AtInat_ocr_J
            End Get
        End Property

        Private _Num_ocr_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Descr_ocr_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _RecDesp_ocr_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_ocr_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AtInat_ocr_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
    End Class

    ''' <summary>
    ''' Starts as Nothing, and the Joins property fills it and registers it with Query on first use.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Métodos GLB"
    ' Metodos "Valida" devem receber a tupla a ser validada (objInfo) e opcionalmente o tipo de transação (add ou update).

    Private Sub ValidaDados(objOcorrenciaRestricaoInfo As OcorrenciaRestricaoInfo)
        ' The Try/Catch only rethrows, so any exception from the not-null check reaches the caller
        ' with its original stack.
        Try

            ValidaDadosNotNull(objOcorrenciaRestricaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '''<summary>
    ''' Validar regras de exclusão
    ''' </summary>
    Private Sub ValidaDELETE(Num_ocr As Integer)
        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects the name of every required field that is missing into one comma-terminated list,
    ''' then throws once. If Descr_ocr and DataCad_ocr are both unset, the message text is
    ''' "Descr_ocr,DataCad_ocr,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objOcorrenciaRestricaoInfo As OcorrenciaRestricaoInfo)
        Dim msgError As String = ""
        Try
            ' Only Nothing counts as missing for the string fields. An empty string passes this
            ' check.
            If objOcorrenciaRestricaoInfo.Descr_ocr Is Nothing Then
                msgError += "Descr_ocr,"
            End If

            If objOcorrenciaRestricaoInfo.RecDesp_ocr Is Nothing Then
                msgError += "RecDesp_ocr,"
            End If

            ' DataCad_ocr counts as not filled when it equals the value CDate parses from this
            ' midnight-only literal.
            If objOcorrenciaRestricaoInfo.DataCad_ocr = CDate("#12:00:00 AM#") Then
                msgError += "DataCad_ocr,"
            End If

            ' The exception is raised only after all three checks, so every missing field is
            ' reported in one message.
            If msgError <> "" Then ' Propriedade(s) não preenchida(s)
                ' Passes an empty first argument and the accumulated field list as the second to
                ' ExceptionValoresInvalidos.
                Throw New ExceptionValoresInvalidos("", msgError)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    '''<summary>
    ''' Instancia uma nova Ocorrencia Restricao  e atribui os valores do 
    ''' VO para o BO
    ''' </summary>
    Public Overloads Sub AddNew(objOcorrenciaRestricaoInfo As OcorrenciaRestricaoInfo)
        Try
            ValidaDados(objOcorrenciaRestricaoInfo)


            ' Validation has already passed, so invalid input never adds a row. With no rows
            ' loaded, the new row is always added without a search.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' Positions the cursor on the row whose key matches the info object, if the loaded
                ' rows contain one.
                Me.FindByPrimaryKey(objOcorrenciaRestricaoInfo)

                ' EOF after the search means the key was not found, so a new row is added.
                ' Otherwise the matching row is overwritten below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If

            ' All five columns are copied into the current row, which is either the new row or the
            ' found one. The key is copied too, so an existing row keeps its own key.
            Me.Num_ocr = objOcorrenciaRestricaoInfo.Num_ocr
            Me.Descr_ocr = objOcorrenciaRestricaoInfo.Descr_ocr
            Me.RecDesp_ocr = objOcorrenciaRestricaoInfo.RecDesp_ocr
            Me.DataCad_ocr = objOcorrenciaRestricaoInfo.DataCad_ocr
            Me.AtInat_ocr = objOcorrenciaRestricaoInfo.AtInat_ocr

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Insere uma ocorrencia restrição com todos os campos.
    ''' </summary>
    ''' <param name="objOcorrenciaRestricaoInfo">Objeto com os dados do codRestricao a ser inserido</param>
    Public Sub Insert(objOcorrenciaRestricaoInfo As OcorrenciaRestricaoInfo)
        ' The info object is validated before the base insert runs, so a missing required field
        ' stops the insert before any command is built.
        Try
            Me.ValidaDados(objOcorrenciaRestricaoInfo)

            ' The base Insert takes the info object; the text of the statement comes from this
            ' class's GetInsertCommand.
            MyBase.Insert(objOcorrenciaRestricaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera a ocorrencia restrição 
    ''' </summary>
    ''' <param name="objOcorrenciaRestricaoInfo">Objeto com os dados do codRestricao a ser alterada</param>
    Public Sub Alter(objOcorrenciaRestricaoInfo As OcorrenciaRestricaoInfo)
        ' Runs the same not-null validation as Insert before the base Alter performs the update.
        Try
            Me.ValidaDados(objOcorrenciaRestricaoInfo)

            MyBase.Alter(objOcorrenciaRestricaoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    '''<summary>
    ''' Delete a ocorrencia restrição 
    ''' </summary>
    ''' <param name="Num_ocr">Código da ocorrencia</param>
    Public Sub Delete(Num_ocr As Integer)
        ' The Try/Catch only rethrows, so exceptions from validation or deletion propagate
        ' unchanged.
        Try
            ' validações
            Me.ValidaDELETE(Num_ocr)

            ' cria um objeto com o VO preenchido
            Dim objocorenciaRestricaoInfo As New OcorrenciaRestricaoInfo
            ' Only the key is set, because the overload below needs nothing but Num_ocr to delete
            ' and to find the local row.
            objocorenciaRestricaoInfo.Num_ocr = Num_ocr

            ' Calls the overload that takes the info object, which deletes the row and also
            ' removes it from the rows loaded in memory.
            Me.Delete(objocorenciaRestricaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '''<summary>
    ''' Delete a ocorrencia restringe 
    ''' </summary>
    ''' <param name="objOcorrenciaRestricaoInfo">Objeto com os dados da ocorrencia Restricaoa ser deletada</param>
    Public Sub Delete(objOcorrenciaRestricaoInfo As OcorrenciaRestricaoInfo)
        Dim spk As New OcorrenciaRestricao
        Try

            ' validações
            Me.ValidaDELETE(objOcorrenciaRestricaoInfo.Num_ocr)

            ' deleta o objeto
            MyBase.Delete(objOcorrenciaRestricaoInfo)

            ' se o BO não estiver vazio
            If Not Me.RowCount = 0 Then

                ' armazena o filtro
                Me.ArmazenarPosicaoEFiltro()

                ' A separate info object carrying only the key is used for the local search.
                Dim objOcorrenciaRestricaoInfoFind As New OcorrenciaRestricaoInfo()
                objOcorrenciaRestricaoInfoFind.Num_ocr = objOcorrenciaRestricaoInfo.Num_ocr


                ' This search moves the cursor, which is why the position and filter were stored
                ' first and are restored afterwards.
                Me.FindByPrimaryKey(objOcorrenciaRestricaoInfoFind)

                ' If the deleted key is not among the loaded rows, the in-memory set is left as it
                ' is.
                If Not (Me.DefaultView.EOF) Then
                    ' Removes the current row from the loaded view and accepts the change, so the
                    ' row that was already deleted through MyBase.Delete disappears locally too.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' restaura o filtro 
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    '''<summary>
    ''' Retorna um objeto preenchido com os valores do banco de dados
    ''' </summary>
    Public Function GetInfoData() As OcorrenciaRestricaoInfo
        ' A new info object is created on every call, so changes to it do not write back to the
        ' entity's row.
        Dim objOcorrenciaRestricaoInfo As New OcorrenciaRestricaoInfo()

        ' Values are copied only when there is a current row, meaning neither EOF nor BOF.
        ' Otherwise the returned object keeps its default values.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            objOcorrenciaRestricaoInfo.Num_ocr = Me.Num_ocr
            objOcorrenciaRestricaoInfo.Descr_ocr = Me.Descr_ocr
            objOcorrenciaRestricaoInfo.RecDesp_ocr = Me.RecDesp_ocr
            objOcorrenciaRestricaoInfo.DataCad_ocr = Me.DataCad_ocr
            objOcorrenciaRestricaoInfo.AtInat_ocr = Me.AtInat_ocr
        End If
        Return objOcorrenciaRestricaoInfo
    End Function

#End Region


End Class
