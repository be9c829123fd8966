' Maps the ConfigTributacao table onto an entity over a recordset held by SqlClientEntity, with
' typed properties and string-facade properties for each of its eight columns. All SQL built here
' takes its table name from QuerySource, so the constructor must set it before any load, insert,
' update or delete. Write commands share one ordered parameter set from CreateParameters. The
' lazily created Where, Aggregate and Joins helpers register their conditions into the base Query.
' The Info-object methods check required fields before delegating to the base class, and keep the
' locally loaded rows in step with the database.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Imports System.Text
Imports System.Runtime.InteropServices
#End Region

#Region "_ConfigTributacao Class"
''' <summary>
''' Encapsulates functionality in underlying databse objects. 
''' </summary>
Public MustInherit Class _ConfigTributacao
    Inherits SqlClientEntity

    Public Sub New()
        ' Every SQL string built in this class reads the table name from QuerySource, so it must
        ' be set here before any Load, Get*Command or Where call runs.
        Me.QuerySource = "ConfigTributacao"
    End Sub

#Region "Standard Persistence Interface Methods"


    ''' <summary>
    ''' AddNew
    ''' </summary>
    Public Overrides Sub AddNew()
        ' Adds a blank row with no validation. The overload taking a ConfigTributacaoInfo
        ' validates first, and may reuse an existing row instead of adding one.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Load all records from linked database table.
    ''' </summary>
    ''' <returns> True on success.</returns>
    Public Function [LoadAll]() As Boolean
        ' No parameters are needed for an unfiltered select, so an empty (Nothing) list is passed
        ' along with a plain-text command type.
        Dim paramList As System.Collections.Specialized.ListDictionary = Nothing
        ' Each column is read with SELECT *, so the typed properties below find their fields by
        ' column name rather than by position.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads a <see cref="ConfigTributacao"</see> object and all properties from primary key.
    ''' </summary>
    ''' <remarks>
    ''' It will selects all columns from database table.
    ''' </remarks>
    ''' <param name="CodTipoTrib_ctrib">Chave primária:Codigo do Tipo da Tributação.</param>
    ''' <returns>Returns true on success, if no records were found it returns false.</returns>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal CodTipoTrib_ctrib As System.Byte) As Boolean

        ' The list is keyed by the parameter object and holds the key value. The same list both
        ' builds the declaration prefix and supplies the value at execution.
        Dim paramList As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        ' This is still empty when the WHERE keyword is appended two lines below. The real key
        ' condition is set afterwards and concatenated onto sql only in the LoadFromSql call.
        Dim whereCondition As String = ""
        paramList.Add(_ConfigTributacao.Parameters.CodTipoTrib_ctrib, CodTipoTrib_ctrib)

        ' The text starts with the parameter declarations made from paramList, so the key
        ' condition produced by the base can refer to @CodTipoTrib_ctrib.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " + whereCondition
        ' The base builds the condition from the key columns that GetPrimaryKeyFields reports.
        ' That is only CodTipoTrib_ctrib, which matches the single parameter added above.
        whereCondition = MyBase.GetWherePrimaryKey()

        ' The final text is the declarations, then SELECT * FROM [ConfigTributacao] WHERE, then
        ' the key condition. The base's result is returned unchanged.
        Return MyBase.LoadFromSql(sql & whereCondition, paramList, UAUADODB.CommandTypeEnum.adCmdText)
    End Function


#End Region


#Region "Standard Property Methods"
    ''' <summary>
    ''' Exposes the column names to COM callers, which cannot reach the ComVisible(False)
    ''' ColumnNames constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigTributacaoColumnNames
        ' A Static local in an instance method keeps one value per entity instance. The first call
        ' creates the names object, and every later call returns that same object.
        Static li As ConfigTributacaoColumnNames
        If (li Is Nothing) Then
            li = New ConfigTributacaoColumnNames()
        End If

        Return li
    End Function

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property CodTipoTrib_ctrib() As System.Byte
        Get
            ' Every typed getter passes its slot in the private fields holder, together with the
            ' column name, to GetField. The base then reads the value through that field as the
            ' matching type.
            Return MyBase.GetByte(Me.GetField(fields.CodTipoTrib_ctrib, ColumnNames.CodTipoTrib_ctrib))
        End Get
        Set(ByVal Value As System.Byte)
            ' Writes go through the same GetField lookup as reads, so the value lands on the row
            ' the recordset cursor currently points at.
            MyBase.SetByte(Me.GetField(fields.CodTipoTrib_ctrib, ColumnNames.CodTipoTrib_ctrib), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property Descricao_ctrib() As System.String
        Get
            ' The getters and setters follow one pattern, differing only in the Get/Set method
            ' that matches the column's .NET type. The string columns Descricao_ctrib and
            ' UsrAlt_ctrib use GetString and SetString.
            Return MyBase.GetString(Me.GetField(fields.Descricao_ctrib, ColumnNames.Descricao_ctrib))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(Me.GetField(fields.Descricao_ctrib, ColumnNames.Descricao_ctrib), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property AliqBaseCSLL_ctrib() As System.Double
        Get
            ' The three rate columns and the limit column are all read as Double. The base type
            ' conversions stay the same whatever numeric arguments the Parameters class passes for
            ' them.
            Return MyBase.GetDouble(Me.GetField(fields.AliqBaseCSLL_ctrib, ColumnNames.AliqBaseCSLL_ctrib))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.AliqBaseCSLL_ctrib, ColumnNames.AliqBaseCSLL_ctrib), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property AliqBaseIR_ctrib() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.AliqBaseIR_ctrib, ColumnNames.AliqBaseIR_ctrib))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.AliqBaseIR_ctrib, ColumnNames.AliqBaseIR_ctrib), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property LimiteExcedenteIR_ctrib() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.LimiteExcedenteIR_ctrib, ColumnNames.LimiteExcedenteIR_ctrib))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.LimiteExcedenteIR_ctrib, ColumnNames.LimiteExcedenteIR_ctrib), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property AliqExcedenteIR_ctrib() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.AliqExcedenteIR_ctrib, ColumnNames.AliqExcedenteIR_ctrib))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.AliqExcedenteIR_ctrib, ColumnNames.AliqExcedenteIR_ctrib), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property UsrAlt_ctrib() As System.String
        Get
            Return MyBase.GetString(Me.GetField(fields.UsrAlt_ctrib, ColumnNames.UsrAlt_ctrib))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(Me.GetField(fields.UsrAlt_ctrib, ColumnNames.UsrAlt_ctrib), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property DataAlt_ctrib() As System.DateTime
        Get
            ' DataAlt_ctrib is the only DateTime column, and ValidaDadosNotNull also checks it
            ' before writes.
            Return MyBase.GetDateTime(Me.GetField(fields.DataAlt_ctrib, ColumnNames.DataAlt_ctrib))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(Me.GetField(fields.DataAlt_ctrib, ColumnNames.DataAlt_ctrib), Value)
        End Set
    End Property


#End Region

#Region "UAU 5.1 Friend/Private Properties and Functions"

#Region "UAU 5.1 Entity column properties"

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property s_CodTipoTrib_ctrib() As String
        Get
            ' In the string facade, SQL null and the empty string are the same thing. A null
            ' column reads back as String.Empty instead of failing in a typed conversion.
            If (MyBase.IsColumnNull(ConfigTributacao.ColumnNames.CodTipoTrib_ctrib)) Then
                Return String.Empty
            Else
                ' Non-null values are formatted to text by the base converter for the column's
                ' type.
                Return MyBase.GetByteAsString(Me.GetField(fields.CodTipoTrib_ctrib, ColumnNames.CodTipoTrib_ctrib))
            End If
        End Get
        Set(ByVal Value As String)
            ' Assigning "" stores SQL null, not an empty value. For example, s_CodTipoTrib_ctrib =
            ' "" nulls the key column, and reading it back gives "" again.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodTipoTrib_ctrib)
            Else
                ' Non-empty text is parsed by the base and then assigned through the typed
                ' property, so it takes the same GetField path as a direct typed write.
                CodTipoTrib_ctrib = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property s_Descricao_ctrib() As String
        Get
            If (MyBase.IsColumnNull(ConfigTributacao.ColumnNames.Descricao_ctrib)) Then
                Return String.Empty
            Else
                ' Because "" maps to null, the facade cannot store an empty description. An empty
                ' string set here reads back from a null column.
                Return MyBase.GetStringAsString(Me.GetField(fields.Descricao_ctrib, ColumnNames.Descricao_ctrib))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_ctrib)
            Else
                Descricao_ctrib = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property s_AliqBaseCSLL_ctrib() As String
        Get
            If (MyBase.IsColumnNull(ConfigTributacao.ColumnNames.AliqBaseCSLL_ctrib)) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.AliqBaseCSLL_ctrib, ColumnNames.AliqBaseCSLL_ctrib))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.AliqBaseCSLL_ctrib)
            Else
                ' For example, s_AliqBaseCSLL_ctrib = "" nulls the column. Any other text is
                ' parsed by SetDoubleAsString, and the parsed value is written through
                ' AliqBaseCSLL_ctrib.
                AliqBaseCSLL_ctrib = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property s_AliqBaseIR_ctrib() As String
        Get
            If (MyBase.IsColumnNull(ConfigTributacao.ColumnNames.AliqBaseIR_ctrib)) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.AliqBaseIR_ctrib, ColumnNames.AliqBaseIR_ctrib))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.AliqBaseIR_ctrib)
            Else
                AliqBaseIR_ctrib = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property s_LimiteExcedenteIR_ctrib() As String
        Get
            If (MyBase.IsColumnNull(ConfigTributacao.ColumnNames.LimiteExcedenteIR_ctrib)) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.LimiteExcedenteIR_ctrib, ColumnNames.LimiteExcedenteIR_ctrib))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.LimiteExcedenteIR_ctrib)
            Else
                LimiteExcedenteIR_ctrib = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property s_AliqExcedenteIR_ctrib() As String
        Get
            If (MyBase.IsColumnNull(ConfigTributacao.ColumnNames.AliqExcedenteIR_ctrib)) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.AliqExcedenteIR_ctrib, ColumnNames.AliqExcedenteIR_ctrib))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.AliqExcedenteIR_ctrib)
            Else
                AliqExcedenteIR_ctrib = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property s_UsrAlt_ctrib() As String
        Get
            If (MyBase.IsColumnNull(ConfigTributacao.ColumnNames.UsrAlt_ctrib)) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.UsrAlt_ctrib, ColumnNames.UsrAlt_ctrib))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_ctrib)
            Else
                UsrAlt_ctrib = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to the database column, with the same name.
    ''' </summary>
    Public Overridable Property s_DataAlt_ctrib() As String
        Get
            If (MyBase.IsColumnNull(ConfigTributacao.ColumnNames.DataAlt_ctrib)) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataAlt_ctrib, ColumnNames.DataAlt_ctrib))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_ctrib)
            Else
                ' The date text is parsed by SetDateTimeAsString before the typed DateTime write.
                ' Its accepted format is whatever that base method allows.
                DataAlt_ctrib = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


#End Region

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property here calls the parameter factory on every access, and nothing is cached in
    ''' this class. Each name is "@" plus the column name, which GetInsertCommand and
    ''' AddJoinCondition rely on when they strip the "@" to get the column back.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property CodTipoTrib_ctrib() As UAUADODB.Parameter
            Get
                ' The key parameter is a tinyint, matching the Byte type of CodTipoTrib_ctrib in
                ' the typed property and in the Delete overload.
                Return UAUADODBUtil.CriaADODBAParameter("@CodTipoTrib_ctrib", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_ctrib() As UAUADODB.Parameter
            Get
                ' The text columns are declared as VarChar with their sizes. Descricao_ctrib takes
                ' 50 and UsrAlt_ctrib takes 8.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_ctrib", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property AliqBaseCSLL_ctrib() As UAUADODB.Parameter
            Get
                ' The double-typed parameters use the ADO data type enum and pass two numeric
                ' arguments, while the others use SqlDbType with one.
                Return UAUADODBUtil.CriaADODBAParameter("@AliqBaseCSLL_ctrib", UAUADODB.DataTypeEnum.adDouble, 9, 6)
            End Get
        End Property

        Public Shared ReadOnly Property AliqBaseIR_ctrib() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AliqBaseIR_ctrib", UAUADODB.DataTypeEnum.adDouble, 9, 6)
            End Get
        End Property

        Public Shared ReadOnly Property LimiteExcedenteIR_ctrib() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@LimiteExcedenteIR_ctrib", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property AliqExcedenteIR_ctrib() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AliqExcedenteIR_ctrib", UAUADODB.DataTypeEnum.adDouble, 9, 6)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_ctrib() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ctrib", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_ctrib() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_ctrib", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Its properties return the same strings as the ColumnNames constants below, so the two lists
    ''' must be edited together.
    ''' </summary>
    <ComClass()> _
    Public Class ConfigTributacaoColumnNames

        Public ReadOnly Property CodTipoTrib_ctrib() As String
            Get
                Return ("CodTipoTrib_ctrib")
            End Get
        End Property


        Public ReadOnly Property Descricao_ctrib() As String
            Get
                Return ("Descricao_ctrib")
            End Get
        End Property


        Public ReadOnly Property AliqBaseCSLL_ctrib() As String
            Get
                Return ("AliqBaseCSLL_ctrib")
            End Get
        End Property


        Public ReadOnly Property AliqBaseIR_ctrib() As String
            Get
                Return ("AliqBaseIR_ctrib")
            End Get
        End Property


        Public ReadOnly Property LimiteExcedenteIR_ctrib() As String
            Get
                Return ("LimiteExcedenteIR_ctrib")
            End Get
        End Property


        Public ReadOnly Property AliqExcedenteIR_ctrib() As String
            Get
                Return ("AliqExcedenteIR_ctrib")
            End Get
        End Property


        Public ReadOnly Property UsrAlt_ctrib() As String
            Get
                Return ("UsrAlt_ctrib")
            End Get
        End Property


        Public ReadOnly Property DataAlt_ctrib() As String
            Get
                Return ("DataAlt_ctrib")
            End Get
        End Property


    End Class

    ''' <summary>
    ''' These constants are the single source of column names for field lookups, null checks,
    ''' parameter mapping and where, aggregate and join conditions.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const CodTipoTrib_ctrib As String = "CodTipoTrib_ctrib"
        Public Const Descricao_ctrib As String = "Descricao_ctrib"
        Public Const AliqBaseCSLL_ctrib As String = "AliqBaseCSLL_ctrib"
        Public Const AliqBaseIR_ctrib As String = "AliqBaseIR_ctrib"
        Public Const LimiteExcedenteIR_ctrib As String = "LimiteExcedenteIR_ctrib"
        Public Const AliqExcedenteIR_ctrib As String = "AliqExcedenteIR_ctrib"
        Public Const UsrAlt_ctrib As String = "UsrAlt_ctrib"
        Public Const DataAlt_ctrib As String = "DataAlt_ctrib"

    End Class

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Holds one Field slot per column. Each is passed to GetField next to the column name, so the
    ''' slot and the name must refer to the same column.
    ''' </summary>
    Private Class MyFields
        Public Property CodTipoTrib_ctrib As UAUADODB.Field
        Public Property Descricao_ctrib As UAUADODB.Field
        Public Property AliqBaseCSLL_ctrib As UAUADODB.Field
        Public Property AliqBaseIR_ctrib As UAUADODB.Field
        Public Property LimiteExcedenteIR_ctrib As UAUADODB.Field
        Public Property AliqExcedenteIR_ctrib As UAUADODB.Field
        Public Property UsrAlt_ctrib As UAUADODB.Field
        Public Property DataAlt_ctrib As UAUADODB.Field
    End Class
    ''' <summary>
    ''' One holder is created per entity instance, and its slots start as Nothing.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Created lazily by the Where property, so each entity has at most one WhereClause.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Holds one memoized WhereParameter per column, each registered once into the entity's Query.
    ''' TearOff gives new, uncached parameters when the same column needs more than one condition.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off object is created once per clause and reused. Only the parameters
                ' it hands out are new on each call.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Every property access here builds a new equality WhereParameter and adds it to the
        ''' query. Reading the same property twice therefore adds two conditions on that column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodTipoTrib_ctrib() As WhereParameter
                Get
                    ' The condition starts with the Equal operand. The caller sets the value, or
                    ' changes the operand, on the returned object, which is the same object now
                    ' held by the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTipoTrib_ctrib, Parameters.CodTipoTrib_ctrib, WhereParameter.Operand.Equal)
                    ' Registration happens in the getter itself, so merely reading the property
                    ' adds the condition to the query under this entity's QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_ctrib() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_ctrib, Parameters.Descricao_ctrib, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AliqBaseCSLL_ctrib() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AliqBaseCSLL_ctrib, Parameters.AliqBaseCSLL_ctrib, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AliqBaseIR_ctrib() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AliqBaseIR_ctrib, Parameters.AliqBaseIR_ctrib, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LimiteExcedenteIR_ctrib() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.LimiteExcedenteIR_ctrib, Parameters.LimiteExcedenteIR_ctrib, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AliqExcedenteIR_ctrib() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AliqExcedenteIR_ctrib, Parameters.AliqExcedenteIR_ctrib, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ctrib() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ctrib, Parameters.UsrAlt_ctrib, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ctrib() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_ctrib, Parameters.DataAlt_ctrib, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	'TearOff's

        ''' <summary>
        ''' The first read creates and registers the condition through TearOff, and later reads
        ''' return the cached object without adding another. For example, setting
        ''' Where.CodTipoTrib_ctrib's value twice changes one condition and does not add a second.
        ''' </summary>
        Public ReadOnly Property CodTipoTrib_ctrib() As WhereParameter 
            Get
                If Not (_CodTipoTrib_ctrib_W Is Nothing) Then
                    Return _CodTipoTrib_ctrib_W
                End If

                ' Caching the tear-off result is what limits each column to a single registered
                ' condition through this property.
                _CodTipoTrib_ctrib_W = TearOff.CodTipoTrib_ctrib
				Return _CodTipoTrib_ctrib_W
            End Get
        End Property
        Public ReadOnly Property Descricao_ctrib() As WhereParameter 
            Get
                If Not (_Descricao_ctrib_W Is Nothing) Then
                    Return _Descricao_ctrib_W
                End If

                _Descricao_ctrib_W = TearOff.Descricao_ctrib
				Return _Descricao_ctrib_W
            End Get
        End Property
        Public ReadOnly Property AliqBaseCSLL_ctrib() As WhereParameter 
            Get
                If Not (_AliqBaseCSLL_ctrib_W Is Nothing) Then
                    Return _AliqBaseCSLL_ctrib_W
                End If

                _AliqBaseCSLL_ctrib_W = TearOff.AliqBaseCSLL_ctrib
				Return _AliqBaseCSLL_ctrib_W
            End Get
        End Property
        Public ReadOnly Property AliqBaseIR_ctrib() As WhereParameter 
            Get
                If Not (_AliqBaseIR_ctrib_W Is Nothing) Then
                    Return _AliqBaseIR_ctrib_W
                End If

                _AliqBaseIR_ctrib_W = TearOff.AliqBaseIR_ctrib
				Return _AliqBaseIR_ctrib_W
            End Get
        End Property
        Public ReadOnly Property LimiteExcedenteIR_ctrib() As WhereParameter 
            Get
                If Not (_LimiteExcedenteIR_ctrib_W Is Nothing) Then
                    Return _LimiteExcedenteIR_ctrib_W
                End If

                _LimiteExcedenteIR_ctrib_W = TearOff.LimiteExcedenteIR_ctrib
				Return _LimiteExcedenteIR_ctrib_W
            End Get
        End Property
        Public ReadOnly Property AliqExcedenteIR_ctrib() As WhereParameter 
            Get
                If Not (_AliqExcedenteIR_ctrib_W Is Nothing) Then
                    Return _AliqExcedenteIR_ctrib_W
                End If

                _AliqExcedenteIR_ctrib_W = TearOff.AliqExcedenteIR_ctrib
				Return _AliqExcedenteIR_ctrib_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_ctrib() As WhereParameter 
            Get
                If Not (_UsrAlt_ctrib_W Is Nothing) Then
                    Return _UsrAlt_ctrib_W
                End If

                _UsrAlt_ctrib_W = TearOff.UsrAlt_ctrib
				Return _UsrAlt_ctrib_W
            End Get
        End Property
        Public ReadOnly Property DataAlt_ctrib() As WhereParameter 
            Get
                If Not (_DataAlt_ctrib_W Is Nothing) Then
                    Return _DataAlt_ctrib_W
                End If

                _DataAlt_ctrib_W = TearOff.DataAlt_ctrib
				Return _DataAlt_ctrib_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cache and the query together. Clearing only the cache would leave old
        ''' conditions in the query, and the next property read would register a duplicate beside
        ''' them.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodTipoTrib_ctrib_W = Nothing
            _Descricao_ctrib_W = Nothing
            _AliqBaseCSLL_ctrib_W = Nothing
            _AliqBaseIR_ctrib_W = Nothing
            _LimiteExcedenteIR_ctrib_W = Nothing
            _AliqExcedenteIR_ctrib_W = Nothing
            _UsrAlt_ctrib_W = Nothing
            _DataAlt_ctrib_W = Nothing
            ' Removes every where parameter from the entity's query, including those added through
            ' TearOff that were never cached here.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _CodTipoTrib_ctrib_W As WhereParameter = Nothing
        Private _Descricao_ctrib_W As WhereParameter = Nothing
        Private _AliqBaseCSLL_ctrib_W As WhereParameter = Nothing
        Private _AliqBaseIR_ctrib_W As WhereParameter = Nothing
        Private _LimiteExcedenteIR_ctrib_W As WhereParameter = Nothing
        Private _AliqExcedenteIR_ctrib_W As WhereParameter = Nothing
        Private _UsrAlt_ctrib_W As WhereParameter = Nothing
        Private _DataAlt_ctrib_W As WhereParameter = Nothing
        ''' <summary>
        ''' This is the entity that Where passed in, and its Query is the one that conditions are
        ''' added to and flushed from.
        ''' </summary>
        Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Lazily creates the single WhereClause for this entity and passes itself as the owning
    ''' entity.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

#End Region	'Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created lazily by the Aggregate property, so each entity has one AggregateClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Works like WhereClause but registers AggregateParameter objects through
    ''' AddAggregateParameter, without the QuerySource argument.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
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
        ''' Each access creates a new AggregateParameter for the column and adds it to the query.
        ''' Repeated reads add repeated aggregates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodTipoTrib_ctrib() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTipoTrib_ctrib, Parameters.CodTipoTrib_ctrib)
                    ' As with the where tear-offs, reading the property is enough to add the
                    ' aggregate to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_ctrib() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_ctrib, Parameters.Descricao_ctrib)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AliqBaseCSLL_ctrib() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AliqBaseCSLL_ctrib, Parameters.AliqBaseCSLL_ctrib)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AliqBaseIR_ctrib() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AliqBaseIR_ctrib, Parameters.AliqBaseIR_ctrib)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LimiteExcedenteIR_ctrib() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LimiteExcedenteIR_ctrib, Parameters.LimiteExcedenteIR_ctrib)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AliqExcedenteIR_ctrib() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AliqExcedenteIR_ctrib, Parameters.AliqExcedenteIR_ctrib)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ctrib() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ctrib, Parameters.UsrAlt_ctrib)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ctrib() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_ctrib, Parameters.DataAlt_ctrib)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region	'AggregateParameter TearOff's

        ''' <summary>
        ''' The first read registers through TearOff and caches the result, so each column has at
        ''' most one aggregate added this way until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property CodTipoTrib_ctrib() As AggregateParameter
            Get
                If Not (_CodTipoTrib_ctrib_W Is Nothing) Then
                    Return _CodTipoTrib_ctrib_W
                End If

                _CodTipoTrib_ctrib_W = TearOff.CodTipoTrib_ctrib
				Return _CodTipoTrib_ctrib_W
            End Get
        End Property
        Public ReadOnly Property Descricao_ctrib() As AggregateParameter
            Get
                If Not (_Descricao_ctrib_W Is Nothing) Then
                    Return _Descricao_ctrib_W
                End If

                _Descricao_ctrib_W = TearOff.Descricao_ctrib
				Return _Descricao_ctrib_W
            End Get
        End Property
        Public ReadOnly Property AliqBaseCSLL_ctrib() As AggregateParameter
            Get
                If Not (_AliqBaseCSLL_ctrib_W Is Nothing) Then
                    Return _AliqBaseCSLL_ctrib_W
                End If

                _AliqBaseCSLL_ctrib_W = TearOff.AliqBaseCSLL_ctrib
				Return _AliqBaseCSLL_ctrib_W
            End Get
        End Property
        Public ReadOnly Property AliqBaseIR_ctrib() As AggregateParameter
            Get
                If Not (_AliqBaseIR_ctrib_W Is Nothing) Then
                    Return _AliqBaseIR_ctrib_W
                End If

                _AliqBaseIR_ctrib_W = TearOff.AliqBaseIR_ctrib
				Return _AliqBaseIR_ctrib_W
            End Get
        End Property
        Public ReadOnly Property LimiteExcedenteIR_ctrib() As AggregateParameter
            Get
                If Not (_LimiteExcedenteIR_ctrib_W Is Nothing) Then
                    Return _LimiteExcedenteIR_ctrib_W
                End If

                _LimiteExcedenteIR_ctrib_W = TearOff.LimiteExcedenteIR_ctrib
				Return _LimiteExcedenteIR_ctrib_W
            End Get
        End Property
        Public ReadOnly Property AliqExcedenteIR_ctrib() As AggregateParameter
            Get
                If Not (_AliqExcedenteIR_ctrib_W Is Nothing) Then
                    Return _AliqExcedenteIR_ctrib_W
                End If

                _AliqExcedenteIR_ctrib_W = TearOff.AliqExcedenteIR_ctrib
				Return _AliqExcedenteIR_ctrib_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_ctrib() As AggregateParameter
            Get
                If Not (_UsrAlt_ctrib_W Is Nothing) Then
                    Return _UsrAlt_ctrib_W
                End If

                _UsrAlt_ctrib_W = TearOff.UsrAlt_ctrib
				Return _UsrAlt_ctrib_W
            End Get
        End Property
        Public ReadOnly Property DataAlt_ctrib() As AggregateParameter
            Get
                If Not (_DataAlt_ctrib_W Is Nothing) Then
                    Return _DataAlt_ctrib_W
                End If

                _DataAlt_ctrib_W = TearOff.DataAlt_ctrib
				Return _DataAlt_ctrib_W
            End Get
        End Property

        ''' <summary>
        ''' Must clear the cached parameters and flush the query's aggregate list together, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _CodTipoTrib_ctrib_W = Nothing
        _Descricao_ctrib_W = Nothing
        _AliqBaseCSLL_ctrib_W = Nothing
        _AliqBaseIR_ctrib_W = Nothing
        _LimiteExcedenteIR_ctrib_W = Nothing
        _AliqExcedenteIR_ctrib_W = Nothing
        _UsrAlt_ctrib_W = Nothing
        _DataAlt_ctrib_W = Nothing
            ' Also drops aggregates that were added straight through TearOff and never cached.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _CodTipoTrib_ctrib_W As AggregateParameter = Nothing
        Private _Descricao_ctrib_W As AggregateParameter = Nothing
        Private _AliqBaseCSLL_ctrib_W As AggregateParameter = Nothing
        Private _AliqBaseIR_ctrib_W As AggregateParameter = Nothing
        Private _LimiteExcedenteIR_ctrib_W As AggregateParameter = Nothing
        Private _AliqExcedenteIR_ctrib_W As AggregateParameter = Nothing
        Private _UsrAlt_ctrib_W As AggregateParameter = Nothing
        Private _DataAlt_ctrib_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first use with this entity as its owner.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

#End Region	'Aggregate Clause    

#Region "Overrides 5.8"

#Region "Insert, Update & Delete Methods"

#Region "GetInsertCommand"

    ''' <summary>
    ''' Builds a positional INSERT whose column list and placeholders follow the parameter order in
    ''' CreateParameters, so the values must be bound in that order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command
        cmd = New UAUADODB.CommandClass()
        Dim strBuild As StringBuilder = New StringBuilder()
        Dim strBuildQuery As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        Dim param As UAUADODB.Parameter
        ' The ADO parameter collection is enumerated in append order, which keeps each bracketed
        ' column in the same position as its "?" placeholder.
        For Each param In cmd.Parameters
            strBuild.Append("[")
            ' Stripping "@" recovers the column name. For example, "@UsrAlt_ctrib" becomes
            ' [UsrAlt_ctrib].
            strBuild.Append(param.Name.Replace("@", ""))
            strBuild.Append("],")
            ' One "?" per parameter, so the eight parameters give "?,?,?,?,?,?,?,?" before the
            ' trailing comma is cut off.
            strBuildQuery.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the final comma from each list. This needs at least one
        ' parameter, which CreateParameters always supplies.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " _
            , Me.QuerySource, strBuild.ToString(0, strBuild.Length - 1), strBuildQuery.ToString(0, strBuildQuery.Length - 1))

        Return cmd
    End Function

#End Region

#Region "GetUpdateCommand"

    ''' <summary>
    ''' Uses the same eight parameters as the insert, and leaves building the UPDATE text to the
    ''' base, which receives that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command
        cmd = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' GetSQLUpdate receives the full parameter collection, including the key parameter first,
        ' in CreateParameters order.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

#End Region

#Region "GetDeleteCommand"

    ''' <summary>
    ''' Only the key parameter is appended here, so the delete matches rows by CodTipoTrib_ctrib and
    ''' binds nothing else.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command
        Dim strBuild As StringBuilder = New StringBuilder()

        cmd = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ConfigTributacao.Parameters.CodTipoTrib_ctrib)

        ' The command text starts with the declarations made from the parameter appended above, so
        ' the WHERE condition can refer to it by name.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The condition comes from GetWherePrimaryKey, built from GetPrimaryKeyFields. The
        ' parameter above and the key list must therefore name the same column.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " + Me.GetWherePrimaryKey

        Return cmd
    End Function

#End Region

#Region "CreateParameters"

    ''' <summary>
    ''' Sets the single parameter order shared by insert and update. Reordering these lines changes
    ''' the column order of the generated SQL, and so the order in which values are bound.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_ConfigTributacao.Parameters.CodTipoTrib_ctrib)
        cmd.Parameters.Append(_ConfigTributacao.Parameters.Descricao_ctrib)
        cmd.Parameters.Append(_ConfigTributacao.Parameters.AliqBaseCSLL_ctrib)
        cmd.Parameters.Append(_ConfigTributacao.Parameters.AliqBaseIR_ctrib)
        cmd.Parameters.Append(_ConfigTributacao.Parameters.LimiteExcedenteIR_ctrib)
        cmd.Parameters.Append(_ConfigTributacao.Parameters.AliqExcedenteIR_ctrib)
        cmd.Parameters.Append(_ConfigTributacao.Parameters.UsrAlt_ctrib)
        cmd.Parameters.Append(_ConfigTributacao.Parameters.DataAlt_ctrib)
    End Sub

#End Region

#End Region

#Region "GetPrimaryKeyFields"
    ''' <summary>
    ''' Reports the one key column to the base. LoadByPrimaryKey and GetDeleteCommand each add only
    ''' this column's parameter, so a change here needs a matching change in both.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim chavePrimaria As String() = {ConfigTributacao.ColumnNames.CodTipoTrib_ctrib}

        Return chavePrimaria
    End Function
#End Region

#Region "Item"
    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward. Index 2 gives two
    ''' MoveNext calls and lands on the third row. Index zero or below gives the first row. Index at
    ''' or past RowCount steps RowCount - 1 times from the start, which leaves the cursor on the
    ''' last row. For example, RowCount 3 and Index 5 gives two MoveNext calls.
    ''' </summary>
    Public Shadows Sub Item(ByVal Index As Integer)
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            ' When RowCount is 0, Index 0 or more takes this branch and the loop runs 0 To -2,
            ' which is no times, so the cursor is only rewound.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' Index 1 runs the loop once (0 To 0) and leaves the cursor on the second row.
            For i As Integer = 0 To (Index - 1)
                Me.MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "Joins"
    ''' <summary>
    ''' Created on first use of Joins and handed to the base Query once.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs only when the proxy is created, so the query keeps pointing at
                ' this one proxy for the life of the entity.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property


    ''' <summary>
    ''' A lightweight wrapper over one JoinParameter. Join conditions are stored in that parameter's
    ''' JoinConditions dictionary keyed by column text, while the _J fields only cache lookups for
    ''' this wrapper instance.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff is Nothing then
                    ' The tear-off shares this wrapper's JoinParameter, so conditions it creates
                    ' go into the same dictionary.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                
                Return _tearOff
            End Get    
        End Property
        
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Forwarded to the JoinParameter, which owns the list of columns the joined table
            ' contributes to the result.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        
        ''' <summary>
        ''' Empties the shared dictionary and this wrapper's cache. Other JoinClause wrappers over
        ''' the same JoinParameter keep their own cached references.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodTipoTrib_ctrib_J = Nothing
            Me._Descricao_ctrib_J = Nothing
            Me._AliqBaseCSLL_ctrib_J = Nothing
            Me._AliqBaseIR_ctrib_J = Nothing
            Me._LimiteExcedenteIR_ctrib_J = Nothing
            Me._AliqExcedenteIR_ctrib_J = Nothing
            Me._UsrAlt_ctrib_J = Nothing
            Me._DataAlt_ctrib_J = Nothing
        End Sub
        
        ''' <summary>
        ''' Get-or-create for a join condition keyed by column text. When the key already exists,
        ''' the stored condition is returned unchanged and the Operand argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause _
                                         , ByVal ColumnParameter As UAUADODB.Parameter _
                                         , Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition

            Dim oJoinCondition As JoinCondition
            Dim columnName As String
            If FromJoinClause is Nothing then
                ' With no source clause the key is the bare column name. That is the same key the
                ' TearOffJoinParameter properties use, so both routes find the same condition.
                columnName = ColumnParameter.Name.Replace("@","")
            Else
                ' With a source clause the key qualifies the column by that clause's alias. For
                ' example, alias T1 and "@CodTipoTrib_ctrib" give "[T1].[CodTipoTrib_ctrib]".
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If
            
            ' The lookup keeps a second call for the same column and source from adding a
            ' duplicate condition.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) then
                oJoinCondition = Me._joinparameter.JoinConditions(columnName)
            Else
                ' A new condition starts with an empty value and the given operand.
                oJoinCondition =  new JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(oJoinCondition)
            End If
            
            Return oJoinCondition
        End Function
        
        ''' <summary>
        ''' The first read on this wrapper goes through TearOff and caches the result. Later reads
        ''' return the cached condition without touching the dictionary.
        ''' </summary>
        Public ReadOnly Property CodTipoTrib_ctrib() As JoinCondition  
            Get
                If Not (_CodTipoTrib_ctrib_J Is Nothing) Then
                    Return _CodTipoTrib_ctrib_J
                End If

                _CodTipoTrib_ctrib_J = TearOff.CodTipoTrib_ctrib
				Return _CodTipoTrib_ctrib_J
            End Get
        End Property 
        
        Public ReadOnly Property Descricao_ctrib() As JoinCondition  
            Get
                If Not (_Descricao_ctrib_J Is Nothing) Then
                    Return _Descricao_ctrib_J
                End If

                _Descricao_ctrib_J = TearOff.Descricao_ctrib
				Return _Descricao_ctrib_J
            End Get
        End Property 
        
        Public ReadOnly Property AliqBaseCSLL_ctrib() As JoinCondition  
            Get
                If Not (_AliqBaseCSLL_ctrib_J Is Nothing) Then
                    Return _AliqBaseCSLL_ctrib_J
                End If

                _AliqBaseCSLL_ctrib_J = TearOff.AliqBaseCSLL_ctrib
				Return _AliqBaseCSLL_ctrib_J
            End Get
        End Property 
        
        Public ReadOnly Property AliqBaseIR_ctrib() As JoinCondition  
            Get
                If Not (_AliqBaseIR_ctrib_J Is Nothing) Then
                    Return _AliqBaseIR_ctrib_J
                End If

                _AliqBaseIR_ctrib_J = TearOff.AliqBaseIR_ctrib
				Return _AliqBaseIR_ctrib_J
            End Get
        End Property 
        
        Public ReadOnly Property LimiteExcedenteIR_ctrib() As JoinCondition  
            Get
                If Not (_LimiteExcedenteIR_ctrib_J Is Nothing) Then
                    Return _LimiteExcedenteIR_ctrib_J
                End If

                _LimiteExcedenteIR_ctrib_J = TearOff.LimiteExcedenteIR_ctrib
				Return _LimiteExcedenteIR_ctrib_J
            End Get
        End Property 
        
        Public ReadOnly Property AliqExcedenteIR_ctrib() As JoinCondition  
            Get
                If Not (_AliqExcedenteIR_ctrib_J Is Nothing) Then
                    Return _AliqExcedenteIR_ctrib_J
                End If

                _AliqExcedenteIR_ctrib_J = TearOff.AliqExcedenteIR_ctrib
				Return _AliqExcedenteIR_ctrib_J
            End Get
        End Property 
        
        Public ReadOnly Property UsrAlt_ctrib() As JoinCondition  
            Get
                If Not (_UsrAlt_ctrib_J Is Nothing) Then
                    Return _UsrAlt_ctrib_J
                End If

                _UsrAlt_ctrib_J = TearOff.UsrAlt_ctrib
				Return _UsrAlt_ctrib_J
            End Get
        End Property 
        
        Public ReadOnly Property DataAlt_ctrib() As JoinCondition  
            Get
                If Not (_DataAlt_ctrib_J Is Nothing) Then
                    Return _DataAlt_ctrib_J
                End If

                _DataAlt_ctrib_J = TearOff.DataAlt_ctrib
				Return _DataAlt_ctrib_J
            End Get
        End Property 
        
        ''' <summary>
        ''' These caches belong to one JoinClause wrapper. Because JoinsProxy.Item builds a new
        ''' wrapper on each lookup, they start empty for every lookup.
        ''' </summary>
        Private _CodTipoTrib_ctrib_J As JoinCondition = Nothing
        Private _Descricao_ctrib_J As JoinCondition = Nothing
        Private _AliqBaseCSLL_ctrib_J As JoinCondition = Nothing
        Private _AliqBaseIR_ctrib_J As JoinCondition = Nothing
        Private _LimiteExcedenteIR_ctrib_J As JoinCondition = Nothing
        Private _AliqExcedenteIR_ctrib_J As JoinCondition = Nothing
        Private _UsrAlt_ctrib_J As JoinCondition = Nothing
        Private _DataAlt_ctrib_J As JoinCondition = Nothing
        ''' <summary>
        ''' The shared join definition. Conditions live here, so they survive after the wrapper that
        ''' added them is discarded.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter 
        
        ''' <summary>
        ''' Each property looks up the bare column name in the join's condition dictionary and
        ''' creates an equality condition only when none is present. Repeated reads return one
        ''' shared condition.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
            Private _clause As JoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub 
            
            Public ReadOnly Property CodTipoTrib_ctrib() As JoinCondition 
                Get
                    Dim oJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodTipoTrib_ctrib") Then
                        oJoinCondition = Me._clause.JoinConditions("CodTipoTrib_ctrib")
                    Else 
                        ' A new condition starts with an empty value, the Equal operand and the
                        ' table name of this entity as its last argument. It is then stored under
                        ' its column name.
                        oJoinCondition =  new JoinCondition(ColumnNames.CodTipoTrib_ctrib, Parameters.CodTipoTrib_ctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigTributacao")
                        Me._clause.AddJoinCondition(oJoinCondition)
                    End If
                    
                    Return oJoinCondition
                End Get
            End Property
            Public ReadOnly Property Descricao_ctrib() As JoinCondition 
                Get
                    Dim oJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Descricao_ctrib") Then
                        oJoinCondition = Me._clause.JoinConditions("Descricao_ctrib")
                    Else 
                        oJoinCondition =  new JoinCondition(ColumnNames.Descricao_ctrib, Parameters.Descricao_ctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigTributacao")
                        Me._clause.AddJoinCondition(oJoinCondition)
                    End If
                    
                    Return oJoinCondition
                End Get
            End Property
            Public ReadOnly Property AliqBaseCSLL_ctrib() As JoinCondition 
                Get
                    Dim oJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("AliqBaseCSLL_ctrib") Then
                        oJoinCondition = Me._clause.JoinConditions("AliqBaseCSLL_ctrib")
                    Else 
                        oJoinCondition =  new JoinCondition(ColumnNames.AliqBaseCSLL_ctrib, Parameters.AliqBaseCSLL_ctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigTributacao")
                        Me._clause.AddJoinCondition(oJoinCondition)
                    End If
                    
                    Return oJoinCondition
                End Get
            End Property
            Public ReadOnly Property AliqBaseIR_ctrib() As JoinCondition 
                Get
                    Dim oJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("AliqBaseIR_ctrib") Then
                        oJoinCondition = Me._clause.JoinConditions("AliqBaseIR_ctrib")
                    Else 
                        oJoinCondition =  new JoinCondition(ColumnNames.AliqBaseIR_ctrib, Parameters.AliqBaseIR_ctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigTributacao")
                        Me._clause.AddJoinCondition(oJoinCondition)
                    End If
                    
                    Return oJoinCondition
                End Get
            End Property
            Public ReadOnly Property LimiteExcedenteIR_ctrib() As JoinCondition 
                Get
                    Dim oJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("LimiteExcedenteIR_ctrib") Then
                        oJoinCondition = Me._clause.JoinConditions("LimiteExcedenteIR_ctrib")
                    Else 
                        oJoinCondition =  new JoinCondition(ColumnNames.LimiteExcedenteIR_ctrib, Parameters.LimiteExcedenteIR_ctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigTributacao")
                        Me._clause.AddJoinCondition(oJoinCondition)
                    End If
                    
                    Return oJoinCondition
                End Get
            End Property
            Public ReadOnly Property AliqExcedenteIR_ctrib() As JoinCondition 
                Get
                    Dim oJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("AliqExcedenteIR_ctrib") Then
                        oJoinCondition = Me._clause.JoinConditions("AliqExcedenteIR_ctrib")
                    Else 
                        oJoinCondition =  new JoinCondition(ColumnNames.AliqExcedenteIR_ctrib, Parameters.AliqExcedenteIR_ctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigTributacao")
                        Me._clause.AddJoinCondition(oJoinCondition)
                    End If
                    
                    Return oJoinCondition
                End Get
            End Property
            Public ReadOnly Property UsrAlt_ctrib() As JoinCondition 
                Get
                    Dim oJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_ctrib") Then
                        oJoinCondition = Me._clause.JoinConditions("UsrAlt_ctrib")
                    Else 
                        oJoinCondition =  new JoinCondition(ColumnNames.UsrAlt_ctrib, Parameters.UsrAlt_ctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigTributacao")
                        Me._clause.AddJoinCondition(oJoinCondition)
                    End If
                    
                    Return oJoinCondition
                End Get
            End Property
            Public ReadOnly Property DataAlt_ctrib() As JoinCondition 
                Get
                    Dim oJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_ctrib") Then
                        oJoinCondition = Me._clause.JoinConditions("DataAlt_ctrib")
                    Else 
                        oJoinCondition =  new JoinCondition(ColumnNames.DataAlt_ctrib, Parameters.DataAlt_ctrib, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigTributacao")
                        Me._clause.AddJoinCondition(oJoinCondition)
                    End If
                    
                    Return oJoinCondition
                End Get
            End Property
        End Class
    End Class
    
    ''' <summary>
    ''' Wraps the base join list so that indexing by alias returns a typed JoinClause, giving access
    ''' to the column-named join condition properties.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias gives Nothing rather than an exception, so callers must check
                ' the result before using it.
                If Me.Contains(JoinedAlias) Then
                ' A new wrapper is built on every lookup over the stored JoinParameter. Conditions
                ' persist in that parameter, but the wrapper's caches do not.
                Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property        
    End Class 
#End Region
    
#Region "Validações Extras"
    ''' <summary>
    ''' Single entry point for write validation used by AddNew, Insert and Alter. Exceptions from
    ''' the not-null check are rethrown unchanged.
    ''' </summary>
    Private Sub ValidaDados(objConfigTributacaoInfo As ConfigTributacaoInfo)
        Try
            ValidaDadosNotNull(objConfigTributacaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodTipoTrib_ctrib As System.Byte)
        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Collects every failing required column before throwing, so the caller learns all the
    ''' problems in one exception instead of only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objConfigTributacaoInfo As ConfigTributacaoInfo)
        ' Each failing column adds its name followed by a comma. For example, a missing
        ' description and a missing user give "Descricao_ctrib,UsrAlt_ctrib,".
        Dim strColunasValoresInvalidos As String = ""

        Try
            ' Only Nothing counts as missing here. An empty description passes this check.
            If (objConfigTributacaoInfo.Descricao_ctrib Is Nothing) Then
                strColunasValoresInvalidos = strColunasValoresInvalidos + ColumnNames.Descricao_ctrib + ","
            End If

            If (objConfigTributacaoInfo.UsrAlt_ctrib Is Nothing) Then
                strColunasValoresInvalidos = strColunasValoresInvalidos + ColumnNames.UsrAlt_ctrib + ","
            End If

            If (objConfigTributacaoInfo.DataAlt_ctrib = "#12:00:00 AM#") Then
                strColunasValoresInvalidos = strColunasValoresInvalidos + ColumnNames.DataAlt_ctrib + ","
            End If


            ' Any collected name means at least one required value is missing. The exception
            ' carries an empty first argument and the comma-terminated list.
            If strColunasValoresInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", strColunasValoresInvalidos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Adds a new ConfigTributacao on DB.
    ''' </summary>
    ''' <param name="objConfigTributacaoInfo"> 
    ''' </param>
    Public Overloads Sub AddNew (objConfigTributacaoInfo As ConfigTributacaoInfo)
        Try
            ' Validation runs before any row is added or changed, so an invalid object leaves the
            ' recordset untouched.
            ValidaDados(objConfigTributacaoInfo)

            ' With rows loaded, the key is looked for first. When the key is found, the cursor
            ' stays on that row and the assignments below overwrite it instead of adding a
            ' duplicate.
            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objConfigTributacaoInfo)

                ' EOF after the search means no loaded row has this key, so a new row is added and
                ' becomes the assignment target.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to match, so a new row is always added.
                MyBase.AddNew()
            End If
    
		    ' The key and description are copied unconditionally. The description has already been
		    ' checked for Nothing by ValidaDados.
		    Me.CodTipoTrib_ctrib = objConfigTributacaoInfo.CodTipoTrib_ctrib
		    Me.Descricao_ctrib = objConfigTributacaoInfo.Descricao_ctrib

            ' For the nullable numeric columns, a null on the Info object becomes SQL null on the
            ' row rather than a default number.
            If (objConfigTributacaoInfo.IsColumnNull(objConfigTributacaoInfo.ColumnNames().AliqBaseCSLL_ctrib)) Then
                MyBase.SetColumnNull(objConfigTributacaoInfo.ColumnNames().AliqBaseCSLL_ctrib)
            Else
                Me.AliqBaseCSLL_ctrib = objConfigTributacaoInfo.AliqBaseCSLL_ctrib
            End If

            If (objConfigTributacaoInfo.IsColumnNull(objConfigTributacaoInfo.ColumnNames().AliqBaseIR_ctrib)) Then
                MyBase.SetColumnNull(objConfigTributacaoInfo.ColumnNames().AliqBaseIR_ctrib)
            Else
                Me.AliqBaseIR_ctrib = objConfigTributacaoInfo.AliqBaseIR_ctrib
            End If

            If (objConfigTributacaoInfo.IsColumnNull(objConfigTributacaoInfo.ColumnNames().LimiteExcedenteIR_ctrib)) Then
                MyBase.SetColumnNull(objConfigTributacaoInfo.ColumnNames().LimiteExcedenteIR_ctrib)
            Else
                Me.LimiteExcedenteIR_ctrib = objConfigTributacaoInfo.LimiteExcedenteIR_ctrib
            End If

            If (objConfigTributacaoInfo.IsColumnNull(objConfigTributacaoInfo.ColumnNames().AliqExcedenteIR_ctrib)) Then
                MyBase.SetColumnNull(objConfigTributacaoInfo.ColumnNames().AliqExcedenteIR_ctrib)
            Else
                Me.AliqExcedenteIR_ctrib = objConfigTributacaoInfo.AliqExcedenteIR_ctrib
            End If

		    ' The user and date columns are required by ValidaDadosNotNull and are copied without
		    ' a null check.
		    Me.UsrAlt_ctrib = objConfigTributacaoInfo.UsrAlt_ctrib
		    Me.DataAlt_ctrib = objConfigTributacaoInfo.DataAlt_ctrib

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' Inserts a new ConfigTributacao on DB.
    ''' </summary>
    ''' <param name="objConfigTributacaoInfo"> 
    ''' </param>
    Public Shadows Sub Insert(ByVal objConfigTributacaoInfo As ConfigTributacaoInfo)
        Try
            ' Validation happens first, so the base insert only ever sees objects that passed the
            ' required-field checks.
            ValidaDados(objConfigTributacaoInfo)
            MyBase.Insert(objConfigTributacaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Alter"
    ''' <summary>
    ''' Update a new ConfigTributacao on DB.
    ''' </summary>
    ''' <param name="objConfigTributacaoInfo"> 
    ''' </param>
    Public Shadows Sub Alter(ByVal objConfigTributacaoInfo As ConfigTributacaoInfo)
        Try
            ' Updates get the same required-field checks as inserts before the base Alter runs.
            ValidaDados(objConfigTributacaoInfo)
            MyBase.Alter(objConfigTributacaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Deletes an ConfigTributacao
    ''' from DB.
    ''' </summary>
    Public Shadows Sub Delete(ByVal CodTipoTrib_ctrib As System.Byte)
        Try
            Me.ValidaDELETE(CodTipoTrib_ctrib)

            ' Only the key is set on the new Info object, which is all the delete by key needs.
            Dim objConfigTributacaoInfo As ConfigTributacaoInfo = New ConfigTributacaoInfo()
            objConfigTributacaoInfo.CodTipoTrib_ctrib = CodTipoTrib_ctrib

            ' Forwards to the Info overload so both delete entry points share the same database
            ' delete and local-row cleanup.
            Me.Delete(objConfigTributacaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Delete 08/01/2014"

    ''' <summary>
    ''' Deletes an ConfigTributacao
    ''' from DB.
    ''' </summary>
    Public Shadows Sub Delete(ByVal objConfigTributacaoInfo As ConfigTributacaoInfo)
        Dim tabela As New ConfigTributacao()

        Try
            Me.ValidaDELETE(objConfigTributacaoInfo.CodTipoTrib_ctrib)

            ' Deletes in the database first. The steps below only bring the locally loaded rows
            ' into line with that delete.
            MyBase.Delete(objConfigTributacaoInfo)

            If (Me.RowCount <> 0) Then
                ' Saves the cursor position and filter, because the key search below moves the
                ' cursor and they must be put back afterwards.
                Me.ArmazenarPosicaoEFiltro()
                Dim objConfigTributacao As ConfigTributacaoInfo = New ConfigTributacaoInfo()
                objConfigTributacao.CodTipoTrib_ctrib = objConfigTributacaoInfo.CodTipoTrib_ctrib
                ' A separate Info object with only the key is used for the search, so the other
                ' fields of the caller's object play no part in the lookup.
                Me.FindByPrimaryKey(objConfigTributacao)

                ' When the row is loaded locally, it is removed from the view and the change is
                ' accepted, so it is not kept as a pending change.
                If (Me.DefaultView.EOF = False) Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Restores the position and filter saved above. This runs only in the branch where
                ' they were saved.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GetInfoData"
    ''' <summary>
    ''' Convert the table linked with this class in a ConfigTributacaoInfo class.
    ''' </summary>
    Public Function GetInfoData() As ConfigTributacaoInfo
        ' A new Info object is always returned. When the cursor is not on a row, it keeps whatever
        ' defaults its constructor gives.
        Dim objConfigTributacaoInfo As ConfigTributacaoInfo = New ConfigTributacaoInfo()

        ' Reading fields at BOF or EOF would have no current row, so values are copied only when
        ' the cursor sits on an actual record.
        If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then
	        objConfigTributacaoInfo.CodTipoTrib_ctrib = Me.CodTipoTrib_ctrib
	        objConfigTributacaoInfo.Descricao_ctrib = Me.Descricao_ctrib

            ' Null numeric columns are skipped, leaving the Info object's own default for that
            ' field instead of a converted null.
            If Not Me.IsColumnNull(ConfigTributacao.ColumnNames.AliqBaseCSLL_ctrib) Then
                objConfigTributacaoInfo.AliqBaseCSLL_ctrib = Me.AliqBaseCSLL_ctrib
            End If

            If Not Me.IsColumnNull(ConfigTributacao.ColumnNames.AliqBaseIR_ctrib) Then
                objConfigTributacaoInfo.AliqBaseIR_ctrib = Me.AliqBaseIR_ctrib
            End If

            If Not Me.IsColumnNull(ConfigTributacao.ColumnNames.LimiteExcedenteIR_ctrib) Then
                objConfigTributacaoInfo.LimiteExcedenteIR_ctrib = Me.LimiteExcedenteIR_ctrib
            End If

            If Not Me.IsColumnNull(ConfigTributacao.ColumnNames.AliqExcedenteIR_ctrib) Then
                objConfigTributacaoInfo.AliqExcedenteIR_ctrib = Me.AliqExcedenteIR_ctrib
            End If

	        ' The user and date columns are copied without null checks, matching how AddNew writes
	        ' them.
	        objConfigTributacaoInfo.UsrAlt_ctrib = Me.UsrAlt_ctrib
	        objConfigTributacaoInfo.DataAlt_ctrib = Me.DataAlt_ctrib
        End If

        Return objConfigTributacaoInfo
    End Function

#End Region

#End Region
end Class
#End Region	'_ConfigTributacao Class
