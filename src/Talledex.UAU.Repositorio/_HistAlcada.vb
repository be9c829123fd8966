' Maps the HistAlcada table onto an abstract entity built on SqlClientEntity. Typed properties
' read and write columns of the current row, and nested classes build filters, aggregates and
' joins on the dynamic query that the base class holds. Parameters creates each ADODB parameter on
' demand and ColumnNames holds the column names; together they feed the where, aggregate and join
' builders and the insert, update and delete commands that the base class requests through the
' overrides. Data enters from a HistAlcadaInfo through ValidaDados and then AddNew, Insert or
' Alter, and leaves through GetInfoData, which copies the current row. The key is the pair
' NumAlc_halc and Num_halc, and NumAlc_halc is also reported as the identity column.
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports Talledex.UAU.DAL.Exceptions

Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is used through a derived class; Delete(HistAlcadaInfo) creates a
''' HistAlcada, which is one such class.
''' </summary>
Public MustInherit Class _HistAlcada
    Inherits SqlClientEntity

    Public Sub New()
        ' Every SQL string built here uses QuerySource as the table name: LoadAll,
        ' LoadByPrimaryKey, the insert and delete commands, and the table argument given to where
        ' parameters. It must be set before any of them runs, so the constructor sets it.
        Me.QuerySource = "HistAlcada"
    End Sub
    Public Overrides Sub AddNew()
        ' Only forwards to the base. The overload that takes a HistAlcadaInfo calls MyBase.AddNew
        ' directly and decides for itself whether a new row is needed at all.
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parms As System.Collections.Specialized.ListDictionary = Nothing
        ' No parameters are passed and no WHERE is added, so every row of the table is loaded as a
        ' text command.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds a parameter preamble from the two key values, then a SELECT over the table, then the
    ''' primary-key WHERE that the base class produces. Note the argument order: NumAlc_halc first,
    ''' then Num_halc.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal numAlc_halc As Integer, ByVal num_halc As Integer) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        ' The empty w is appended to the SELECT text before it is assigned below. At that point it
        ' adds nothing, so the WHERE text comes only from GetWherePrimaryKey.
        Dim w As String = ""

        ' Each key is the Parameter object and each value is the argument to bind. Num_halc is
        ' added before NumAlc_halc, which is the reverse of both the argument order and
        ' GetPrimaryKeyFields.
        parms.Add(Parameters.Num_halc, num_halc)
        parms.Add(Parameters.NumAlc_halc, numAlc_halc)

        ' Whatever UAUADODBUtil produces from parms is placed at the start of the command text, so
        ' the SELECT and WHERE follow it in the same statement.
        Dim cmdPK As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        cmdPK &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & w

        ' w is filled only after the earlier append has used it. The next line is what actually
        ' adds the primary-key condition to cmdPK.
        w = MyBase.GetWherePrimaryKey()
        cmdPK &= w

        Return MyBase.LoadFromSql(cmdPK, parms, CommandTypeEnum.adCmdText)

    End Function

    Public Function ColumnNamesCOM() As HistAlcadaColumnNames
        ' A Static local in an instance method lives once per entity instance. The first call
        ' creates the HistAlcadaColumnNames and later calls return that same object.
        Static colNames As HistAlcadaColumnNames
        If colNames Is Nothing Then
            colNames = New HistAlcadaColumnNames()
        End If
        Return colNames
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each Shared property calls UAUADODBUtil.CriaADODBAParameter on every read, with the
    ''' parameter name, its SQL type and a size. Every name is "@" followed by the column name
    ''' exactly. GetInsertCommand and AddJoinCondition strip the "@" to get the column, so renaming
    ''' a parameter renames the column in those statements.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Empresa_halc As Parameter
            Get
                ' A size of 0 is passed for the fixed-width types (SmallInt, TinyInt, Int,
                ' DateTime, Bit). Only the VarChar parameters carry a length: 8 for Login_halc and
                ' UsrAlt_halc, and 5 for Obra_halc.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_halc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Login_halc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Login_halc", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_halc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_halc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_halc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_halc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_halc As Parameter
            Get
                ' This is the only parameter typed with the ADODB DataTypeEnum rather than
                ' SqlDbType. It is also the only one that calls the overload taking two numbers
                ' after the type.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_halc", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_halc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_halc", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DtAlt_halc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAlt_halc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoValor_halc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoValor_halc", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_halc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_halc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumAlc_halc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAlc_halc", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Marked ComClass, so COM clients can read the column names as properties. ColumnNames is
    ''' hidden from COM, and its constants could not be exposed this way. Each property returns the
    ''' matching constant, so the two classes cannot drift apart.
    ''' </summary>
    <ComClass()> Public Class HistAlcadaColumnNames

        Public ReadOnly Property Empresa_halc As String
            Get
                Return ColumnNames.Empresa_halc
            End Get
        End Property

        Public ReadOnly Property Login_halc As String
            Get
                Return ColumnNames.Login_halc
            End Get
        End Property

        Public ReadOnly Property Tipo_halc As String
            Get
                Return ColumnNames.Tipo_halc
            End Get
        End Property

        Public ReadOnly Property Num_halc As String
            Get
                Return ColumnNames.Num_halc
            End Get
        End Property

        Public ReadOnly Property Valor_halc As String
            Get
                Return ColumnNames.Valor_halc
            End Get
        End Property

        Public ReadOnly Property UsrAlt_halc As String
            Get
                Return ColumnNames.UsrAlt_halc
            End Get
        End Property

        Public ReadOnly Property DtAlt_halc As String
            Get
                Return ColumnNames.DtAlt_halc
            End Get
        End Property

        Public ReadOnly Property TipoValor_halc As String
            Get
                Return ColumnNames.TipoValor_halc
            End Get
        End Property

        Public ReadOnly Property Obra_halc As String
            Get
                Return ColumnNames.Obra_halc
            End Get
        End Property

        Public ReadOnly Property NumAlc_halc As String
            Get
                Return ColumnNames.NumAlc_halc
            End Get
        End Property
    End Class

    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Empresa_halc As String = "Empresa_halc"
        Public Const Login_halc As String = "Login_halc"
        Public Const Tipo_halc As String = "Tipo_halc"
        Public Const Num_halc As String = "Num_halc"
        Public Const Valor_halc As String = "Valor_halc"
        Public Const UsrAlt_halc As String = "UsrAlt_halc"
        Public Const DtAlt_halc As String = "DtAlt_halc"
        Public Const TipoValor_halc As String = "TipoValor_halc"
        Public Const Obra_halc As String = "Obra_halc"
        Public Const NumAlc_halc As String = "NumAlc_halc"
    End Class
#End Region

#Region "Properties"

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot together with the
    ''' column name to GetField, which gives back the Field that the base getters and setters work
    ''' on.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_halc As Field
        Public Property Login_halc As Field
        Public Property Tipo_halc As Field
        Public Property Num_halc As Field
        Public Property Valor_halc As Field
        Public Property UsrAlt_halc As Field
        Public Property DtAlt_halc As Field
        Public Property TipoValor_halc As Field
        Public Property Obra_halc As Field
        Public Property NumAlc_halc As Field
    End Class

    ''' <summary>
    ''' One MyFields instance per entity, shared by the typed properties and by the s_ properties
    ''' that call GetField.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Typed accessors act on the row under the cursor. The .NET types follow the parameter types:
    ''' Short for SmallInt, Byte for TinyInt, Integer for Int, Double for Valor_halc, Date for
    ''' DateTime and Boolean for Bit.
    ''' </summary>
    Public Overridable Property Empresa_halc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_halc, "Empresa_halc"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_halc, "Empresa_halc"), Value)
        End Set
    End Property

    Public Overridable Property Login_halc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Login_halc, "Login_halc"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Login_halc, "Login_halc"), Value)
        End Set
    End Property

    Public Overridable Property Tipo_halc As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_halc, "Tipo_halc"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_halc, "Tipo_halc"), Value)
        End Set
    End Property

    Public Overridable Property Num_halc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_halc, "Num_halc"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_halc, "Num_halc"), Value)
        End Set
    End Property

    Public Overridable Property Valor_halc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_halc, "Valor_halc"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_halc, "Valor_halc"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_halc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_halc, "UsrAlt_halc"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_halc, "UsrAlt_halc"), Value)
        End Set
    End Property

    Public Overridable Property DtAlt_halc As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtAlt_halc, "DtAlt_halc"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtAlt_halc, "DtAlt_halc"), Value)
        End Set
    End Property

    Public Overridable Property TipoValor_halc As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.TipoValor_halc, "TipoValor_halc"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.TipoValor_halc, "TipoValor_halc"), Value)
        End Set
    End Property

    Public Overridable Property Obra_halc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_halc, "Obra_halc"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_halc, "Obra_halc"), Value)
        End Set
    End Property

    Public Overridable Property NumAlc_halc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAlc_halc, "NumAlc_halc"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumAlc_halc, "NumAlc_halc"), Value)
        End Set
    End Property


#Region "String Properties"

    ''' <summary>
    ''' On read, the s_ properties return String.Empty for a null column, and otherwise the base
    ''' conversion of the typed value to text. On write, an empty value stores a database null, and
    ''' any other value is converted by the matching SetXAsString and assigned through the typed
    ''' setter. For example, s_Num_halc = "" nulls the column, while s_Num_halc = "42" goes through
    ''' SetIntegerAsString and then Num_halc.
    ''' </summary>
    Public Overridable Property s_Empresa_halc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_halc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_halc, "Empresa_halc"))
            End If
        End Get
        Set
            ' VB's = operator treats Nothing and "" as equal for strings, so assigning Nothing
            ' also takes this branch and stores a null.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_halc)
            Else
                Me.Empresa_halc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String columns still pass through GetStringAsString and SetStringAsString, so any conversion
    ''' the base applies to other types also applies to text.
    ''' </summary>
    Public Overridable Property s_Login_halc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Login_halc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Login_halc, "Login_halc"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Login_halc)
            Else
                Me.Login_halc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_halc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_halc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_halc, "Tipo_halc"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_halc)
            Else
                Me.Tipo_halc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_halc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_halc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_halc, "Num_halc"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_halc)
            Else
                Me.Num_halc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text written here is parsed by SetDoubleAsString before it reaches the Double setter, so the
    ''' accepted number format is whatever that base method accepts.
    ''' </summary>
    Public Overridable Property s_Valor_halc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Valor_halc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_halc, "Valor_halc"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Valor_halc)
            Else
                Me.Valor_halc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_halc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_halc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_halc, "UsrAlt_halc"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_halc)
            Else
                Me.UsrAlt_halc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading and writing dates as text both go through base conversions, so s_DtAlt_halc
    ''' round-trips only in the format those methods use.
    ''' </summary>
    Public Overridable Property s_DtAlt_halc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtAlt_halc) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtAlt_halc, "DtAlt_halc"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DtAlt_halc)
            Else
                Me.DtAlt_halc = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string nulls the Bit column. Any other text is turned into True or False by
    ''' SetBooleanAsString before it is stored.
    ''' </summary>
    Public Overridable Property s_TipoValor_halc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoValor_halc) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.TipoValor_halc, "TipoValor_halc"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoValor_halc)
            Else
                Me.TipoValor_halc = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_halc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_halc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_halc, "Obra_halc"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obra_halc)
            Else
                Me.Obra_halc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumAlc_halc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumAlc_halc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumAlc_halc, "NumAlc_halc"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumAlc_halc)
            Else
                Me.NumAlc_halc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


#End Region
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's query. Each typed property creates its
    ''' WhereParameter once through TearOff and caches it. The TearOff properties create and
    ''' register a new parameter on every read. So reading Where.Num_halc twice adds one condition,
    ''' while reading Where.TearOff.Num_halc twice adds two.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then kept, so one TearOffWhereParameter serves this clause for
        ''' its whole life.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Each getter builds a WhereParameter for its column with the Equal operand and the
        ''' matching Parameters entry, registers it on the query under the entity's QuerySource, and
        ''' returns it. Any read registers a condition, including a read made only to inspect the
        ''' value.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_halc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_halc, Parameters.Empresa_halc, WhereParameter.Operand.Equal)
                    ' The table argument comes from the entity's QuerySource, and
                    ' AddWhereParemeter is called under its own name. This is the step that puts
                    ' the condition into the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Login_halc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Login_halc, Parameters.Login_halc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_halc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_halc, Parameters.Tipo_halc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_halc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_halc, Parameters.Num_halc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_halc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_halc, Parameters.Valor_halc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_halc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_halc, Parameters.UsrAlt_halc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlt_halc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlt_halc, Parameters.DtAlt_halc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoValor_halc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoValor_halc, Parameters.TipoValor_halc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_halc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_halc, Parameters.Obra_halc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAlc_halc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAlc_halc, Parameters.NumAlc_halc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region


        ''' <summary>
        ''' The cache makes repeated reads of Where.Empresa_halc return the same parameter without
        ''' adding another condition, until WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Empresa_halc() As WhereParameter
            Get
                If _Empresa_halc_W Is Nothing Then
                    _Empresa_halc_W = TearOff.Empresa_halc
                End If
                Return _Empresa_halc_W
            End Get
        End Property

        Public ReadOnly Property Login_halc() As WhereParameter
            Get
                If _Login_halc_W Is Nothing Then
                    _Login_halc_W = TearOff.Login_halc
                End If
                Return _Login_halc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_halc() As WhereParameter
            Get
                If _Tipo_halc_W Is Nothing Then
                    _Tipo_halc_W = TearOff.Tipo_halc
                End If
                Return _Tipo_halc_W
            End Get
        End Property

        Public ReadOnly Property Num_halc() As WhereParameter
            Get
                If _Num_halc_W Is Nothing Then
                    _Num_halc_W = TearOff.Num_halc
                End If
                Return _Num_halc_W
            End Get
        End Property

        Public ReadOnly Property Valor_halc() As WhereParameter
            Get
                If _Valor_halc_W Is Nothing Then
                    _Valor_halc_W = TearOff.Valor_halc
                End If
                Return _Valor_halc_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_halc() As WhereParameter
            Get
                If _UsrAlt_halc_W Is Nothing Then
                    _UsrAlt_halc_W = TearOff.UsrAlt_halc
                End If
                Return _UsrAlt_halc_W
            End Get
        End Property

        Public ReadOnly Property DtAlt_halc() As WhereParameter
            Get
                If _DtAlt_halc_W Is Nothing Then
                    _DtAlt_halc_W = TearOff.DtAlt_halc
                End If
                Return _DtAlt_halc_W
            End Get
        End Property

        Public ReadOnly Property TipoValor_halc() As WhereParameter
            Get
                If _TipoValor_halc_W Is Nothing Then
                    _TipoValor_halc_W = TearOff.TipoValor_halc
                End If
                Return _TipoValor_halc_W
            End Get
        End Property

        Public ReadOnly Property Obra_halc() As WhereParameter
            Get
                If _Obra_halc_W Is Nothing Then
                    _Obra_halc_W = TearOff.Obra_halc
                End If
                Return _Obra_halc_W
            End Get
        End Property

        Public ReadOnly Property NumAlc_halc() As WhereParameter
            Get
                If _NumAlc_halc_W Is Nothing Then
                    _NumAlc_halc_W = TearOff.NumAlc_halc
                End If
                Return _NumAlc_halc_W
            End Get
        End Property


        ''' <summary>
        ''' One cached WhereParameter per column. Each is Nothing until its property is first read,
        ''' and WhereClauseReset sets them back to Nothing.
        ''' </summary>
        Private _Empresa_halc_W As WhereParameter = Nothing
        Private _Login_halc_W As WhereParameter = Nothing
        Private _Tipo_halc_W As WhereParameter = Nothing
        Private _Num_halc_W As WhereParameter = Nothing
        Private _Valor_halc_W As WhereParameter = Nothing
        Private _UsrAlt_halc_W As WhereParameter = Nothing
        Private _DtAlt_halc_W As WhereParameter = Nothing
        Private _TipoValor_halc_W As WhereParameter = Nothing
        Private _Obra_halc_W As WhereParameter = Nothing
        Private _NumAlc_halc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together. Flushing alone
        ''' would leave the caches returning parameters the query no longer holds, so those
        ''' properties would never register again. Clearing alone would leave the old conditions in
        ''' the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Empresa_halc_W = Nothing

            Me._Login_halc_W = Nothing

            Me._Tipo_halc_W = Nothing

            Me._Num_halc_W = Nothing

            Me._Valor_halc_W = Nothing

            Me._UsrAlt_halc_W = Nothing

            Me._DtAlt_halc_W = Nothing

            Me._TipoValor_halc_W = Nothing

            Me._Obra_halc_W = Nothing

            Me._NumAlc_halc_W = Nothing

            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity passed to the constructor. TearOffWhereParameter reaches Query and
        ''' QuerySource through it, which is possible because it is nested inside this class.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created lazily and then kept for the entity's life, so all filters set through Where
            ' go into the same clause and its caches.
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
    ''' Follows the same pattern as WhereClause for aggregate parameters. Typed properties cache one
    ''' parameter per column, while TearOff properties add a new AggregateParameter to the query on
    ''' each read. Unlike the where side, no table name is passed when registering.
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
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_halc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_halc, Parameters.Empresa_halc)
                    ' No operand is given, and registration happens on every read of this
                    ' property. A second read adds a second aggregate on the same column.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Login_halc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Login_halc, Parameters.Login_halc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_halc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_halc, Parameters.Tipo_halc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_halc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_halc, Parameters.Num_halc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_halc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_halc, Parameters.Valor_halc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_halc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_halc, Parameters.UsrAlt_halc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlt_halc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_halc, Parameters.DtAlt_halc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoValor_halc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoValor_halc, Parameters.TipoValor_halc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_halc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_halc, Parameters.Obra_halc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAlc_halc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAlc_halc, Parameters.NumAlc_halc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached, so repeated reads of Aggregate.Empresa_halc register a single aggregate until
        ''' AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Empresa_halc() As AggregateParameter
            Get
                If _Empresa_halc_W Is Nothing Then
                    _Empresa_halc_W = TearOff.Empresa_halc
                End If
                Return _Empresa_halc_W
            End Get
        End Property

        Public ReadOnly Property Login_halc() As AggregateParameter
            Get
                If _Login_halc_W Is Nothing Then
                    _Login_halc_W = TearOff.Login_halc
                End If
                Return _Login_halc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_halc() As AggregateParameter
            Get
                If _Tipo_halc_W Is Nothing Then
                    _Tipo_halc_W = TearOff.Tipo_halc
                End If
                Return _Tipo_halc_W
            End Get
        End Property

        Public ReadOnly Property Num_halc() As AggregateParameter
            Get
                If _Num_halc_W Is Nothing Then
                    _Num_halc_W = TearOff.Num_halc
                End If
                Return _Num_halc_W
            End Get
        End Property

        Public ReadOnly Property Valor_halc() As AggregateParameter
            Get
                If _Valor_halc_W Is Nothing Then
                    _Valor_halc_W = TearOff.Valor_halc
                End If
                Return _Valor_halc_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_halc() As AggregateParameter
            Get
                If _UsrAlt_halc_W Is Nothing Then
                    _UsrAlt_halc_W = TearOff.UsrAlt_halc
                End If
                Return _UsrAlt_halc_W
            End Get
        End Property

        Public ReadOnly Property DtAlt_halc() As AggregateParameter
            Get
                If _DtAlt_halc_W Is Nothing Then
                    _DtAlt_halc_W = TearOff.DtAlt_halc
                End If
                Return _DtAlt_halc_W
            End Get
        End Property

        Public ReadOnly Property TipoValor_halc() As AggregateParameter
            Get
                If _TipoValor_halc_W Is Nothing Then
                    _TipoValor_halc_W = TearOff.TipoValor_halc
                End If
                Return _TipoValor_halc_W
            End Get
        End Property

        Public ReadOnly Property Obra_halc() As AggregateParameter
            Get
                If _Obra_halc_W Is Nothing Then
                    _Obra_halc_W = TearOff.Obra_halc
                End If
                Return _Obra_halc_W
            End Get
        End Property

        Public ReadOnly Property NumAlc_halc() As AggregateParameter
            Get
                If _NumAlc_halc_W Is Nothing Then
                    _NumAlc_halc_W = TearOff.NumAlc_halc
                End If
                Return _NumAlc_halc_W
            End Get
        End Property


        Private _Empresa_halc_W As AggregateParameter = Nothing
        Private _Login_halc_W As AggregateParameter = Nothing
        Private _Tipo_halc_W As AggregateParameter = Nothing
        Private _Num_halc_W As AggregateParameter = Nothing
        Private _Valor_halc_W As AggregateParameter = Nothing
        Private _UsrAlt_halc_W As AggregateParameter = Nothing
        Private _DtAlt_halc_W As AggregateParameter = Nothing
        Private _TipoValor_halc_W As AggregateParameter = Nothing
        Private _Obra_halc_W As AggregateParameter = Nothing
        Private _NumAlc_halc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Nulls all ten caches and then calls FlushAggregateParameters. Both are needed so that a
        ''' later read of a typed property registers a fresh aggregate, and the query does not keep
        ''' the ones from before.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Empresa_halc_W = Nothing

            Me._Login_halc_W = Nothing

            Me._Tipo_halc_W = Nothing

            Me._Num_halc_W = Nothing

            Me._Valor_halc_W = Nothing

            Me._UsrAlt_halc_W = Nothing

            Me._DtAlt_halc_W = Nothing

            Me._TipoValor_halc_W = Nothing

            Me._Obra_halc_W = Nothing

            Me._NumAlc_halc_W = Nothing

            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

    End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Lazily created once per entity and handed this entity, so its parameters land on
            ' this entity's Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property


    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Sql Dynamic"

    ''' <summary>
    ''' Builds an INSERT that names the columns from the parameters CreateParameters appends and
    ''' uses one "?" placeholder per parameter. Both lists come from the same loop, so each column
    ''' lines up with the parameter bound in that position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()
        Dim queryNames As New StringBuilder
        Dim queryValues As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            ' "@Num_halc" becomes "[Num_halc]," and each pass adds one "?,". With the ten
            ' parameters this gives ten bracketed names and ten placeholders, each followed by a
            ' comma.
            queryNames.Append("[" & p.Name.Replace("@", "") & "],")
            queryValues.Append("?,")
        Next


        ' ToString(0, Length - 1) drops the trailing comma from each list. That needs at least one
        ' parameter, which CreateParameters always provides. The result reads INSERT INTO
        ' [HistAlcada] ([Empresa_halc],...,[NumAlc_halc]) VALUES (?,...,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, queryNames.ToString(0, queryNames.Length - 1), queryValues.ToString(0, queryValues.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        ' The base class builds the UPDATE text from the same ten parameters, so the column set
        ' for update matches the one for insert.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function


    Protected Overrides Function GetDeleteCommand() As Command
        Dim w As StringBuilder = New StringBuilder

        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the two key parameters are appended, in the same Num_halc then NumAlc_halc order
        ' that LoadByPrimaryKey uses.
        cmd.Parameters.Append(Parameters.Num_halc)
        cmd.Parameters.Append(Parameters.NumAlc_halc)

        ' The preamble built from the two parameters comes first, and the DELETE with the base
        ' primary-key WHERE is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the order of all ten parameters. GetInsertCommand derives its column list from this
    ''' order and GetUpdateCommand passes it to GetSQLUpdate, so reordering these lines changes both
    ''' statements together.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_halc)
        cmd.Parameters.Append(Parameters.Login_halc)
        cmd.Parameters.Append(Parameters.Tipo_halc)
        cmd.Parameters.Append(Parameters.Num_halc)
        cmd.Parameters.Append(Parameters.Valor_halc)
        cmd.Parameters.Append(Parameters.UsrAlt_halc)
        cmd.Parameters.Append(Parameters.DtAlt_halc)
        cmd.Parameters.Append(Parameters.TipoValor_halc)
        cmd.Parameters.Append(Parameters.Obra_halc)
        cmd.Parameters.Append(Parameters.NumAlc_halc)


    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' New String(1) gives upper bound 1, so there are two elements, listed as NumAlc_halc then
        ' Num_halc. The base uses these for GetWherePrimaryKey and FindByPrimaryKey.
        Return New String(1) {"NumAlc_halc", "Num_halc"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' Reported to the base as the identity column. Insert returns this field from the info
        ' object after the base insert runs.
        Return "NumAlc_halc"
    End Function
#End Region

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so the cost
    ''' grows with Index. With RowCount 5, Item(2) lands on the third row and Item(-1) on the
    ''' first. Item(5) or Item(9) makes four moves and ends on the last row.
    ''' </summary>
    Public Sub Item(Index As Integer)

        ' An index at or beyond the row count steps RowCount - 1 times, leaving the cursor
        ' on the last row instead of raising an error.
        If Index >= Me.RowCount Then

            Me.Rewind()
            ' With RowCount 0, every index lands in this branch, even 0, because 0 >= 0. The loop
            ' runs from 0 to -2 and makes no move, so only Rewind happens. With RowCount 1, the
            ' loop runs from 0 to -1, which likewise makes no move.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Return
        End If

        If Index <= 0 Then

            Me.Rewind()
            Return
        End If

        Me.Rewind()

        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Wraps one JoinParameter. Typed properties cache the JoinCondition that TearOff returns.
    ''' TearOff looks a column up in JoinConditions before adding it, so unlike the where tear-off,
    ''' repeated reads never add duplicate conditions for the same key.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ColumnName As String)
            ' Passes the column straight to the JoinParameter as a result column taken from the
            ' joined table. Nothing is cached here.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and the ten cached properties together. Otherwise
        ''' a cached property would keep returning a condition that no longer sits in
        ''' JoinConditions. It is Protected, so only code in classes derived from JoinClause can
        ''' call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_halc_J = Nothing
            _Login_halc_J = Nothing
            _Tipo_halc_J = Nothing
            _Num_halc_J = Nothing
            _Valor_halc_J = Nothing
            _UsrAlt_halc_J = Nothing
            _DtAlt_halc_J = Nothing
            _TipoValor_halc_J = Nothing
            _Obra_halc_J = Nothing
            _NumAlc_halc_J = Nothing
        End Sub

        ''' <summary>
        ''' Works out the key from the parameter name without "@". When FromJoinClause is given, the
        ''' key is qualified with that clause's alias. For example, alias H with Parameters.Num_halc
        ''' gives "[H].[Num_halc]", while Nothing gives "Num_halc". An existing condition under that
        ''' key is returned as it is.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jcond As JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"

            End If

            ' When the key is already present, the stored condition is returned and the Operand
            ' argument is ignored. Changing the operator of an existing condition therefore needs
            ' a different path.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                jcond = _joinparameter.JoinConditions.Item(ColumnName)
            Else
                ' A new condition gets the column key, the parameter, the operand, and Nothing for
                ' the last argument. The tear-off properties pass "HistAlcada" in that place
                ' instead.
                jcond = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jcond)
            End If

            Return jcond
        End Function

        Public ReadOnly Property Empresa_halc As JoinCondition
            Get
                If _Empresa_halc_J Is Nothing Then
                    ' Cached per JoinClause instance. JoinsProxy creates a new JoinClause on each
                    ' lookup, so the cache only lasts as long as the caller holds that instance.
                    _Empresa_halc_J = TearOff.Empresa_halc
                End If
                Return _Empresa_halc_J
            End Get
        End Property

        Public ReadOnly Property Login_halc As JoinCondition
            Get
                If _Login_halc_J Is Nothing Then
                    _Login_halc_J = TearOff.Login_halc
                End If
                Return _Login_halc_J
            End Get
        End Property

        Public ReadOnly Property Tipo_halc As JoinCondition
            Get
                If _Tipo_halc_J Is Nothing Then
                    _Tipo_halc_J = TearOff.Tipo_halc
                End If
                Return _Tipo_halc_J
            End Get
        End Property

        Public ReadOnly Property Num_halc As JoinCondition
            Get
                If _Num_halc_J Is Nothing Then
                    _Num_halc_J = TearOff.Num_halc
                End If
                Return _Num_halc_J
            End Get
        End Property

        Public ReadOnly Property Valor_halc As JoinCondition
            Get
                If _Valor_halc_J Is Nothing Then
                    _Valor_halc_J = TearOff.Valor_halc
                End If
                Return _Valor_halc_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_halc As JoinCondition
            Get
                If _UsrAlt_halc_J Is Nothing Then
                    _UsrAlt_halc_J = TearOff.UsrAlt_halc
                End If
                Return _UsrAlt_halc_J
            End Get
        End Property

        Public ReadOnly Property DtAlt_halc As JoinCondition
            Get
                If _DtAlt_halc_J Is Nothing Then
                    _DtAlt_halc_J = TearOff.DtAlt_halc
                End If
                Return _DtAlt_halc_J
            End Get
        End Property

        Public ReadOnly Property TipoValor_halc As JoinCondition
            Get
                If _TipoValor_halc_J Is Nothing Then
                    _TipoValor_halc_J = TearOff.TipoValor_halc
                End If
                Return _TipoValor_halc_J
            End Get
        End Property

        Public ReadOnly Property Obra_halc As JoinCondition
            Get
                If _Obra_halc_J Is Nothing Then
                    _Obra_halc_J = TearOff.Obra_halc
                End If
                Return _Obra_halc_J
            End Get
        End Property

        Public ReadOnly Property NumAlc_halc As JoinCondition
            Get
                If _NumAlc_halc_J Is Nothing Then
                    _NumAlc_halc_J = TearOff.NumAlc_halc
                End If
                Return _NumAlc_halc_J
            End Get
        End Property


        Private _Empresa_halc_J As JoinCondition = Nothing
        Private _Login_halc_J As JoinCondition = Nothing
        Private _Tipo_halc_J As JoinCondition = Nothing
        Private _Num_halc_J As JoinCondition = Nothing
        Private _Valor_halc_J As JoinCondition = Nothing
        Private _UsrAlt_halc_J As JoinCondition = Nothing
        Private _DtAlt_halc_J As JoinCondition = Nothing
        Private _TipoValor_halc_J As JoinCondition = Nothing
        Private _Obra_halc_J As JoinCondition = Nothing
        Private _NumAlc_halc_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Works directly on a JoinParameter, held in a field called _clause. Each getter returns
        ''' the condition already stored under the plain column name, or creates an Equal condition
        ''' for that column with "HistAlcada" as the last argument and adds it.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_halc() As JoinCondition
                Get
                    Dim jcond As JoinCondition

                    ' Keys here are unqualified column names. A condition that AddJoinCondition
                    ' created with a FromJoinClause is stored under a bracketed alias key and does
                    ' not collide. One created with Nothing uses the same plain key, so both paths
                    ' return the same condition.
                    If _clause.JoinConditions.ContainsKey("Empresa_halc") Then
                        jcond = _clause.JoinConditions.Item("Empresa_halc")
                    Else

                        jcond = New JoinCondition("Empresa_halc", Parameters.Empresa_halc, "", WhereParameter.Operand.Equal, False, Nothing, "HistAlcada")
                        _clause.AddJoinCondition(jcond)
                    End If

                    Return jcond
                End Get
            End Property

            Public ReadOnly Property Login_halc() As JoinCondition
                Get
                    Dim jcond As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Login_halc") Then
                        jcond = _clause.JoinConditions.Item("Login_halc")
                    Else

                        jcond = New JoinCondition("Login_halc", Parameters.Login_halc, "", WhereParameter.Operand.Equal, False, Nothing, "HistAlcada")
                        _clause.AddJoinCondition(jcond)
                    End If

                    Return jcond
                End Get
            End Property

            Public ReadOnly Property Tipo_halc() As JoinCondition
                Get
                    Dim jcond As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Tipo_halc") Then
                        jcond = _clause.JoinConditions.Item("Tipo_halc")
                    Else

                        jcond = New JoinCondition("Tipo_halc", Parameters.Tipo_halc, "", WhereParameter.Operand.Equal, False, Nothing, "HistAlcada")
                        _clause.AddJoinCondition(jcond)
                    End If

                    Return jcond
                End Get
            End Property

            Public ReadOnly Property Num_halc() As JoinCondition
                Get
                    Dim jcond As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Num_halc") Then
                        jcond = _clause.JoinConditions.Item("Num_halc")
                    Else

                        jcond = New JoinCondition("Num_halc", Parameters.Num_halc, "", WhereParameter.Operand.Equal, False, Nothing, "HistAlcada")
                        _clause.AddJoinCondition(jcond)
                    End If

                    Return jcond
                End Get
            End Property

            Public ReadOnly Property Valor_halc() As JoinCondition
                Get
                    Dim jcond As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Valor_halc") Then
                        jcond = _clause.JoinConditions.Item("Valor_halc")
                    Else

                        jcond = New JoinCondition("Valor_halc", Parameters.Valor_halc, "", WhereParameter.Operand.Equal, False, Nothing, "HistAlcada")
                        _clause.AddJoinCondition(jcond)
                    End If

                    Return jcond
                End Get
            End Property

            Public ReadOnly Property UsrAlt_halc() As JoinCondition
                Get
                    Dim jcond As JoinCondition

                    If _clause.JoinConditions.ContainsKey("UsrAlt_halc") Then
                        jcond = _clause.JoinConditions.Item("UsrAlt_halc")
                    Else

                        jcond = New JoinCondition("UsrAlt_halc", Parameters.UsrAlt_halc, "", WhereParameter.Operand.Equal, False, Nothing, "HistAlcada")
                        _clause.AddJoinCondition(jcond)
                    End If

                    Return jcond
                End Get
            End Property

            Public ReadOnly Property DtAlt_halc() As JoinCondition
                Get
                    Dim jcond As JoinCondition

                    If _clause.JoinConditions.ContainsKey("DtAlt_halc") Then
                        jcond = _clause.JoinConditions.Item("DtAlt_halc")
                    Else

                        jcond = New JoinCondition("DtAlt_halc", Parameters.DtAlt_halc, "", WhereParameter.Operand.Equal, False, Nothing, "HistAlcada")
                        _clause.AddJoinCondition(jcond)
                    End If

                    Return jcond
                End Get
            End Property

            Public ReadOnly Property TipoValor_halc() As JoinCondition
                Get
                    Dim jcond As JoinCondition

                    If _clause.JoinConditions.ContainsKey("TipoValor_halc") Then
                        jcond = _clause.JoinConditions.Item("TipoValor_halc")
                    Else

                        jcond = New JoinCondition("TipoValor_halc", Parameters.TipoValor_halc, "", WhereParameter.Operand.Equal, False, Nothing, "HistAlcada")
                        _clause.AddJoinCondition(jcond)
                    End If

                    Return jcond
                End Get
            End Property

            Public ReadOnly Property Obra_halc() As JoinCondition
                Get
                    Dim jcond As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Obra_halc") Then
                        jcond = _clause.JoinConditions.Item("Obra_halc")
                    Else

                        jcond = New JoinCondition("Obra_halc", Parameters.Obra_halc, "", WhereParameter.Operand.Equal, False, Nothing, "HistAlcada")
                        _clause.AddJoinCondition(jcond)
                    End If

                    Return jcond
                End Get
            End Property

            Public ReadOnly Property NumAlc_halc() As JoinCondition
                Get
                    Dim jcond As JoinCondition

                    If _clause.JoinConditions.ContainsKey("NumAlc_halc") Then
                        jcond = _clause.JoinConditions.Item("NumAlc_halc")
                    Else

                        jcond = New JoinCondition("NumAlc_halc", Parameters.NumAlc_halc, "", WhereParameter.Operand.Equal, False, Nothing, "HistAlcada")
                        _clause.AddJoinCondition(jcond)
                    End If

                    Return jcond
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' A join list whose indexer returns a new JoinClause around the stored JoinParameter, or
    ''' Nothing when the alias is absent. Conditions persist in the JoinParameter between lookups,
    ''' but each JoinClause's cached properties do not.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    ' A new wrapper is built on every access, so Joins("x") read twice gives two
                    ' JoinClause objects over the same JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class

#Region "Dynamic Query"
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' Created once, and handed to Query.SetJoins only at creation. After that, the query
            ' and this property share the same list, so joins added through it reach the query.
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
#End Region
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Runs the not-null checks before AddNew, Insert and Alter. The bare Throw rethrows the same
    ''' exception with its original stack.
    ''' </summary>
    Private Sub ValidaDados(objHistAlcadaInfo As HistAlcadaInfo)
        Try

            ValidaDadosNotNull(objHistAlcadaInfo)

        Catch ex As System.Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this before anything is removed. Its body is empty, so every key
    ''' pair passes.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal numAlc_halc As Integer, ByVal num_halc As Integer)
    End Sub

    ''' <summary>
    ''' Collects the names of required fields that are missing into one comma-terminated list and
    ''' throws a single ExceptionValoresInvalidos naming all of them. For example, with Login_halc
    ''' Nothing and DtAlt_halc unset, the list is "Login_halc,DtAlt_halc,". The text checks test
    ''' only for Nothing, so an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objHistAlcadaInfo As HistAlcadaInfo)
        Dim natributos As String = ""

        Try


            If objHistAlcadaInfo.Login_halc Is Nothing Then
                natributos += "Login_halc,"
            End If

            If objHistAlcadaInfo.UsrAlt_halc Is Nothing Then
                natributos += "UsrAlt_halc,"
            End If

            If objHistAlcadaInfo.DtAlt_halc = "#12:00:00 AM#" Then
                natributos += "DtAlt_halc,"
            End If

            ' Raising only after all checks lets one exception report every missing field at once,
            ' instead of stopping at the first.
            If natributos <> "" Then
                Throw New ExceptionValoresInvalidos("", natributos)
            End If

        Catch ex As System.Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Either reuses a loaded row with the same key or appends a new one, then copies every field
    ''' from the info object into it. With rows loaded, FindByPrimaryKey moves the cursor. EOF means
    ''' no match, so a new row is added; otherwise the matched row is overwritten in place. With no
    ''' rows loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(objHistAlcadaInfo As HistAlcadaInfo)
        Try

            ValidaDados(objHistAlcadaInfo)

            If Me.RowCount <> 0 Then
                ' This search moves the cursor. When a match is found, the assignments below write
                ' into that existing row, not into a new one.
                MyBase.FindByPrimaryKey(objHistAlcadaInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            Me.Empresa_halc = objHistAlcadaInfo.Empresa_halc
            Me.Login_halc = objHistAlcadaInfo.Login_halc
            Me.Tipo_halc = objHistAlcadaInfo.Tipo_halc
            Me.Num_halc = objHistAlcadaInfo.Num_halc
            Me.Valor_halc = objHistAlcadaInfo.Valor_halc
            Me.UsrAlt_halc = objHistAlcadaInfo.UsrAlt_halc
            Me.DtAlt_halc = objHistAlcadaInfo.DtAlt_halc

            ' TipoValor_halc and Obra_halc are the only fields whose nulls are copied across as
            ' nulls. Every other field is assigned through its typed setter unconditionally.
            If objHistAlcadaInfo.IsColumnNull(objHistAlcadaInfo.ColumnNames.TipoValor_halc) Then
                MyBase.SetColumnNull(objHistAlcadaInfo.ColumnNames.TipoValor_halc)
            Else
                Me.TipoValor_halc = objHistAlcadaInfo.TipoValor_halc
            End If

            If objHistAlcadaInfo.IsColumnNull(objHistAlcadaInfo.ColumnNames.Obra_halc) Then
                MyBase.SetColumnNull(objHistAlcadaInfo.ColumnNames.Obra_halc)
            Else
                Me.Obra_halc = objHistAlcadaInfo.Obra_halc
            End If

            ' NumAlc_halc is assigned last, after all the other fields, including the nullable
            ' ones.
            Me.NumAlc_halc = objHistAlcadaInfo.NumAlc_halc

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, hands the info object to the base insert, and then returns NumAlc_halc read from
    ''' that same object. Whatever value the base call leaves there is what the caller receives.
    ''' </summary>
    Public Function Insert(objHistAlcadaInfo As HistAlcadaInfo) As Integer
        Try

            ValidaDados(objHistAlcadaInfo)

            MyBase.Insert(objHistAlcadaInfo)

            Return objHistAlcadaInfo.NumAlc_halc
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    Public Sub Alter(objHistAlcadaInfo As HistAlcadaInfo)
        Try

            ValidaDados(objHistAlcadaInfo)

            ' The data is validated before the base update. A failed check throws before
            ' MyBase.Alter runs, so nothing is sent.
            MyBase.Alter(objHistAlcadaInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object carrying only the two key values and delegates to the overload below,
    ''' so both paths run the same removal sequence.
    ''' </summary>
    Public Sub Delete(ByVal numAlc_halc As Integer, ByVal num_halc As Integer)
        Try
            ValidaDELETE(numAlc_halc, num_halc)

            Dim objHistAlcadaInfo As New HistAlcadaInfo
            objHistAlcadaInfo.Num_halc = num_halc
            objHistAlcadaInfo.NumAlc_halc = numAlc_halc


            Delete(objHistAlcadaInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the record through the base class first, then drops the matching row from the loaded
    ''' rows, if any are loaded. If MyBase.Delete throws, the local rows are left untouched. A new
    ''' info object holding only the two keys is used for the local search.
    ''' </summary>
    Public Sub Delete(objHistAlcadaInfo As HistAlcadaInfo)
        Dim objHistAlcada As New HistAlcada
        Try
            ValidaDELETE(objHistAlcadaInfo.NumAlc_halc, objHistAlcadaInfo.Num_halc)

            MyBase.Delete(objHistAlcadaInfo)

            If Me.RowCount <> 0 Then
                ' The search below moves the cursor, so the current position and filter are saved
                ' first and restored afterwards. Both calls must surround FindByPrimaryKey.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim _obyHistAlcadaInfo As New HistAlcadaInfo
                _obyHistAlcadaInfo.Num_halc = objHistAlcadaInfo.Num_halc
                _obyHistAlcadaInfo.NumAlc_halc = objHistAlcadaInfo.NumAlc_halc


                MyBase.FindByPrimaryKey(_obyHistAlcadaInfo)

                ' A key that is not among the loaded rows leaves the view at EOF, and the local
                ' step is skipped. The position and filter are still restored.
                If Not Me.DefaultView.EOF Then
                    ' Deletes the found row from the view and then calls AcceptChanges on the
                    ' current row, in that order, using adAffectCurrent so only that row is
                    ' affected.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies the row under the cursor into a new HistAlcadaInfo. When TipoValor_halc or Obra_halc
    ''' is null, that field is left at the info object's default, so callers can tell a null from a
    ''' set value only through that default.
    ''' </summary>
    Public Function GetInfoData() As HistAlcadaInfo
        Dim objHistAlcadaInfo As New HistAlcadaInfo

        ' The body is skipped when the view is at BOF or EOF, i.e. has no current row. In
        ' that case the returned info object keeps all its defaults.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objHistAlcadaInfo.Empresa_halc = Me.Empresa_halc
            objHistAlcadaInfo.Login_halc = Me.Login_halc
            objHistAlcadaInfo.Tipo_halc = Me.Tipo_halc
            objHistAlcadaInfo.Num_halc = Me.Num_halc
            objHistAlcadaInfo.Valor_halc = Me.Valor_halc
            objHistAlcadaInfo.UsrAlt_halc = Me.UsrAlt_halc
            objHistAlcadaInfo.DtAlt_halc = Me.DtAlt_halc

            If Not MyBase.IsColumnNull("TipoValor_halc") Then
                objHistAlcadaInfo.TipoValor_halc = Me.TipoValor_halc
            End If

            If Not MyBase.IsColumnNull("Obra_halc") Then
                objHistAlcadaInfo.Obra_halc = Me.Obra_halc
            End If

            objHistAlcadaInfo.NumAlc_halc = Me.NumAlc_halc

        End If

        Return objHistAlcadaInfo
    End Function

End Class
