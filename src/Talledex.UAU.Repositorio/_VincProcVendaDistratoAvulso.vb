' Provides an abstract data-access entity over the VincProcVendaDistratoAvulso table: seven
' columns, keyed by the identity column Num_vpvd and built on SqlClientEntity. Load methods build
' SQL text and hand it to the base LoadFromSql; typed and string properties then read and write
' the current row of the loaded records. The Where, Aggregate and Joins builders register
' parameters with the base Query object that the entity shares. The insert, update and delete
' overrides supply ADODB commands to the base. The Info-based methods validate, then call the
' base, and keep the locally loaded rows in step with the key they act on.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.JoinParameter.JoinClauseUtil


Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so only a derived class can be created. Row data lives in the base entity.
''' The clause builders below are created on first use and kept in private fields of each instance.
''' </summary>
Public MustInherit Class _VincProcVendaDistratoAvulso
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' QuerySource holds the table name. Every SQL builder in this class reads it, and each
        ' where-parameter registration passes it, so changing it retargets all of them at once.
        Me.QuerySource = "VincProcVendaDistratoAvulso"
    End Sub
#Region "Métodos sem validação"
    ''' <summary>
    ''' Only calls the base. The Info-based overload further down decides whether to reuse an
    ''' already loaded row before it ends up here.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub


    ''' <summary>
    ''' Loads every row, with no parameter collection. The table name goes into the text without
    ''' square brackets, unlike the other builders in this class. The Boolean is whatever
    ''' LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, _
            parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Builds a parameterised SELECT for one key value. CriaDeclaracaoParametros turns the
    ''' parameter dictionary into leading declaration text, and the base then runs the whole text as
    ''' adCmdText.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_vpvd As Int32) As Boolean

        Dim parameters As New ListDictionary()
        Dim where As String = ""

        ' The dictionary maps the ADODB parameter object to the caller's key value. That pairing
        ' is what both the declaration text and LoadFromSql receive.
        parameters.Add(_VincProcVendaDistratoAvulso.Parameters.Num_vpvd, Num_vpvd)

        Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' Here where is still the empty string, so the text ends in "WHERE ". The key condition is
        ' appended only in the Return line, after GetWherePrimaryKey has filled where. For key 10
        ' the final text is the declarations, then SELECT * FROM [VincProcVendaDistratoAvulso]
        ' WHERE, then the base's primary-key condition.
        sqlAccess &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

        where = Me.GetWherePrimaryKey()

        ' The dictionary is passed along with the text so the base can bind the value that the
        ' declared parameter refers to.
        Return MyBase.LoadFromSql(sqlAccess & where, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, so nothing is cached here. Names are
    ''' the column names prefixed with "@". GetInsertCommand and AddJoinCondition depend on that
    ''' when they strip the "@" to get back a column name. Size 0 is used for the numeric types and
    ''' 5 for the VarChar columns.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Num_vpvd is the identity key. GetInsertCommand compares parameter names against this one
        ''' to leave it out of the column list and turn it into the output slot.
        ''' </summary>
        Public Shared ReadOnly Property Num_vpvd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_vpvd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaVen_vpvd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaVen_vpvd", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraVen_vpvd As UAUADODB.Parameter
            Get
                ' Declared as VarChar of size 5. ObraProc_vpvd below uses the same type and size.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraVen_vpvd", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumVen_Vpv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVen_Vpv", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaProc_vpvd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_vpvd", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraProc_vpvd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_vpvd", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Proc_Vpv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Proc_Vpv", SqlDbType.Int, 0)
            End Get
        End Property


    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' A Static local in an instance method belongs to each entity instance. The wrapper is
    ''' therefore built on the first call per instance and returned unchanged on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As VincProcVendaDistratoAvulsoColumnNames
        Static objColumnNames As VincProcVendaDistratoAvulsoColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New VincProcVendaDistratoAvulsoColumnNames()
        End If
        Return objColumnNames
    End Function

    ''' <summary>
    ''' Exposed through ComClass. Each property returns the matching ColumnNames constant, because
    ''' ColumnNames itself is marked not COM-visible and COM callers cannot reach it.
    ''' </summary>
    <ComClass()> _
    Public Class VincProcVendaDistratoAvulsoColumnNames

        Public ReadOnly Property Num_vpvd() As String
            Get
                Return ColumnNames.Num_vpvd
            End Get
        End Property

        Public ReadOnly Property EmpresaVen_vpvd() As String
            Get
                Return ColumnNames.EmpresaVen_vpvd
            End Get
        End Property

        Public ReadOnly Property ObraVen_vpvd() As String
            Get
                Return ColumnNames.ObraVen_vpvd
            End Get
        End Property

        Public ReadOnly Property NumVen_Vpv() As String
            Get
                Return ColumnNames.NumVen_Vpv
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_vpvd() As String
            Get
                Return ColumnNames.EmpresaProc_vpvd
            End Get
        End Property

        Public ReadOnly Property ObraProc_vpvd() As String
            Get
                Return ColumnNames.ObraProc_vpvd
            End Get
        End Property

        Public ReadOnly Property Proc_Vpv() As String
            Get
                Return ColumnNames.Proc_Vpv
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the single source of column names for the typed properties, the null
    ''' checks, and the where, aggregate and join builders. Renaming a column here changes all of
    ''' them.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class ColumnNames

        Public Const Num_vpvd As String = "Num_vpvd"
        Public Const EmpresaVen_vpvd As String = "EmpresaVen_vpvd"
        Public Const ObraVen_vpvd As String = "ObraVen_vpvd"
        Public Const NumVen_Vpv As String = "NumVen_Vpv"
        Public Const EmpresaProc_vpvd As String = "EmpresaProc_vpvd"
        Public Const ObraProc_vpvd As String = "ObraProc_vpvd"
        Public Const Proc_Vpv As String = "Proc_Vpv"

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' One Field slot per column. Each property hands its slot to GetField together with the column
    ''' name, so both must name the same column.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Reads and writes the current row as Int32 through the base's GetInteger and SetInteger,
    ''' matching the Int parameter type.
    ''' </summary>
    Public Overridable Property Num_vpvd As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_vpvd, ColumnNames.Num_vpvd))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_vpvd, ColumnNames.Num_vpvd), value)
        End Set
    End Property

    ''' <summary>
    ''' Uses GetShort and SetShort, because the column is bound as SmallInt. Values outside the
    ''' Int16 range cannot be passed through this property.
    ''' </summary>
    Public Overridable Property EmpresaVen_vpvd As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaVen_vpvd, ColumnNames.EmpresaVen_vpvd))
        End Get
        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaVen_vpvd, ColumnNames.EmpresaVen_vpvd), value)
        End Set
    End Property

    ''' <summary>
    ''' String access through GetString and SetString. The matching parameter is VarChar of size 5.
    ''' </summary>
    Public Overridable Property ObraVen_vpvd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObraVen_vpvd, ColumnNames.ObraVen_vpvd))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ObraVen_vpvd, ColumnNames.ObraVen_vpvd), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 access, like Num_vpvd. AddNew(info) copies this value without checking the info for
    ''' null.
    ''' </summary>
    Public Overridable Property NumVen_Vpv As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVen_Vpv, ColumnNames.NumVen_Vpv))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumVen_Vpv, ColumnNames.NumVen_Vpv), value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 access for the SmallInt EmpresaProc_vpvd column, the same as EmpresaVen_vpvd.
    ''' </summary>
    Public Overridable Property EmpresaProc_vpvd As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaProc_vpvd, ColumnNames.EmpresaProc_vpvd))
        End Get
        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaProc_vpvd, ColumnNames.EmpresaProc_vpvd), value)
        End Set
    End Property

    Public Overridable Property ObraProc_vpvd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObraProc_vpvd, ColumnNames.ObraProc_vpvd))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ObraProc_vpvd, ColumnNames.ObraProc_vpvd), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 access. Like NumVen_Vpv, AddNew(info) and GetInfoData copy it with no null check.
    ''' </summary>
    Public Overridable Property Proc_Vpv As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Proc_Vpv, ColumnNames.Proc_Vpv))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Proc_Vpv, ColumnNames.Proc_Vpv), value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties give string access with null mapped to the empty string in both
    ''' directions. The getter returns "" for a null column; otherwise the base formats the value.
    ''' </summary>
    Public Overridable Property s_Num_vpvd() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_vpvd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_vpvd, ColumnNames.Num_vpvd))
            End If
        End Get
        Set(value As String)
            ' In Visual Basic, = between strings treats Nothing as "". So both Nothing and "" set
            ' the column to null, and the other branch is never reached with either.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_vpvd)
            Else
                ' SetIntegerAsString converts the text, and the result is stored through the typed
                ' property. Conversion of malformed text is left to the base.
                Me.Num_vpvd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same null-to-empty mapping as s_Num_vpvd, converted through the Short helpers.
    ''' </summary>
    Public Overridable Property s_EmpresaVen_vpvd() As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpresaVen_vpvd) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaVen_vpvd, ColumnNames.EmpresaVen_vpvd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EmpresaVen_vpvd)
            Else
                Me.EmpresaVen_vpvd = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this string column, assigning "" stores null rather than an empty string, because of the
    ''' check in the setter.
    ''' </summary>
    Public Overridable Property s_ObraVen_vpvd() As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraVen_vpvd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraVen_vpvd, ColumnNames.ObraVen_vpvd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ObraVen_vpvd)
            Else
                Me.ObraVen_vpvd = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same pattern as s_Num_vpvd, using the Integer helpers for NumVen_Vpv.
    ''' </summary>
    Public Overridable Property s_NumVen_Vpv() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVen_Vpv) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVen_Vpv, ColumnNames.NumVen_Vpv))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumVen_Vpv)
            Else
                Me.NumVen_Vpv = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same pattern as s_EmpresaVen_vpvd, using the Short helpers.
    ''' </summary>
    Public Overridable Property s_EmpresaProc_vpvd() As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpresaProc_vpvd) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaProc_vpvd, ColumnNames.EmpresaProc_vpvd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EmpresaProc_vpvd)
            Else
                Me.EmpresaProc_vpvd = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with s_ObraVen_vpvd, an empty string assigned here becomes null.
    ''' </summary>
    Public Overridable Property s_ObraProc_vpvd() As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraProc_vpvd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraProc_vpvd, ColumnNames.ObraProc_vpvd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ObraProc_vpvd)
            Else
                Me.ObraProc_vpvd = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer helpers again. Reading returns "" only when the column is null.
    ''' </summary>
    Public Overridable Property s_Proc_Vpv() As String
        Get
            If Me.IsColumnNull(ColumnNames.Proc_Vpv) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Proc_Vpv, ColumnNames.Proc_Vpv))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Proc_Vpv)
            Else
                Me.Proc_Vpv = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on the first read and then reused. This keeps the per-column where parameters cached
    ''' below tied to one clause object for the entity's lifetime.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Per-column where conditions. The plain properties cache one condition each; TearOff adds
    ''' fresh ones. Every condition is registered with the entity's Query at the moment it is
    ''' created.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates one TearOffWhereParameter per clause on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = new TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read creates and registers a condition through TearOff. Later reads return
        ''' that same object, so setting its value again does not add a second condition. The other
        ''' column properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Num_vpvd() As WhereParameter
            Get
                If _Num_vpvd_W Is Nothing Then
                    _Num_vpvd_W = TearOff.Num_vpvd
                End If
                Return _Num_vpvd_W
            End Get
        End Property

        Public ReadOnly Property EmpresaVen_vpvd() As WhereParameter
            Get
                If _EmpresaVen_vpvd_W Is Nothing Then
                    _EmpresaVen_vpvd_W = TearOff.EmpresaVen_vpvd
                End If
                Return _EmpresaVen_vpvd_W
            End Get
        End Property

        Public ReadOnly Property ObraVen_vpvd() As WhereParameter
            Get
                If _ObraVen_vpvd_W Is Nothing Then
                    _ObraVen_vpvd_W = TearOff.ObraVen_vpvd
                End If
                Return _ObraVen_vpvd_W
            End Get
        End Property

        Public ReadOnly Property NumVen_Vpv() As WhereParameter
            Get
                If _NumVen_Vpv_W Is Nothing Then
                    _NumVen_Vpv_W = TearOff.NumVen_Vpv
                End If
                Return _NumVen_Vpv_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_vpvd() As WhereParameter
            Get
                If _EmpresaProc_vpvd_W Is Nothing Then
                    _EmpresaProc_vpvd_W = TearOff.EmpresaProc_vpvd
                End If
                Return _EmpresaProc_vpvd_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_vpvd() As WhereParameter
            Get
                If _ObraProc_vpvd_W Is Nothing Then
                    _ObraProc_vpvd_W = TearOff.ObraProc_vpvd
                End If
                Return _ObraProc_vpvd_W
            End Get
        End Property

        Public ReadOnly Property Proc_Vpv() As WhereParameter
            Get
                If _Proc_Vpv_W Is Nothing Then
                    _Proc_Vpv_W = TearOff.Proc_Vpv
                End If
                Return _Proc_Vpv_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached conditions, so the next column read creates and registers new ones.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_vpvd_W = Nothing
            _EmpresaVen_vpvd_W = Nothing
            _ObraVen_vpvd_W = Nothing
            _NumVen_Vpv_W = Nothing
            _EmpresaProc_vpvd_W = Nothing
            _ObraProc_vpvd_W = Nothing
            _Proc_Vpv_W = Nothing
            ' Flushing keeps the Query in step with the emptied cache. Without it the old
            ' conditions would still filter results, and the next read would register another
            ' condition for the same column.
            Me._entity.Query.FlushWhereParameters()
        End Sub


        Private _Num_vpvd_W As WhereParameter = Nothing
        Private _EmpresaVen_vpvd_W As WhereParameter = Nothing
        Private _ObraVen_vpvd_W As WhereParameter = Nothing
        Private _NumVen_Vpv_W As WhereParameter = Nothing
        Private _EmpresaProc_vpvd_W As WhereParameter = Nothing
        Private _ObraProc_vpvd_W As WhereParameter = Nothing
        Private _Proc_Vpv_W As WhereParameter = Nothing
        ''' <summary>
        ''' The entity whose Query receives every registered condition. The nested TearOff class
        ''' reaches it through _clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Every read of a property here builds a new Equal condition and registers it. This allows
        ''' more than one condition on the same column, which the cached properties of WhereClause
        ''' cannot do.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_vpvd() As WhereParameter
                Get
                    ' The condition pairs the column name with a new parameter object. It is
                    ' registered under the entity's QuerySource before being returned, so the
                    ' caller can still adjust it afterwards.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_vpvd, Parameters.Num_vpvd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaVen_vpvd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaVen_vpvd, Parameters.EmpresaVen_vpvd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraVen_vpvd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraVen_vpvd, Parameters.ObraVen_vpvd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVen_Vpv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_Vpv, Parameters.NumVen_Vpv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_vpvd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc_vpvd, Parameters.EmpresaProc_vpvd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_vpvd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_vpvd, Parameters.ObraProc_vpvd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Proc_Vpv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Proc_Vpv, Parameters.Proc_Vpv, WhereParameter.Operand.Equal)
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
    ''' Built on first read and then reused, for the same reason as Where: the cached aggregate
    ''' parameters must stay tied to one clause.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Per-column aggregate parameters. The caching and TearOff behaviour match WhereClause.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' One TearOffAggregateParameter per clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                if _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers through TearOff; later reads reuse the cached parameter. The
        ''' remaining columns behave the same way.
        ''' </summary>
        Public ReadOnly Property Num_vpvd() As AggregateParameter
            Get
                If _Num_vpvd_W Is Nothing Then
                    _Num_vpvd_W = TearOff.Num_vpvd
                End If
                Return _Num_vpvd_W
            End Get
        End Property

        Public ReadOnly Property EmpresaVen_vpvd() As AggregateParameter
            Get
                If _EmpresaVen_vpvd_W Is Nothing Then
                    _EmpresaVen_vpvd_W = TearOff.EmpresaVen_vpvd
                End If
                Return _EmpresaVen_vpvd_W
            End Get
        End Property

        Public ReadOnly Property ObraVen_vpvd() As AggregateParameter
            Get
                If _ObraVen_vpvd_W Is Nothing Then
                    _ObraVen_vpvd_W = TearOff.ObraVen_vpvd
                End If
                Return _ObraVen_vpvd_W
            End Get
        End Property

        Public ReadOnly Property NumVen_Vpv() As AggregateParameter
            Get
                If _NumVen_Vpv_W Is Nothing Then
                    _NumVen_Vpv_W = TearOff.NumVen_Vpv
                End If
                Return _NumVen_Vpv_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_vpvd() As AggregateParameter
            Get
                If _EmpresaProc_vpvd_W Is Nothing Then
                    _EmpresaProc_vpvd_W = TearOff.EmpresaProc_vpvd
                End If
                Return _EmpresaProc_vpvd_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_vpvd() As AggregateParameter
            Get
                If _ObraProc_vpvd_W Is Nothing Then
                    _ObraProc_vpvd_W = TearOff.ObraProc_vpvd
                End If
                Return _ObraProc_vpvd_W
            End Get
        End Property

        Public ReadOnly Property Proc_Vpv() As AggregateParameter
            Get
                If _Proc_Vpv_W Is Nothing Then
                    _Proc_Vpv_W = TearOff.Proc_Vpv
                End If
                Return _Proc_Vpv_W
            End Get
        End Property

        ''' <summary>
        ''' Empties the cache and then flushes the Query's aggregate list. The two must happen
        ''' together, or the Query and the cache would disagree.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _Num_vpvd_W = Nothing
            _EmpresaVen_vpvd_W = Nothing
            _ObraVen_vpvd_W = Nothing
            _NumVen_Vpv_W = Nothing
            _EmpresaProc_vpvd_W = Nothing
            _ObraProc_vpvd_W = Nothing
            _Proc_Vpv_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub


        Private _Num_vpvd_W As AggregateParameter = Nothing
        Private _EmpresaVen_vpvd_W As AggregateParameter = Nothing
        Private _ObraVen_vpvd_W As AggregateParameter = Nothing
        Private _NumVen_Vpv_W As AggregateParameter = Nothing
        Private _EmpresaProc_vpvd_W As AggregateParameter = Nothing
        Private _ObraProc_vpvd_W As AggregateParameter = Nothing
        Private _Proc_Vpv_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each read creates and registers a new aggregate parameter. Unlike the where version, no
        ''' QuerySource is passed when registering.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_vpvd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_vpvd, Parameters.Num_vpvd)
                    ' Registered before it is returned, so any settings the caller makes on the
                    ' object afterwards apply to the registered instance.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaVen_vpvd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaVen_vpvd, Parameters.EmpresaVen_vpvd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraVen_vpvd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraVen_vpvd, Parameters.ObraVen_vpvd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVen_Vpv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_Vpv, Parameters.NumVen_Vpv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_vpvd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc_vpvd, Parameters.EmpresaProc_vpvd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_vpvd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_vpvd, Parameters.ObraProc_vpvd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Proc_Vpv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Proc_Vpv, Parameters.Proc_Vpv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    End Class
#End Region

#Region "Sql Overides"
    ''' <summary>
    ''' Builds an INSERT for the six non-key columns and reads the new identity back through an
    ''' output parameter. With the parameters appended by CreateParameters, the text is INSERT INTO
    ''' [VincProcVendaDistratoAvulso] ([EmpresaVen_vpvd],...,[Proc_Vpv]) VALUES (?,?,?,?,?,?),
    ''' followed by SELECT ? = SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim stringColunas As StringBuilder = new StringBuilder()
        Dim stringParameters As StringBuilder = new StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Turns each parameter name back into a bracketed column and adds one "?" for it. The
        ' identity parameter is skipped because the server assigns that value.
        For Each param As UAUADODB.Parameter in cmd.Parameters
            If Not param.Name = Parameters.Num_vpvd.Name Then
                stringColunas.Append("[")
                stringColunas.Append(param.Name.Replace("@",""))
                stringColunas.Append("],")
                stringParameters.Append("?,")
            End If
        Next

        Dim parameternull as new UAUADODB.ParameterClass
        ' The key parameter becomes an output parameter. Since it is the last one appended, it
        ' binds to the final "?" in the SELECT.
        cmd.Parameters(Parameters.Num_vpvd.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ADODB "?" markers bind by position, so the order in CreateParameters must match the
        ' order of the markers. ToString(0, Length - 1) drops the trailing comma. New Object(3)
        ' holds four items, one for each of {0} to {3}.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
        new Object(3) {Me.QuerySource, stringColunas.ToString(0, stringColunas.Length - 1), stringParameters.ToString(0, stringParameters.Length - 1), "?"})

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set as the insert. The base's GetSQLUpdate produces the statement
    ''' text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The text is the declaration for it, followed by DELETE
    ''' FROM [VincProcVendaDistratoAvulso] WHERE and the base's primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlAccess As New StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_vpvd)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Parameter order matters. The six data columns come first, in the order the insert column
    ''' list is written. Num_vpvd must remain last, because the insert binds it to the trailing "?"
    ''' of SELECT ? = SCOPE_IDENTITY().
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.EmpresaVen_vpvd)

        cmd.Parameters.Append(Parameters.ObraVen_vpvd)

        cmd.Parameters.Append(Parameters.NumVen_Vpv)

        cmd.Parameters.Append(Parameters.EmpresaProc_vpvd)

        cmd.Parameters.Append(Parameters.ObraProc_vpvd)

        cmd.Parameters.Append(Parameters.Proc_Vpv)

        ' Must stay the last parameter appended; see GetInsertCommand.
        cmd.Parameters.Append(Parameters.Num_vpvd)

    End Sub

    ''' <summary>
    ''' New String(0) is a one-element array, because VB array bounds give the upper index. Num_vpvd
    ''' is the only key column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(0) {"Num_vpvd"}
    End Function

    ''' <summary>
    ''' Names the identity column. It is the same column the insert excludes and reads back as
    ''' output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_vpvd"
    End Function
#End Region

#Region "ItemCollection"
    ''' <summary>
    ''' Moves the base cursor to a zero-based row by rewinding and stepping forward. When RowCount
    ''' is 0, the first branch runs, the loop from 0 to -2 makes no moves, and only Rewind happens.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or beyond RowCount makes RowCount - 1 moves from the first row, which
        ' leaves the cursor on the last row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Return
        ElseIf Index <= 0 Then
            MyBase.Rewind()
            Return
        End If
        MyBase.Rewind()
        ' Index moves from the first row. For example, Index 3 with RowCount 5 makes three
        ' MoveNext calls and lands on the fourth row.
        For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub
#End Region

#Region "Join"
    ''' <summary>
    ''' Wraps one JoinParameter, which owns the join's condition dictionary and result columns. This
    ''' class only caches per-column JoinCondition references into that dictionary.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        ''' <summary>
        ''' Created on first use and bound to the same JoinParameter, so conditions added through
        ''' TearOff land in the same dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name straight to the JoinParameter's result-column list for the joined
        ''' table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and also every cached reference. Otherwise a property read would
        ''' return a condition that is no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_vpvd_J = Nothing
            Me._EmpresaVen_vpvd_J = Nothing
            Me._ObraVen_vpvd_J = Nothing
            Me._NumVen_Vpv_J = Nothing
            Me._EmpresaProc_vpvd_J = Nothing
            Me._ObraProc_vpvd_J = Nothing
            Me._Proc_Vpv_J = Nothing
        End Sub

        ''' <summary>
        ''' Every condition created here is built with the Operand argument, Equal by
        ''' default.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _VincProcVendaDistratoAvulso.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Builds a condition on ColumnParameter's column. When FromJoinClause is given, the
            ' column is qualified with that join's alias. For alias V and Parameters.Proc_Vpv, the
            ' key becomes [V].[Proc_Vpv]; with Nothing, it is just Proc_Vpv.
            Dim joinEntity As _VincProcVendaDistratoAvulso.JoinClause = FromJoinClause
            Dim ColumnName As String

            If joinEntity Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@","")
            Else
                ColumnName = "[" & joinEntity._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            Dim joincondition As JoinCondition
            ' The dictionary key is the column text built above. A repeat call with the same
            ' column returns the existing condition, and the Operand argument has no effect on it.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                joincondition = Me._joinparameter.JoinConditions(ColumnName)
            Else
                ' The last argument is Nothing here, while the TearOff conditions pass the table
                ' name.
                joincondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincondition)
            End If

            Return joincondition
        End Function

        ''' <summary>
        ''' Cached on first read from TearOff. Because TearOff looks up by column name, a cleared
        ''' cache still finds the same condition while it remains in the dictionary. The other
        ''' columns follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Num_vpvd() As JoinCondition
            Get
                If _Num_vpvd_J Is Nothing Then
                    _Num_vpvd_J = TearOff.Num_vpvd
                End If
                Return _Num_vpvd_J
            End Get
        End Property

        Public ReadOnly Property EmpresaVen_vpvd() As JoinCondition
            Get
                If _EmpresaVen_vpvd_J Is Nothing Then
                    _EmpresaVen_vpvd_J = TearOff.EmpresaVen_vpvd
                End If
                Return _EmpresaVen_vpvd_J
            End Get
        End Property

        Public ReadOnly Property ObraVen_vpvd() As JoinCondition
            Get
                If _ObraVen_vpvd_J Is Nothing Then
                    _ObraVen_vpvd_J = TearOff.ObraVen_vpvd
                End If
                Return _ObraVen_vpvd_J
            End Get
        End Property

        Public ReadOnly Property NumVen_Vpv() As JoinCondition
            Get
                If _NumVen_Vpv_J Is Nothing Then
                    _NumVen_Vpv_J = TearOff.NumVen_Vpv
                End If
                Return _NumVen_Vpv_J
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_vpvd() As JoinCondition
            Get
                If _EmpresaProc_vpvd_J Is Nothing Then
                    _EmpresaProc_vpvd_J = TearOff.EmpresaProc_vpvd
                End If
                Return _EmpresaProc_vpvd_J
            End Get
        End Property

        Public ReadOnly Property ObraProc_vpvd() As JoinCondition
            Get
                If _ObraProc_vpvd_J Is Nothing Then
                    _ObraProc_vpvd_J = TearOff.ObraProc_vpvd
                End If
                Return _ObraProc_vpvd_J
            End Get
        End Property

        Public ReadOnly Property Proc_Vpv() As JoinCondition
            Get
                If _Proc_Vpv_J Is Nothing Then
                    _Proc_Vpv_J = TearOff.Proc_Vpv
                End If
                Return _Proc_Vpv_J
            End Get
        End Property

        Private _Num_vpvd_J As JoinCondition = Nothing
        Private _EmpresaVen_vpvd_J As JoinCondition = Nothing
        Private _ObraVen_vpvd_J As JoinCondition = Nothing
        Private _NumVen_Vpv_J As JoinCondition = Nothing
        Private _EmpresaProc_vpvd_J As JoinCondition = Nothing
        Private _ObraProc_vpvd_J As JoinCondition = Nothing
        Private _Proc_Vpv_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Looks up or creates one condition per bare column name in the JoinParameter. Unlike the
        ''' where TearOff, repeated reads never add duplicates.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_vpvd() As JoinCondition
                Get
                    ' The key is the unqualified column name, so a condition added by
                    ' AddJoinCondition with an alias-qualified key is not found here.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_vpvd) Then
                        Return Me._clause.JoinConditions(ColumnNames.Num_vpvd)
                    Else
                        ' A new condition uses Equal and carries the table name as its last
                        ' argument. It is added to the dictionary before being returned, so the
                        ' next read takes the ContainsKey branch.
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.Num_vpvd, Parameters.Num_vpvd, "", WhereParameter.Operand.Equal, False, Nothing, "VincProcVendaDistratoAvulso")
                        Me._clause.AddJoinCondition(join)
                    Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property EmpresaVen_vpvd() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaVen_vpvd) Then
                        Return Me._clause.JoinConditions(ColumnNames.EmpresaVen_vpvd)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.EmpresaVen_vpvd, Parameters.EmpresaVen_vpvd, "", WhereParameter.Operand.Equal, False, Nothing, "VincProcVendaDistratoAvulso")
                        Me._clause.AddJoinCondition(join)
                    Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property ObraVen_vpvd() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraVen_vpvd) Then
                        Return Me._clause.JoinConditions(ColumnNames.ObraVen_vpvd)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.ObraVen_vpvd, Parameters.ObraVen_vpvd, "", WhereParameter.Operand.Equal, False, Nothing, "VincProcVendaDistratoAvulso")
                        Me._clause.AddJoinCondition(join)
                    Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property NumVen_Vpv() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVen_Vpv) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumVen_Vpv)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.NumVen_Vpv, Parameters.NumVen_Vpv, "", WhereParameter.Operand.Equal, False, Nothing, "VincProcVendaDistratoAvulso")
                        Me._clause.AddJoinCondition(join)
                    Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_vpvd() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaProc_vpvd) Then
                        Return Me._clause.JoinConditions(ColumnNames.EmpresaProc_vpvd)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.EmpresaProc_vpvd, Parameters.EmpresaProc_vpvd, "", WhereParameter.Operand.Equal, False, Nothing, "VincProcVendaDistratoAvulso")
                        Me._clause.AddJoinCondition(join)
                    Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property ObraProc_vpvd() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraProc_vpvd) Then
                        Return Me._clause.JoinConditions(ColumnNames.ObraProc_vpvd)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.ObraProc_vpvd, Parameters.ObraProc_vpvd, "", WhereParameter.Operand.Equal, False, Nothing, "VincProcVendaDistratoAvulso")
                        Me._clause.AddJoinCondition(join)
                    Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property Proc_Vpv() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Proc_Vpv) Then
                        Return Me._clause.JoinConditions(ColumnNames.Proc_Vpv)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.Proc_Vpv, Parameters.Proc_Vpv, "", WhereParameter.Operand.Equal, False, Nothing, "VincProcVendaDistratoAvulso")
                        Me._clause.AddJoinCondition(join)
                    Return join
                    End If
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Indexes joins by alias over the base ListJoinsParameter.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        

        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Each call returns a new JoinClause over the stored JoinParameter. The
                    ' per-column cache therefore does not survive between calls, but the
                    ' conditions themselves stay in the JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                ' An unknown alias yields Nothing rather than an exception, so callers must check
                ' before using the result.
                Return Nothing
            End Get
        End Property
    End Class

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Created once and handed to the Query through SetJoins at that point, so joins added later
    ''' through this proxy are seen by the Query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
#End Region

#Region "Métodos com validação"

    ''' <summary>
    ''' Runs the not-null checks. The Catch rethrows with a bare Throw, which keeps the original
    ''' stack trace, so this wrapper changes nothing about the error the caller sees.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVincProcVendaDistratoAvulsoInfo As VincProcVendaDistratoAvulsoInfo)
        Try

            ValidaDadosNotNull(objVincProcVendaDistratoAvulsoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_vpvd As Int32)

    End Sub

    ''' <summary>
    ''' Collects messages in strResult and throws ExceptionValoresInvalidos carrying that text when
    ''' it is not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVincProcVendaDistratoAvulsoInfo As VincProcVendaDistratoAvulsoInfo)

        Dim strResult As String = ""

        Try
            If strResult <> "" Then
                Throw New ExceptionValoresInvalidos("", strResult)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Métodos com validação chamando Métodos sem validação"

    ''' <summary>
    ''' Validates first. It then either reuses the loaded row whose key matches the info, or appends
    ''' a new row, and copies the six data columns onto that row. Num_vpvd is not copied, since the
    ''' insert command treats it as the identity.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVincProcVendaDistratoAvulsoInfo As VincProcVendaDistratoAvulsoInfo)
        Try
            Me.ValidaDados(objVincProcVendaDistratoAvulsoInfo)

            ' With no loaded rows there is nothing to search, so a new row is added straight away.
            If Me.RowCount <> 0 Then

                Me.FindByPrimaryKey(objVincProcVendaDistratoAvulsoInfo)

                ' EOF after the search means no loaded row has this key, so a new row is appended.
                ' Otherwise the found row is overwritten.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The nullable columns keep null from the info by setting the column to null, because
            ' a typed setter cannot carry null.
            If objVincProcVendaDistratoAvulsoInfo.IsColumnNull(objVincProcVendaDistratoAvulsoInfo.ColumnNames.EmpresaVen_vpvd) Then
                Me.SetColumnNull(objVincProcVendaDistratoAvulsoInfo.ColumnNames.EmpresaVen_vpvd)
            Else
                Me.EmpresaVen_vpvd = objVincProcVendaDistratoAvulsoInfo.EmpresaVen_vpvd
            End If

            If objVincProcVendaDistratoAvulsoInfo.IsColumnNull(objVincProcVendaDistratoAvulsoInfo.ColumnNames.ObraVen_vpvd) Then
                Me.SetColumnNull(objVincProcVendaDistratoAvulsoInfo.ColumnNames.ObraVen_vpvd)
            Else
                Me.ObraVen_vpvd = objVincProcVendaDistratoAvulsoInfo.ObraVen_vpvd
            End If

            ' NumVen_Vpv and Proc_Vpv are copied without a null check, like in GetInfoData.
            Me.NumVen_Vpv = objVincProcVendaDistratoAvulsoInfo.NumVen_Vpv

            If objVincProcVendaDistratoAvulsoInfo.IsColumnNull(objVincProcVendaDistratoAvulsoInfo.ColumnNames.EmpresaProc_vpvd) Then
                Me.SetColumnNull(objVincProcVendaDistratoAvulsoInfo.ColumnNames.EmpresaProc_vpvd)
            Else
                Me.EmpresaProc_vpvd = objVincProcVendaDistratoAvulsoInfo.EmpresaProc_vpvd
            End If

            If objVincProcVendaDistratoAvulsoInfo.IsColumnNull(objVincProcVendaDistratoAvulsoInfo.ColumnNames.ObraProc_vpvd) Then
                Me.SetColumnNull(objVincProcVendaDistratoAvulsoInfo.ColumnNames.ObraProc_vpvd)
            Else
                Me.ObraProc_vpvd = objVincProcVendaDistratoAvulsoInfo.ObraProc_vpvd
            End If

            Me.Proc_Vpv = objVincProcVendaDistratoAvulsoInfo.Proc_Vpv


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the info to the base insert. The insert command reads SCOPE_IDENTITY
    ''' into the Num_vpvd output parameter, and the value returned is whatever Num_vpvd the info
    ''' holds once MyBase.Insert has finished.
    ''' </summary>
    Public Function Insert(ByVal objVincProcVendaDistratoAvulsoInfo As VincProcVendaDistratoAvulsoInfo) As Int32
        Try
            Me.ValidaDados(objVincProcVendaDistratoAvulsoInfo)

            MyBase.Insert(objVincProcVendaDistratoAvulsoInfo)

            Return objVincProcVendaDistratoAvulsoInfo.Num_vpvd
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates, then passes the info to the base update path.
    ''' </summary>
    Public Sub Alter(ByVal objVincProcVendaDistratoAvulsoInfo As VincProcVendaDistratoAvulsoInfo)
        Try
            Me.ValidaDados(objVincProcVendaDistratoAvulsoInfo)

            MyBase.Alter(objVincProcVendaDistratoAvulsoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info carrying only the key and delegates to the Info overload, so both overloads
    ''' share the same delete and local-row cleanup.
    ''' </summary>
    Public Sub Delete(ByVal Num_vpvd As Int32)
        Try
            Me.ValidaDELETE(Num_vpvd)
            Dim objVincProcVendaDistratoAvulsoInfo As New VincProcVendaDistratoAvulsoInfo
            objVincProcVendaDistratoAvulsoInfo.Num_vpvd = Num_vpvd
            Delete(objVincProcVendaDistratoAvulsoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base. If rows are loaded, it also removes the matching local row,
    ''' keeping the caller's cursor position and filter as they were.
    ''' </summary>
    Public Sub Delete(ByVal objVincProcVendaDistratoAvulsoInfo As VincProcVendaDistratoAvulsoInfo)

        Dim objVincProcVendaDistratoAvulso As New VincProcVendaDistratoAvulso()
        Try
            Me.ValidaDELETE(objVincProcVendaDistratoAvulsoInfo.Num_vpvd)

            MyBase.Delete(objVincProcVendaDistratoAvulsoInfo)

            ' Only a loaded record set has a local row to remove.
            If Me.RowCount <> 0 Then
                ' The position and filter are saved before FindByPrimaryKey, because the search
                ' moves the view; RestaurarPosicaoFiltro later puts them back.
                Me.ArmazenarPosicaoEFiltro()

                Dim objVincProcVendaDistratoAvulsoInfodeletar As New VincProcVendaDistratoAvulsoInfo
                objVincProcVendaDistratoAvulsoInfodeletar.Num_vpvd = objVincProcVendaDistratoAvulsoInfo.Num_vpvd

                ' The search uses a fresh info holding just the key.
                Me.FindByPrimaryKey(objVincProcVendaDistratoAvulsoInfodeletar)
                If Not Me.DefaultView.EOF Then
                    ' Acts on the current record only, which is the row just found. AcceptChanges
                    ' with the same scope records that deletion for that row alone.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception

            Throw
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Copies the current row into a new info object.
    ''' </summary>
    Public Function GetInfoData() As VincProcVendaDistratoAvulsoInfo

        Dim objVincProcVendaDistratoAvulsoInfo As New VincProcVendaDistratoAvulsoInfo()

        ' EOF or BOF set means there is no current row. An empty info object is returned in
        ' that case.
        If Me.DefaultView.EOF Or Me.DefaultView.BOF Then

        Else

            ' The key, NumVen_Vpv and Proc_Vpv are copied without a null check. The nullable
            ' columns are copied only when they hold a value, so a null column keeps the info's
            ' own default.
            objVincProcVendaDistratoAvulsoInfo.Num_vpvd = Me.Num_vpvd

            If Not Me.IsColumnNull(ColumnNames.EmpresaVen_vpvd) Then
                objVincProcVendaDistratoAvulsoInfo.EmpresaVen_vpvd = Me.EmpresaVen_vpvd
            End If

            If Not Me.IsColumnNull(ColumnNames.ObraVen_vpvd) Then
                objVincProcVendaDistratoAvulsoInfo.ObraVen_vpvd = Me.ObraVen_vpvd
            End If

            objVincProcVendaDistratoAvulsoInfo.NumVen_Vpv = Me.NumVen_Vpv

            If Not Me.IsColumnNull(ColumnNames.EmpresaProc_vpvd) Then
                objVincProcVendaDistratoAvulsoInfo.EmpresaProc_vpvd = Me.EmpresaProc_vpvd
            End If

            If Not Me.IsColumnNull(ColumnNames.ObraProc_vpvd) Then
                objVincProcVendaDistratoAvulsoInfo.ObraProc_vpvd = Me.ObraProc_vpvd
            End If

            objVincProcVendaDistratoAvulsoInfo.Proc_Vpv = Me.Proc_Vpv

        End If

        Return objVincProcVendaDistratoAvulsoInfo
    End Function

    ''' <summary>
    ''' Holds one ADODB Field per column, each starting as Nothing. The properties pass these slots
    ''' to GetField together with the column name.
    ''' </summary>
    Private Class MyFields

        Public Property Num_vpvd As UAUADODB.Field


        Public Property EmpresaVen_vpvd As UAUADODB.Field


        Public Property ObraVen_vpvd As UAUADODB.Field


        Public Property NumVen_Vpv As UAUADODB.Field


        Public Property EmpresaProc_vpvd As UAUADODB.Field


        Public Property ObraProc_vpvd As UAUADODB.Field


        Public Property Proc_Vpv As UAUADODB.Field


    End Class
End Class
