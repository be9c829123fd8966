' Maps the VendRecLogParc table onto an ADO recordset entity. Typed and string column properties
' read and write the current row, and nested clause classes add where, aggregate and join entries
' to the entity's Query object. Rows are loaded with LoadAll or LoadByPrimaryKey, and
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build parameterized commands from the
' Parameters class, whose names must be @ plus the column name. AddNew, Insert, Alter and Delete
' take a VendRecLogParcInfo, run ValidaDados or ValidaDELETE first and then act on the base
' entity; AddNew and Delete also change the loaded rows for the key they touch. Column text
' appears in several parallel places (ColumnNames constants, VendRecLogParcColumnNames properties
' and the literal strings in GetPrimaryKeyFields, GetInfoData and the join tear-offs), and all of
' them must change together.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Data-access entity for the VendRecLogParc table. It provides typed column properties over
''' the loaded recordset, builders for where, aggregate and join clauses, and parameterized
''' insert, update and delete commands. The class is MustInherit, so it is used through a
''' derived class.
''' </summary>
Public MustInherit Class _VendRecLogParc
Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource names the table used by every statement this class builds.
    ''' </summary>
    Public Sub New()
        ' Every where condition passes this value to AddWhereParemeter. LoadByPrimaryKey,
        ' GetInsertCommand and GetDeleteCommand wrap it in square brackets, so changing it here
        ' moves all of them to another table at once. LoadAll uses the same value without
        ' brackets.
        Me.QuerySource = "VendRecLogParc"
    End Sub

    ''' <summary>
    ''' Adds no behavior to the base call. The AddNew(info) overload below calls MyBase.AddNew
    ''' directly, so overriding this method in a derived class changes plain AddNew() calls but not
    ''' the row creation inside that overload.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table, with no parameters and no filter.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Passing Nothing as the parameter list means no declaration text is built, unlike
        ' LoadByPrimaryKey, and no filter is applied, so the whole table is read into the
        ' recordset.
        Dim parms As ListDictionary = Nothing
        ' The table name is concatenated here without square brackets. The Boolean from
        ' LoadFromSql is returned as is, and this method adds no check of its own.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows matching the four key values.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_vrl As Short, ByVal NumParam_Vrl As Short, ByVal NumVen_Vrl As Integer, ByVal Obra_Vrl As String) As Boolean
        ' The dictionary maps each Parameter object to the argument value it carries. Both the
        ' declaration text and the parameter list passed to LoadFromSql come from this one
        ' dictionary, so the key values reach the statement only through it.
        Dim parms As ListDictionary = New ListDictionary()
        Dim filtro As String = ""
        ' Keys go in as Empresa_vrl, NumVen_Vrl, Obra_Vrl, NumParam_Vrl. That matches
        ' GetDeleteCommand but not the argument list or GetPrimaryKeyFields. A ListDictionary
        ' enumerates in insertion order, so anything that walks it sees this order.
        parms.Add(Parameters.Empresa_vrl, Empresa_vrl)
        parms.Add(Parameters.NumVen_Vrl, NumVen_Vrl)
        ' Obra_Vrl is the only text key, and its parameter is declared VarChar with size 5. This
        ' method runs no validation, so a Nothing argument is still added as the value for this
        ' key.
        parms.Add(Parameters.Obra_Vrl, Obra_Vrl)
        parms.Add(Parameters.NumParam_Vrl, NumParam_Vrl)
        ' The command text starts with the declaration text built from parms. The same four
        ' parameters are passed to LoadFromSql with it.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' filtro is still empty here, so this line ends in WHERE. The key condition is added
        ' only when sql and filtro are joined in the LoadFromSql call.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & filtro
        ' The key condition is read after the SELECT text is built and is appended to sql at
        ' the return.
        filtro = MyBase.GetWherePrimaryKey()
        ' The final text is the declaration text, then the SELECT ending in WHERE, then the key
        ' condition. Example, with declaration text D and key condition K: D & "SELECT * FROM
        ' [VendRecLogParc] WHERE " & K. The Boolean from LoadFromSql is returned unchanged.
        Return MyBase.LoadFromSql(sql & filtro, parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The Static local belongs to this entity object. One VendRecLogParcColumnNames is created
    ''' on the first call and returned on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As VendRecLogParcColumnNames
        ' Declared without an initializer, so it is Nothing until the first call. Its properties
        ' return fixed strings, so handing the same object to every caller of this entity cannot
        ' change what any of them reads.
        Static colNames As VendRecLogParcColumnNames
        If colNames Is Nothing Then
            colNames = New VendRecLogParcColumnNames()
        End If
        Return colNames
    End Function

#Region "Where Clause"
''' <summary>
''' Holds the where conditions for this entity. Each typed property adds its condition to the
''' entity's query once and then returns the cached WhereParameter. TearOff adds a new condition
''' on every read.
''' </summary>
<ComVisible(False)> _
Public Class WhereClause

    ''' <summary>
    ''' The entity is kept so that every tear-off property can reach its Query and QuerySource
    ''' through this clause. The nested tear-off class reads this private field directly, which VB
    ''' allows for nested types.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
        Me._entity = entity
    End Sub

    ''' <summary>
    ''' The tear-off object is created once per WhereClause.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffWhereParameter
        Get
            ' Lazy creation means no tear-off exists until a condition is first requested. After
            ' that, every typed property of this clause goes through this one instance.
            If _tearOff Is Nothing Then
                _tearOff = new TearOffWhereParameter(Me)
            End If

            Return _tearOff
        End Get
    End Property

    #Region "TearOff's"
''' <summary>
''' Every property here builds a new Equal condition for one column and adds it to the
''' entity's query. Nothing is cached, so reading the same property twice adds two
''' conditions for that column.
''' </summary>
<ComVisible(False)> _
    Public class TearOffWhereParameter

        ''' <summary>
        ''' Holds the owning WhereClause rather than the entity, so each property reaches the query
        ''' through the clause's private _entity field. The clause is set once here and never
        ''' replaced.
        ''' </summary>
        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub


        Public ReadOnly Property Empresa_vrl() As WhereParameter
            Get
                ' The condition carries the column name, a fresh parameter for that column and the
                ' Equal operand. It is filed under QuerySource, so the table name set in the
                ' entity's constructor decides which table the condition belongs to.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vrl, Parameters.Empresa_vrl, WhereParameter.Operand.Equal)
                ' AddWhereParemeter receives the same object that is returned, so the caller holds
                ' a reference to the condition that was added rather than a second object built
                ' here.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumVen_Vrl() As WhereParameter
            Get
                ' NumVen_Vrl is the only Int key column. Its condition uses the parameter declared
                ' as SqlDbType.Int, which pairs with the Int32 typed property of the entity.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_Vrl, Parameters.NumVen_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Obra_Vrl() As WhereParameter
            Get
                ' Obra_Vrl is the text key column, and its parameter is VarChar with size 5. The
                ' insert, update and delete commands use the same declaration, so a condition on
                ' this column carries the same type and size they do.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Vrl, Parameters.Obra_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumParam_Vrl() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParam_Vrl, Parameters.NumParam_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Tipo_Vrl() As WhereParameter
            Get
                ' Tipo_Vrl is declared VarChar with size 3 in Parameters, the shortest length of
                ' any text column in this table, and this condition carries that declaration.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Vrl, Parameters.Tipo_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumParc_Vrl() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_Vrl, Parameters.NumParc_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Valor_Vrl() As WhereParameter
            Get
                ' Valor_Vrl uses the parameter built with adDouble and the numbers 18 and 6. Its
                ' declaration therefore differs from Juros_Vrl and PorcSegJuros_vrl, which pass 18
                ' and 15.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Vrl, Parameters.Valor_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Juros_Vrl() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Juros_Vrl, Parameters.Juros_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Como_Vrl() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Como_Vrl, Parameters.Como_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property IdxReaj_Vrl() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.IdxReaj_Vrl, Parameters.IdxReaj_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Amort_Vrl() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Amort_Vrl, Parameters.Amort_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property BeginEnd_Vrl() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.BeginEnd_Vrl, Parameters.BeginEnd_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DtParc_Vrl() As WhereParameter
            Get
                ' DtParc_Vrl, DtJuros_Vrl, DtReaj_Vrl and DataSegJuros_vrl all use DateTime
                ' parameters, while DtJurosComJuros_Vrl uses TinyInt. A condition built here
                ' compares a date.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DtParc_Vrl, Parameters.DtParc_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DtJuros_Vrl() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DtJuros_Vrl, Parameters.DtJuros_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DtReaj_Vrl() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DtReaj_Vrl, Parameters.DtReaj_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DtJurosComJuros_Vrl() As WhereParameter
            Get
                ' This condition takes the TinyInt parameter of DtJurosComJuros_Vrl, so it
                ' compares against small integers, matching the Byte typed property rather than a
                ' date.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DtJurosComJuros_Vrl, Parameters.DtJurosComJuros_Vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_vrl() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataSegJuros_vrl, Parameters.DataSegJuros_vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_vrl() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcSegJuros_vrl, Parameters.PorcSegJuros_vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_vrl() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CarenciaAtraso_vrl, Parameters.CarenciaAtraso_vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_vrl() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CarenciaAtrasoCorrecao_vrl, Parameters.CarenciaAtrasoCorrecao_vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_vrl() As WhereParameter
            Get
                ' CobrarJurosProRata_vrl uses a SmallInt parameter, while the next column,
                ' CobrarJurosProRataPrimeiroMes_vrl, uses Bit. A condition built here compares an
                ' Int16 value.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarJurosProRata_vrl, Parameters.CobrarJurosProRata_vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vrl() As WhereParameter
            Get
                ' This is the only Bit-typed condition of the table, and it pairs with the Boolean
                ' typed property of the same column.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarJurosProRataPrimeiroMes_vrl, Parameters.CobrarJurosProRataPrimeiroMes_vrl, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Set once in the constructor and never reassigned, so every condition this tear-off
        ''' builds lands in the query of the entity that created the WhereClause.
        ''' </summary>
        Private _clause as WhereClause
    End Class
#End Region	

    ''' <summary>
    ''' The first read adds the condition through TearOff. Later reads return the same
    ''' WhereParameter without adding another.
    ''' </summary>
    Public ReadOnly Property Empresa_vrl() As WhereParameter 
        Get
            ' The cache is filled from the tear-off, so creating the condition and calling
            ' AddWhereParemeter happen in one place. This property only decides whether they run.
            If _Empresa_vrl_W Is Nothing Then
                _Empresa_vrl_W = TearOff.Empresa_vrl
            End If
            Return _Empresa_vrl_W
        End Get
    End Property

    Public ReadOnly Property NumVen_Vrl() As WhereParameter 
        Get
            If _NumVen_Vrl_W Is Nothing Then
                _NumVen_Vrl_W = TearOff.NumVen_Vrl
            End If
            Return _NumVen_Vrl_W
        End Get
    End Property

    Public ReadOnly Property Obra_Vrl() As WhereParameter 
        Get
            ' A Nothing cache means no condition has been added through this typed property since
            ' the clause was created or last reset. Example: reading Where.Obra_Vrl twice adds one
            ' condition, while reading Where.TearOff.Obra_Vrl twice adds two more.
            If _Obra_Vrl_W Is Nothing Then
                _Obra_Vrl_W = TearOff.Obra_Vrl
            End If
            Return _Obra_Vrl_W
        End Get
    End Property

    Public ReadOnly Property NumParam_Vrl() As WhereParameter 
        Get
            If _NumParam_Vrl_W Is Nothing Then
                _NumParam_Vrl_W = TearOff.NumParam_Vrl
            End If
            Return _NumParam_Vrl_W
        End Get
    End Property

    Public ReadOnly Property Tipo_Vrl() As WhereParameter 
        Get
            If _Tipo_Vrl_W Is Nothing Then
                _Tipo_Vrl_W = TearOff.Tipo_Vrl
            End If
            Return _Tipo_Vrl_W
        End Get
    End Property

    Public ReadOnly Property NumParc_Vrl() As WhereParameter 
        Get
            If _NumParc_Vrl_W Is Nothing Then
                _NumParc_Vrl_W = TearOff.NumParc_Vrl
            End If
            Return _NumParc_Vrl_W
        End Get
    End Property

    Public ReadOnly Property Valor_Vrl() As WhereParameter 
        Get
            If _Valor_Vrl_W Is Nothing Then
                _Valor_Vrl_W = TearOff.Valor_Vrl
            End If
            Return _Valor_Vrl_W
        End Get
    End Property

    Public ReadOnly Property Juros_Vrl() As WhereParameter 
        Get
            If _Juros_Vrl_W Is Nothing Then
                _Juros_Vrl_W = TearOff.Juros_Vrl
            End If
            Return _Juros_Vrl_W
        End Get
    End Property

    Public ReadOnly Property Como_Vrl() As WhereParameter 
        Get
            If _Como_Vrl_W Is Nothing Then
                _Como_Vrl_W = TearOff.Como_Vrl
            End If
            Return _Como_Vrl_W
        End Get
    End Property

    Public ReadOnly Property IdxReaj_Vrl() As WhereParameter 
        Get
            If _IdxReaj_Vrl_W Is Nothing Then
                _IdxReaj_Vrl_W = TearOff.IdxReaj_Vrl
            End If
            Return _IdxReaj_Vrl_W
        End Get
    End Property

    Public ReadOnly Property Amort_Vrl() As WhereParameter 
        Get
            If _Amort_Vrl_W Is Nothing Then
                _Amort_Vrl_W = TearOff.Amort_Vrl
            End If
            Return _Amort_Vrl_W
        End Get
    End Property

    Public ReadOnly Property BeginEnd_Vrl() As WhereParameter 
        Get
            If _BeginEnd_Vrl_W Is Nothing Then
                _BeginEnd_Vrl_W = TearOff.BeginEnd_Vrl
            End If
            Return _BeginEnd_Vrl_W
        End Get
    End Property

    Public ReadOnly Property DtParc_Vrl() As WhereParameter 
        Get
            If _DtParc_Vrl_W Is Nothing Then
                _DtParc_Vrl_W = TearOff.DtParc_Vrl
            End If
            Return _DtParc_Vrl_W
        End Get
    End Property

    Public ReadOnly Property DtJuros_Vrl() As WhereParameter 
        Get
            If _DtJuros_Vrl_W Is Nothing Then
                _DtJuros_Vrl_W = TearOff.DtJuros_Vrl
            End If
            Return _DtJuros_Vrl_W
        End Get
    End Property

    Public ReadOnly Property DtReaj_Vrl() As WhereParameter 
        Get
            If _DtReaj_Vrl_W Is Nothing Then
                _DtReaj_Vrl_W = TearOff.DtReaj_Vrl
            End If
            Return _DtReaj_Vrl_W
        End Get
    End Property

    Public ReadOnly Property DtJurosComJuros_Vrl() As WhereParameter 
        Get
            If _DtJurosComJuros_Vrl_W Is Nothing Then
                _DtJurosComJuros_Vrl_W = TearOff.DtJurosComJuros_Vrl
            End If
            Return _DtJurosComJuros_Vrl_W
        End Get
    End Property

    Public ReadOnly Property DataSegJuros_vrl() As WhereParameter 
        Get
            If _DataSegJuros_vrl_W Is Nothing Then
                _DataSegJuros_vrl_W = TearOff.DataSegJuros_vrl
            End If
            Return _DataSegJuros_vrl_W
        End Get
    End Property

    Public ReadOnly Property PorcSegJuros_vrl() As WhereParameter 
        Get
            If _PorcSegJuros_vrl_W Is Nothing Then
                _PorcSegJuros_vrl_W = TearOff.PorcSegJuros_vrl
            End If
            Return _PorcSegJuros_vrl_W
        End Get
    End Property

    Public ReadOnly Property CarenciaAtraso_vrl() As WhereParameter 
        Get
            If _CarenciaAtraso_vrl_W Is Nothing Then
                _CarenciaAtraso_vrl_W = TearOff.CarenciaAtraso_vrl
            End If
            Return _CarenciaAtraso_vrl_W
        End Get
    End Property

    Public ReadOnly Property CarenciaAtrasoCorrecao_vrl() As WhereParameter 
        Get
            If _CarenciaAtrasoCorrecao_vrl_W Is Nothing Then
                _CarenciaAtrasoCorrecao_vrl_W = TearOff.CarenciaAtrasoCorrecao_vrl
            End If
            Return _CarenciaAtrasoCorrecao_vrl_W
        End Get
    End Property

    Public ReadOnly Property CobrarJurosProRata_vrl() As WhereParameter 
        Get
            If _CobrarJurosProRata_vrl_W Is Nothing Then
                _CobrarJurosProRata_vrl_W = TearOff.CobrarJurosProRata_vrl
            End If
            Return _CobrarJurosProRata_vrl_W
        End Get
    End Property

    Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vrl() As WhereParameter 
        Get
            If _CobrarJurosProRataPrimeiroMes_vrl_W Is Nothing Then
                ' A column added to the table needs a tear-off property, a property here, a cache
                ' field and a line in WhereClauseReset, all following the pattern of this one.
                _CobrarJurosProRataPrimeiroMes_vrl_W = TearOff.CobrarJurosProRataPrimeiroMes_vrl
            End If
            Return _CobrarJurosProRataPrimeiroMes_vrl_W
        End Get
    End Property

    ''' <summary>
    ''' There is one cache per column, and each starts as Nothing. Each holds the object already
    ''' handed to AddWhereParemeter, so the caches must be cleared whenever the query's where list
    ''' is flushed.
    ''' </summary>
    Private _Empresa_vrl_W As WhereParameter = Nothing
    Private _NumVen_Vrl_W As WhereParameter = Nothing
    Private _Obra_Vrl_W As WhereParameter = Nothing
    Private _NumParam_Vrl_W As WhereParameter = Nothing
    Private _Tipo_Vrl_W As WhereParameter = Nothing
    Private _NumParc_Vrl_W As WhereParameter = Nothing
    Private _Valor_Vrl_W As WhereParameter = Nothing
    Private _Juros_Vrl_W As WhereParameter = Nothing
    Private _Como_Vrl_W As WhereParameter = Nothing
    Private _IdxReaj_Vrl_W As WhereParameter = Nothing
    Private _Amort_Vrl_W As WhereParameter = Nothing
    Private _BeginEnd_Vrl_W As WhereParameter = Nothing
    Private _DtParc_Vrl_W As WhereParameter = Nothing
    Private _DtJuros_Vrl_W As WhereParameter = Nothing
    Private _DtReaj_Vrl_W As WhereParameter = Nothing
    Private _DtJurosComJuros_Vrl_W As WhereParameter = Nothing
    Private _DataSegJuros_vrl_W As WhereParameter = Nothing
    Private _PorcSegJuros_vrl_W As WhereParameter = Nothing
    Private _CarenciaAtraso_vrl_W As WhereParameter = Nothing
    Private _CarenciaAtrasoCorrecao_vrl_W As WhereParameter = Nothing
    Private _CobrarJurosProRata_vrl_W As WhereParameter = Nothing
    Private _CobrarJurosProRataPrimeiroMes_vrl_W As WhereParameter = Nothing

    ''' <summary>
    ''' Clears both the cached parameters and the query's where list. If only the cache were
    ''' cleared, the next property read would add a second condition next to the old one. If
    ''' only the query were flushed, the properties would keep returning parameters the query no
    ''' longer holds.
    ''' </summary>
    Public Sub WhereClauseReset()

        ' Every cache is set to Nothing before the flush, so both the caches and the query's where
        ' list are emptied in the same call.
        _Empresa_vrl_W = Nothing
        _NumVen_Vrl_W = Nothing
        _Obra_Vrl_W = Nothing
        _NumParam_Vrl_W = Nothing
        _Tipo_Vrl_W = Nothing
        _NumParc_Vrl_W = Nothing
        _Valor_Vrl_W = Nothing
        _Juros_Vrl_W = Nothing
        _Como_Vrl_W = Nothing
        _IdxReaj_Vrl_W = Nothing
        _Amort_Vrl_W = Nothing
        _BeginEnd_Vrl_W = Nothing
        _DtParc_Vrl_W = Nothing
        _DtJuros_Vrl_W = Nothing
        _DtReaj_Vrl_W = Nothing
        _DtJurosComJuros_Vrl_W = Nothing
        _DataSegJuros_vrl_W = Nothing
        _PorcSegJuros_vrl_W = Nothing
        _CarenciaAtraso_vrl_W = Nothing
        _CarenciaAtrasoCorrecao_vrl_W = Nothing
        _CobrarJurosProRata_vrl_W = Nothing
        _CobrarJurosProRataPrimeiroMes_vrl_W = Nothing
        ' The flush is called on the whole query, not per column. Its effect is therefore not
        ' limited to conditions this clause cached, and conditions added through TearOff directly
        ' are covered too.
        _entity.Query.FlushWhereParameters()

    End Sub

    ''' <summary>
    ''' The entity whose Query receives every condition. It is the object the entity's Where
    ''' property passes to the constructor.
    ''' </summary>
    Private _entity As BusinessEntity
''' <summary>
''' Stays Nothing until TearOff is first read, then is reused for the life of this WhereClause.
''' WhereClauseReset leaves it in place.
''' </summary>
Private _tearOff As TearOffWhereParameter
End Class

''' <summary>
''' Created once per entity. Every where condition built through it goes to this entity's query.
''' </summary>
Public ReadOnly Property Where() As WhereClause
    Get
        ' Creating the clause lazily means an entity that never filters never allocates one. Every
        ' later read returns the same clause, so the caches inside it persist between reads.
        If _whereClause Is Nothing Then
            _whereClause = New WhereClause(Me)
        End If
        Return _whereClause
    End Get
End Property

''' <summary>
''' Nothing until Where is first read. After that, the clause and its caches live as long as this
''' entity.
''' </summary>
Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
''' <summary>
''' Holds the aggregate columns for this entity and follows the same pattern as WhereClause. The
''' typed properties add their parameter once and cache it, while TearOff adds a new one on
''' every read.
''' </summary>
<ComVisible(False)> _
Public Class AggregateClause

    ''' <summary>
    ''' Keeps the entity so the aggregate tear-off can reach its Query. Unlike the where clause,
    ''' nothing here passes QuerySource when parameters are added.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
        Me._entity = entity
    End Sub

    Public ReadOnly Property TearOff As TearOffAggregateParameter
        Get
            ' Created on first access and kept. All typed aggregate properties of this clause
            ' share this instance.
            If _tearOff Is Nothing Then
                _tearOff = new TearOffAggregateParameter(Me)
            End If

            Return _tearOff
        End Get
    End Property

    #Region "TearOff's"
''' <summary>
''' Every property here creates a new AggregateParameter and adds it to the query, so
''' reading a property twice adds the column twice.
''' </summary>
<ComVisible(False)> _
    Public class TearOffAggregateParameter

        ''' <summary>
        ''' Holds the owning AggregateClause and reads its private _entity to reach the query. It is
        ''' set once and never reassigned.
        ''' </summary>
        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub

        Public ReadOnly Property Empresa_vrl() As AggregateParameter
            Get
                ' The aggregate parameter is built from the column name and a fresh parameter
                ' only. No operand or table name is given, unlike the where conditions.
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vrl, Parameters.Empresa_vrl)
                ' AddAggregateParameter takes no table name, so the aggregate is tied to the query
                ' alone rather than filed under QuerySource as the where conditions are.
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property NumVen_Vrl() As AggregateParameter
            Get
                ' NumVen_Vrl aggregates carry the Int parameter, so the column is declared to the
                ' query as a 32-bit integer.
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_Vrl, Parameters.NumVen_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property Obra_Vrl() As AggregateParameter
            Get
                ' The Obra_Vrl aggregate carries the VarChar parameter of size 5, the same
                ' declaration the key filter and delete command use.
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Vrl, Parameters.Obra_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property NumParam_Vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumParam_Vrl, Parameters.NumParam_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property Tipo_Vrl() As AggregateParameter
            Get
                ' Tipo_Vrl aggregates carry the VarChar parameter of size 3.
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Vrl, Parameters.Tipo_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property NumParc_Vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_Vrl, Parameters.NumParc_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property Valor_Vrl() As AggregateParameter
            Get
                ' Valor_Vrl aggregates use the adDouble parameter with the numbers 18 and 6, the
                ' same declaration the insert and update commands give this column.
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Vrl, Parameters.Valor_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property Juros_Vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Juros_Vrl, Parameters.Juros_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property Como_Vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Como_Vrl, Parameters.Como_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property IdxReaj_Vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.IdxReaj_Vrl, Parameters.IdxReaj_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property Amort_Vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Amort_Vrl, Parameters.Amort_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property BeginEnd_Vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.BeginEnd_Vrl, Parameters.BeginEnd_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property DtParc_Vrl() As AggregateParameter
            Get
                ' DtParc_Vrl is one of the four DateTime columns, and its aggregate carries the
                ' DateTime parameter declaration.
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DtParc_Vrl, Parameters.DtParc_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property DtJuros_Vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DtJuros_Vrl, Parameters.DtJuros_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property DtReaj_Vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DtReaj_Vrl, Parameters.DtReaj_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property DtJurosComJuros_Vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DtJurosComJuros_Vrl, Parameters.DtJurosComJuros_Vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataSegJuros_vrl, Parameters.DataSegJuros_vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PorcSegJuros_vrl, Parameters.PorcSegJuros_vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CarenciaAtraso_vrl, Parameters.CarenciaAtraso_vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CarenciaAtrasoCorrecao_vrl, Parameters.CarenciaAtrasoCorrecao_vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJurosProRata_vrl, Parameters.CobrarJurosProRata_vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vrl() As AggregateParameter
            Get
                Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJurosProRataPrimeiroMes_vrl, Parameters.CobrarJurosProRataPrimeiroMes_vrl)
                Me._clause._entity.Query.AddAggregateParameter(param)
                Return param
            End Get
        End Property

        ''' <summary>
        ''' The back-reference through which every aggregate reaches the entity's query. It is set
        ''' only in the constructor.
        ''' </summary>
        Private _clause as AggregateClause
    End Class
#End Region

    ''' <summary>
    ''' The first read adds the parameter through TearOff. Later reads return the cached one.
    ''' </summary>
    Public ReadOnly Property Empresa_vrl() As AggregateParameter 
        Get
            ' The aggregate cache works like the where cache. Nothing means the parameter has not
            ' been added through this property yet, and a filled cache returns the same
            ' AggregateParameter with no second AddAggregateParameter call.
            If _Empresa_vrl_W Is Nothing Then
                _Empresa_vrl_W = TearOff.Empresa_vrl
            End If
            Return _Empresa_vrl_W
        End Get
    End Property

    Public ReadOnly Property NumVen_Vrl() As AggregateParameter 
        Get
            If _NumVen_Vrl_W Is Nothing Then
                _NumVen_Vrl_W = TearOff.NumVen_Vrl
            End If
            Return _NumVen_Vrl_W
        End Get
    End Property

    Public ReadOnly Property Obra_Vrl() As AggregateParameter 
        Get
            If _Obra_Vrl_W Is Nothing Then
                _Obra_Vrl_W = TearOff.Obra_Vrl
            End If
            Return _Obra_Vrl_W
        End Get
    End Property

    Public ReadOnly Property NumParam_Vrl() As AggregateParameter 
        Get
            If _NumParam_Vrl_W Is Nothing Then
                _NumParam_Vrl_W = TearOff.NumParam_Vrl
            End If
            Return _NumParam_Vrl_W
        End Get
    End Property

    Public ReadOnly Property Tipo_Vrl() As AggregateParameter 
        Get
            If _Tipo_Vrl_W Is Nothing Then
                _Tipo_Vrl_W = TearOff.Tipo_Vrl
            End If
            Return _Tipo_Vrl_W
        End Get
    End Property

    Public ReadOnly Property NumParc_Vrl() As AggregateParameter 
        Get
            If _NumParc_Vrl_W Is Nothing Then
                _NumParc_Vrl_W = TearOff.NumParc_Vrl
            End If
            Return _NumParc_Vrl_W
        End Get
    End Property

    Public ReadOnly Property Valor_Vrl() As AggregateParameter 
        Get
            If _Valor_Vrl_W Is Nothing Then
                _Valor_Vrl_W = TearOff.Valor_Vrl
            End If
            Return _Valor_Vrl_W
        End Get
    End Property

    Public ReadOnly Property Juros_Vrl() As AggregateParameter 
        Get
            If _Juros_Vrl_W Is Nothing Then
                _Juros_Vrl_W = TearOff.Juros_Vrl
            End If
            Return _Juros_Vrl_W
        End Get
    End Property

    Public ReadOnly Property Como_Vrl() As AggregateParameter 
        Get
            If _Como_Vrl_W Is Nothing Then
                _Como_Vrl_W = TearOff.Como_Vrl
            End If
            Return _Como_Vrl_W
        End Get
    End Property

    Public ReadOnly Property IdxReaj_Vrl() As AggregateParameter 
        Get
            If _IdxReaj_Vrl_W Is Nothing Then
                _IdxReaj_Vrl_W = TearOff.IdxReaj_Vrl
            End If
            Return _IdxReaj_Vrl_W
        End Get
    End Property

    Public ReadOnly Property Amort_Vrl() As AggregateParameter 
        Get
            If _Amort_Vrl_W Is Nothing Then
                _Amort_Vrl_W = TearOff.Amort_Vrl
            End If
            Return _Amort_Vrl_W
        End Get
    End Property

    Public ReadOnly Property BeginEnd_Vrl() As AggregateParameter 
        Get
            If _BeginEnd_Vrl_W Is Nothing Then
                _BeginEnd_Vrl_W = TearOff.BeginEnd_Vrl
            End If
            Return _BeginEnd_Vrl_W
        End Get
    End Property

    Public ReadOnly Property DtParc_Vrl() As AggregateParameter 
        Get
            If _DtParc_Vrl_W Is Nothing Then
                _DtParc_Vrl_W = TearOff.DtParc_Vrl
            End If
            Return _DtParc_Vrl_W
        End Get
    End Property

    Public ReadOnly Property DtJuros_Vrl() As AggregateParameter 
        Get
            If _DtJuros_Vrl_W Is Nothing Then
                _DtJuros_Vrl_W = TearOff.DtJuros_Vrl
            End If
            Return _DtJuros_Vrl_W
        End Get
    End Property

    Public ReadOnly Property DtReaj_Vrl() As AggregateParameter 
        Get
            If _DtReaj_Vrl_W Is Nothing Then
                _DtReaj_Vrl_W = TearOff.DtReaj_Vrl
            End If
            Return _DtReaj_Vrl_W
        End Get
    End Property

    Public ReadOnly Property DtJurosComJuros_Vrl() As AggregateParameter 
        Get
            If _DtJurosComJuros_Vrl_W Is Nothing Then
                _DtJurosComJuros_Vrl_W = TearOff.DtJurosComJuros_Vrl
            End If
            Return _DtJurosComJuros_Vrl_W
        End Get
    End Property

    Public ReadOnly Property DataSegJuros_vrl() As AggregateParameter 
        Get
            If _DataSegJuros_vrl_W Is Nothing Then
                _DataSegJuros_vrl_W = TearOff.DataSegJuros_vrl
            End If
            Return _DataSegJuros_vrl_W
        End Get
    End Property

    Public ReadOnly Property PorcSegJuros_vrl() As AggregateParameter 
        Get
            If _PorcSegJuros_vrl_W Is Nothing Then
                _PorcSegJuros_vrl_W = TearOff.PorcSegJuros_vrl
            End If
            Return _PorcSegJuros_vrl_W
        End Get
    End Property

    Public ReadOnly Property CarenciaAtraso_vrl() As AggregateParameter 
        Get
            If _CarenciaAtraso_vrl_W Is Nothing Then
                _CarenciaAtraso_vrl_W = TearOff.CarenciaAtraso_vrl
            End If
            Return _CarenciaAtraso_vrl_W
        End Get
    End Property

    Public ReadOnly Property CarenciaAtrasoCorrecao_vrl() As AggregateParameter 
        Get
            If _CarenciaAtrasoCorrecao_vrl_W Is Nothing Then
                _CarenciaAtrasoCorrecao_vrl_W = TearOff.CarenciaAtrasoCorrecao_vrl
            End If
            Return _CarenciaAtrasoCorrecao_vrl_W
        End Get
    End Property

    Public ReadOnly Property CobrarJurosProRata_vrl() As AggregateParameter 
        Get
            If _CobrarJurosProRata_vrl_W Is Nothing Then
                _CobrarJurosProRata_vrl_W = TearOff.CobrarJurosProRata_vrl
            End If
            Return _CobrarJurosProRata_vrl_W
        End Get
    End Property

    Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vrl() As AggregateParameter 
        Get
            If _CobrarJurosProRataPrimeiroMes_vrl_W Is Nothing Then
                _CobrarJurosProRataPrimeiroMes_vrl_W = TearOff.CobrarJurosProRataPrimeiroMes_vrl
            End If
            Return _CobrarJurosProRataPrimeiroMes_vrl_W
        End Get
    End Property

    ''' <summary>
    ''' These fields share names with the WhereClause caches but belong to AggregateClause.
    ''' Resetting one clause therefore leaves the other clause's caches untouched.
    ''' </summary>
    Private _Empresa_vrl_W As AggregateParameter = Nothing
    Private _NumVen_Vrl_W As AggregateParameter = Nothing
    Private _Obra_Vrl_W As AggregateParameter = Nothing
    Private _NumParam_Vrl_W As AggregateParameter = Nothing
    Private _Tipo_Vrl_W As AggregateParameter = Nothing
    Private _NumParc_Vrl_W As AggregateParameter = Nothing
    Private _Valor_Vrl_W As AggregateParameter = Nothing
    Private _Juros_Vrl_W As AggregateParameter = Nothing
    Private _Como_Vrl_W As AggregateParameter = Nothing
    Private _IdxReaj_Vrl_W As AggregateParameter = Nothing
    Private _Amort_Vrl_W As AggregateParameter = Nothing
    Private _BeginEnd_Vrl_W As AggregateParameter = Nothing
    Private _DtParc_Vrl_W As AggregateParameter = Nothing
    Private _DtJuros_Vrl_W As AggregateParameter = Nothing
    Private _DtReaj_Vrl_W As AggregateParameter = Nothing
    Private _DtJurosComJuros_Vrl_W As AggregateParameter = Nothing
    Private _DataSegJuros_vrl_W As AggregateParameter = Nothing
    Private _PorcSegJuros_vrl_W As AggregateParameter = Nothing
    Private _CarenciaAtraso_vrl_W As AggregateParameter = Nothing
    Private _CarenciaAtrasoCorrecao_vrl_W As AggregateParameter = Nothing
    Private _CobrarJurosProRata_vrl_W As AggregateParameter = Nothing
    Private _CobrarJurosProRataPrimeiroMes_vrl_W As AggregateParameter = Nothing

    ''' <summary>
    ''' Clears the caches and the query's aggregate list together, for the same reason as
    ''' WhereClauseReset.
    ''' </summary>
    Public Sub AggregateClauseReset()

        _Empresa_vrl_W = Nothing
        _NumVen_Vrl_W = Nothing
        _Obra_Vrl_W = Nothing
        _NumParam_Vrl_W = Nothing
        _Tipo_Vrl_W = Nothing
        _NumParc_Vrl_W = Nothing
        _Valor_Vrl_W = Nothing
        _Juros_Vrl_W = Nothing
        _Como_Vrl_W = Nothing
        _IdxReaj_Vrl_W = Nothing
        _Amort_Vrl_W = Nothing
        _BeginEnd_Vrl_W = Nothing
        _DtParc_Vrl_W = Nothing
        _DtJuros_Vrl_W = Nothing
        _DtReaj_Vrl_W = Nothing
        _DtJurosComJuros_Vrl_W = Nothing
        _DataSegJuros_vrl_W = Nothing
        _PorcSegJuros_vrl_W = Nothing
        _CarenciaAtraso_vrl_W = Nothing
        _CarenciaAtrasoCorrecao_vrl_W = Nothing
        _CobrarJurosProRata_vrl_W = Nothing
        _CobrarJurosProRataPrimeiroMes_vrl_W = Nothing
        ' Flushing only the aggregate list leaves the where conditions of the same query in place,
        ' and the where caches stay consistent with them.
        _entity.Query.FlushAggregateParameters()

    End Sub

    ''' <summary>
    ''' The entity whose Query receives every aggregate parameter, passed in by the entity's
    ''' Aggregate property.
    ''' </summary>
    Private _entity As BusinessEntity
    ''' <summary>
    ''' Nothing until TearOff is first read. AggregateClauseReset does not clear it, so the same
    ''' tear-off serves the clause for its whole life.
    ''' </summary>
    Private _tearOff As TearOffAggregateParameter
End Class

''' <summary>
''' Created once per entity. Every aggregate built through it goes to this entity's query.
''' </summary>
Public ReadOnly Property Aggregate() As AggregateClause
    Get
        ' The aggregate clause is separate from the where clause, so one query can hold entries of
        ' both kinds at once, each with its own reset.
        If _aggregateClause Is Nothing Then
            _aggregateClause = New AggregateClause(Me)
        End If
        Return _aggregateClause
    End Get
End Property

''' <summary>
''' Nothing until Aggregate is first read, then kept for the life of the entity.
''' </summary>
Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Properties"

        ''' <summary>
        ''' The typed accessors read and write the current row through GetField, using the
        ''' column's MyFields slot and its name.
        ''' </summary>
        Public Overridable Property Empresa_vrl As Int16
            Get	
                ' Int16 pairs with the SmallInt declaration in Parameters.Empresa_vrl. The getter
                ' and the setter both pass the MyFields slot together with the constant name, so
                ' the slot and the name must refer to the same column.
                Return GetShort(Me.GetField(Me.fields.Empresa_vrl, ColumnNames.Empresa_vrl))
            End Get
            Set(ByVal Value As Int16)
                SetShort(Me.GetField(Me.fields.Empresa_vrl, ColumnNames.Empresa_vrl), Value)
            End Set
        End Property

        Public Overridable Property NumVen_Vrl As Int32
            Get	
                ' Int32 pairs with SqlDbType.Int in Parameters.NumVen_Vrl, and both accessors use
                ' the NumVen_Vrl slot and name.
                Return GetInteger(Me.GetField(Me.fields.NumVen_Vrl, ColumnNames.NumVen_Vrl))
            End Get
            Set(ByVal Value As Int32)
                SetInteger(Me.GetField(Me.fields.NumVen_Vrl, ColumnNames.NumVen_Vrl), Value)
            End Set
        End Property

        Public Overridable Property Obra_Vrl As String
            Get	
                ' ValidaDadosNotNull checks Obra_Vrl on the info object, but this setter passes
                ' any value on to SetString without a check of its own.
                Return GetString(Me.GetField(Me.fields.Obra_Vrl, ColumnNames.Obra_Vrl))
            End Get
            Set(ByVal Value As String)
                SetString(Me.GetField(Me.fields.Obra_Vrl, ColumnNames.Obra_Vrl), Value)
            End Set
        End Property

        Public Overridable Property NumParam_Vrl As Int16
            Get	
                ' NumParam_Vrl is the second Int16 key column, paired with a SmallInt parameter
                ' like Empresa_vrl.
                Return GetShort(Me.GetField(Me.fields.NumParam_Vrl, ColumnNames.NumParam_Vrl))
            End Get
            Set(ByVal Value As Int16)
                SetShort(Me.GetField(Me.fields.NumParam_Vrl, ColumnNames.NumParam_Vrl), Value)
            End Set
        End Property

        Public Overridable Property Tipo_Vrl As String
            Get	
                ' Tipo_Vrl is a String over a VarChar parameter of size 3. This property itself
                ' does not enforce that length.
                Return GetString(Me.GetField(Me.fields.Tipo_Vrl, ColumnNames.Tipo_Vrl))
            End Get
            Set(ByVal Value As String)
                SetString(Me.GetField(Me.fields.Tipo_Vrl, ColumnNames.Tipo_Vrl), Value)
            End Set
        End Property

        Public Overridable Property NumParc_Vrl As Int32
            Get	
                Return GetInteger(Me.GetField(Me.fields.NumParc_Vrl, ColumnNames.NumParc_Vrl))
            End Get
            Set(ByVal Value As Int32)
                SetInteger(Me.GetField(Me.fields.NumParc_Vrl, ColumnNames.NumParc_Vrl), Value)
            End Set
        End Property

        Public Overridable Property Valor_Vrl As Double
            Get	
                ' Double pairs with the adDouble parameter. Juros_Vrl and PorcSegJuros_vrl follow
                ' the same pattern.
                Return GetDouble(Me.GetField(Me.fields.Valor_Vrl, ColumnNames.Valor_Vrl))
            End Get
            Set(ByVal Value As Double)
                SetDouble(Me.GetField(Me.fields.Valor_Vrl, ColumnNames.Valor_Vrl), Value)
            End Set
        End Property

        Public Overridable Property Juros_Vrl As Double
            Get	
                ' Read and written as Double through GetDouble and SetDouble, matching the
                ' adDouble parameter built with 18 and 15.
                Return GetDouble(Me.GetField(Me.fields.Juros_Vrl, ColumnNames.Juros_Vrl))
            End Get
            Set(ByVal Value As Double)
                SetDouble(Me.GetField(Me.fields.Juros_Vrl, ColumnNames.Juros_Vrl), Value)
            End Set
        End Property

        Public Overridable Property Como_Vrl As String
            Get	
                ' Como_Vrl is a String over a VarChar parameter of size 5.
                Return GetString(Me.GetField(Me.fields.Como_Vrl, ColumnNames.Como_Vrl))
            End Get
            Set(ByVal Value As String)
                SetString(Me.GetField(Me.fields.Como_Vrl, ColumnNames.Como_Vrl), Value)
            End Set
        End Property

        Public Overridable Property IdxReaj_Vrl As String
            Get	
                ' IdxReaj_Vrl is a String over a VarChar parameter of size 5, the same size as
                ' Obra_Vrl and Como_Vrl.
                Return GetString(Me.GetField(Me.fields.IdxReaj_Vrl, ColumnNames.IdxReaj_Vrl))
            End Get
            Set(ByVal Value As String)
                SetString(Me.GetField(Me.fields.IdxReaj_Vrl, ColumnNames.IdxReaj_Vrl), Value)
            End Set
        End Property

        Public Overridable Property Amort_Vrl As Byte
            Get	
                ' Byte pairs with the TinyInt parameter, and the property type limits assigned
                ' values to 0 through 255.
                Return GetByte(Me.GetField(Me.fields.Amort_Vrl, ColumnNames.Amort_Vrl))
            End Get
            Set(ByVal Value As Byte)
                SetByte(Me.GetField(Me.fields.Amort_Vrl, ColumnNames.Amort_Vrl), Value)
            End Set
        End Property

        Public Overridable Property BeginEnd_Vrl As Byte
            Get	
                ' BeginEnd_Vrl is another Byte column over a TinyInt parameter, read and written
                ' through GetByte and SetByte.
                Return GetByte(Me.GetField(Me.fields.BeginEnd_Vrl, ColumnNames.BeginEnd_Vrl))
            End Get
            Set(ByVal Value As Byte)
                SetByte(Me.GetField(Me.fields.BeginEnd_Vrl, ColumnNames.BeginEnd_Vrl), Value)
            End Set
        End Property

        Public Overridable Property DtParc_Vrl As DateTime
            Get	
                ' DateTime pairs with the DateTime parameter. The string form of this column goes
                ' through the DateTime conversions.
                Return GetDateTime(Me.GetField(Me.fields.DtParc_Vrl, ColumnNames.DtParc_Vrl))
            End Get
            Set(ByVal Value As DateTime)
                SetDateTime(Me.GetField(Me.fields.DtParc_Vrl, ColumnNames.DtParc_Vrl), Value)
            End Set
        End Property

        Public Overridable Property DtJuros_Vrl As DateTime
            Get	
                Return GetDateTime(Me.GetField(Me.fields.DtJuros_Vrl, ColumnNames.DtJuros_Vrl))
            End Get
            Set(ByVal Value As DateTime)
                SetDateTime(Me.GetField(Me.fields.DtJuros_Vrl, ColumnNames.DtJuros_Vrl), Value)
            End Set
        End Property

        Public Overridable Property DtReaj_Vrl As DateTime
            Get	
                Return GetDateTime(Me.GetField(Me.fields.DtReaj_Vrl, ColumnNames.DtReaj_Vrl))
            End Get
            Set(ByVal Value As DateTime)
                SetDateTime(Me.GetField(Me.fields.DtReaj_Vrl, ColumnNames.DtReaj_Vrl), Value)
            End Set
        End Property

        Public Overridable Property DtJurosComJuros_Vrl As Byte
            Get	
                ' DtJurosComJuros_Vrl is stored as Byte, not DateTime, matching its TinyInt
                ' parameter.
                Return GetByte(Me.GetField(Me.fields.DtJurosComJuros_Vrl, ColumnNames.DtJurosComJuros_Vrl))
            End Get
            Set(ByVal Value As Byte)
                SetByte(Me.GetField(Me.fields.DtJurosComJuros_Vrl, ColumnNames.DtJurosComJuros_Vrl), Value)
            End Set
        End Property

        Public Overridable Property DataSegJuros_vrl As DateTime
            Get	
                ' DataSegJuros_vrl is the fourth DateTime column, alongside DtParc_Vrl,
                ' DtJuros_Vrl and DtReaj_Vrl.
                Return GetDateTime(Me.GetField(Me.fields.DataSegJuros_vrl, ColumnNames.DataSegJuros_vrl))
            End Get
            Set(ByVal Value As DateTime)
                SetDateTime(Me.GetField(Me.fields.DataSegJuros_vrl, ColumnNames.DataSegJuros_vrl), Value)
            End Set
        End Property

        Public Overridable Property PorcSegJuros_vrl As Double
            Get	
                ' PorcSegJuros_vrl is a Double over the adDouble parameter built with 18 and 15,
                ' the same numbers as Juros_Vrl.
                Return GetDouble(Me.GetField(Me.fields.PorcSegJuros_vrl, ColumnNames.PorcSegJuros_vrl))
            End Get
            Set(ByVal Value As Double)
                SetDouble(Me.GetField(Me.fields.PorcSegJuros_vrl, ColumnNames.PorcSegJuros_vrl), Value)
            End Set
        End Property

        Public Overridable Property CarenciaAtraso_vrl As Int16
            Get	
                ' CarenciaAtraso_vrl and the next two columns are Int16 over SmallInt parameters.
                Return GetShort(Me.GetField(Me.fields.CarenciaAtraso_vrl, ColumnNames.CarenciaAtraso_vrl))
            End Get
            Set(ByVal Value As Int16)
                SetShort(Me.GetField(Me.fields.CarenciaAtraso_vrl, ColumnNames.CarenciaAtraso_vrl), Value)
            End Set
        End Property

        Public Overridable Property CarenciaAtrasoCorrecao_vrl As Int16
            Get	
                Return GetShort(Me.GetField(Me.fields.CarenciaAtrasoCorrecao_vrl, ColumnNames.CarenciaAtrasoCorrecao_vrl))
            End Get
            Set(ByVal Value As Int16)
                SetShort(Me.GetField(Me.fields.CarenciaAtrasoCorrecao_vrl, ColumnNames.CarenciaAtrasoCorrecao_vrl), Value)
            End Set
        End Property

        Public Overridable Property CobrarJurosProRata_vrl As Int16
            Get	
                ' Int16 pairs with SmallInt here, while the next column,
                ' CobrarJurosProRataPrimeiroMes_vrl, is Boolean over a Bit parameter.
                Return GetShort(Me.GetField(Me.fields.CobrarJurosProRata_vrl, ColumnNames.CobrarJurosProRata_vrl))
            End Get
            Set(ByVal Value As Int16)
                SetShort(Me.GetField(Me.fields.CobrarJurosProRata_vrl, ColumnNames.CobrarJurosProRata_vrl), Value)
            End Set
        End Property

        Public Overridable Property CobrarJurosProRataPrimeiroMes_vrl As Boolean
            Get	
                ' The only Boolean property of the entity. GetBoolean and SetBoolean handle it,
                ' and its parameter is declared Bit.
                Return GetBoolean(Me.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_vrl, ColumnNames.CobrarJurosProRataPrimeiroMes_vrl))
            End Get
            Set(ByVal Value As Boolean)
                SetBoolean(Me.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_vrl, ColumnNames.CobrarJurosProRataPrimeiroMes_vrl), Value)
            End Set
        End Property

        ''' <summary>
        ''' These are string forms of the columns. A null column reads as an empty string, and
        ''' assigning an empty string sets the column null instead of converting it. Any other
        ''' text is converted and written through the typed property.
        ''' </summary>
        Public Overridable Property s_Empresa_vrl As String
            Get	
                ' The null test uses the column name alone, before the slot is read, so a null
                ' column never reaches GetShortAsString.
                If Me.IsColumnNull(ColumnNames.Empresa_vrl) Then
                    Return String.Empty
                Else
                    Return GetShortAsString(Me.GetField(Me.fields.Empresa_vrl, ColumnNames.Empresa_vrl))
                End If
            End Get
            Set(ByVal Value As String)
                ' In VB, = on strings treats Nothing as equal to String.Empty, so assigning
                ' Nothing also sets the column null.
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.Empresa_vrl)
                Else
                    ' The converted value goes through the Overridable typed setter, so a derived
                    ' override of Empresa_vrl applies here. The getter above reads the field
                    ' directly and bypasses such an override.
                    Me.Empresa_vrl = SetShortAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_NumVen_Vrl As String
            Get	
                ' Same null-first pattern as s_Empresa_vrl, with the integer conversions in place
                ' of the short ones.
                If Me.IsColumnNull(ColumnNames.NumVen_Vrl) Then
                    Return String.Empty
                Else
                    Return GetIntegerAsString(Me.GetField(Me.fields.NumVen_Vrl, ColumnNames.NumVen_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.NumVen_Vrl)
                Else
                    ' Example: assigning "42" passes it to SetIntegerAsString and stores the
                    ' result through the NumVen_Vrl setter, while assigning "" sets the column
                    ' null instead of converting.
                    Me.NumVen_Vrl = SetIntegerAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' For text columns an empty string also means null, so an empty value cannot be stored
        ''' through this property.
        ''' </summary>
        Public Overridable Property s_Obra_Vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.Obra_Vrl) Then
                    Return String.Empty
                Else
                    Return GetStringAsString(Me.GetField(Me.fields.Obra_Vrl, ColumnNames.Obra_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.Obra_Vrl)
                Else
                    ' SetStringAsString only receives non-empty text here, since the empty case
                    ' has already gone to SetColumnNull.
                    Me.Obra_Vrl = SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_NumParam_Vrl As String
            Get	
                ' NumParam_Vrl uses the short conversions, the same as Empresa_vrl, because both
                ' key columns are Int16.
                If Me.IsColumnNull(ColumnNames.NumParam_Vrl) Then
                    Return String.Empty
                Else
                    Return GetShortAsString(Me.GetField(Me.fields.NumParam_Vrl, ColumnNames.NumParam_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.NumParam_Vrl)
                Else
                    Me.NumParam_Vrl = SetShortAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Tipo_Vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.Tipo_Vrl) Then
                    Return String.Empty
                Else
                    Return GetStringAsString(Me.GetField(Me.fields.Tipo_Vrl, ColumnNames.Tipo_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.Tipo_Vrl)
                Else
                    Me.Tipo_Vrl = SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_NumParc_Vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.NumParc_Vrl) Then
                    Return String.Empty
                Else
                    Return GetIntegerAsString(Me.GetField(Me.fields.NumParc_Vrl, ColumnNames.NumParc_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.NumParc_Vrl)
                Else
                    Me.NumParc_Vrl = SetIntegerAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Valor_Vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.Valor_Vrl) Then
                    Return String.Empty
                Else
                    ' Double text comes from GetDoubleAsString only when the column is not null.
                    Return GetDoubleAsString(Me.GetField(Me.fields.Valor_Vrl, ColumnNames.Valor_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.Valor_Vrl)
                Else
                    Me.Valor_Vrl = SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Juros_Vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.Juros_Vrl) Then
                    Return String.Empty
                Else
                    Return GetDoubleAsString(Me.GetField(Me.fields.Juros_Vrl, ColumnNames.Juros_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.Juros_Vrl)
                Else
                    Me.Juros_Vrl = SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Como_Vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.Como_Vrl) Then
                    Return String.Empty
                Else
                    Return GetStringAsString(Me.GetField(Me.fields.Como_Vrl, ColumnNames.Como_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.Como_Vrl)
                Else
                    Me.Como_Vrl = SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_IdxReaj_Vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.IdxReaj_Vrl) Then
                    Return String.Empty
                Else
                    Return GetStringAsString(Me.GetField(Me.fields.IdxReaj_Vrl, ColumnNames.IdxReaj_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.IdxReaj_Vrl)
                Else
                    Me.IdxReaj_Vrl = SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Amort_Vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.Amort_Vrl) Then
                    Return String.Empty
                Else
                    ' Byte columns use GetByteAsString and SetByteAsString, and the empty string
                    ' is still reserved for null.
                    Return GetByteAsString(Me.GetField(Me.fields.Amort_Vrl, ColumnNames.Amort_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.Amort_Vrl)
                Else
                    Me.Amort_Vrl = SetByteAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_BeginEnd_Vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.BeginEnd_Vrl) Then
                    Return String.Empty
                Else
                    Return GetByteAsString(Me.GetField(Me.fields.BeginEnd_Vrl, ColumnNames.BeginEnd_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.BeginEnd_Vrl)
                Else
                    Me.BeginEnd_Vrl = SetByteAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_DtParc_Vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.DtParc_Vrl) Then
                    Return String.Empty
                Else
                    Return GetDateTimeAsString(Me.GetField(Me.fields.DtParc_Vrl, ColumnNames.DtParc_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.DtParc_Vrl)
                Else
                    ' Date text passes to SetDateTimeAsString. The empty string never reaches it,
                    ' because it sets the column null first.
                    Me.DtParc_Vrl = SetDateTimeAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_DtJuros_Vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.DtJuros_Vrl) Then
                    Return String.Empty
                Else
                    Return GetDateTimeAsString(Me.GetField(Me.fields.DtJuros_Vrl, ColumnNames.DtJuros_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.DtJuros_Vrl)
                Else
                    Me.DtJuros_Vrl = SetDateTimeAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_DtReaj_Vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.DtReaj_Vrl) Then
                    Return String.Empty
                Else
                    Return GetDateTimeAsString(Me.GetField(Me.fields.DtReaj_Vrl, ColumnNames.DtReaj_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.DtReaj_Vrl)
                Else
                    Me.DtReaj_Vrl = SetDateTimeAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_DtJurosComJuros_Vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.DtJurosComJuros_Vrl) Then
                    Return String.Empty
                Else
                    Return GetByteAsString(Me.GetField(Me.fields.DtJurosComJuros_Vrl, ColumnNames.DtJurosComJuros_Vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.DtJurosComJuros_Vrl)
                Else
                    ' Goes through SetByteAsString because the column is a Byte, whereas the other
                    ' Dt columns use the DateTime conversions.
                    Me.DtJurosComJuros_Vrl = SetByteAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_DataSegJuros_vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.DataSegJuros_vrl) Then
                    Return String.Empty
                Else
                    Return GetDateTimeAsString(Me.GetField(Me.fields.DataSegJuros_vrl, ColumnNames.DataSegJuros_vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.DataSegJuros_vrl)
                Else
                    Me.DataSegJuros_vrl = SetDateTimeAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_PorcSegJuros_vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.PorcSegJuros_vrl) Then
                    Return String.Empty
                Else
                    Return GetDoubleAsString(Me.GetField(Me.fields.PorcSegJuros_vrl, ColumnNames.PorcSegJuros_vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.PorcSegJuros_vrl)
                Else
                    Me.PorcSegJuros_vrl = SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_CarenciaAtraso_vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.CarenciaAtraso_vrl) Then
                    Return String.Empty
                Else
                    ' CarenciaAtraso_vrl uses the short conversions, matching its Int16 typed
                    ' property.
                    Return GetShortAsString(Me.GetField(Me.fields.CarenciaAtraso_vrl, ColumnNames.CarenciaAtraso_vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.CarenciaAtraso_vrl)
                Else
                    Me.CarenciaAtraso_vrl = SetShortAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_CarenciaAtrasoCorrecao_vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.CarenciaAtrasoCorrecao_vrl) Then
                    Return String.Empty
                Else
                    Return GetShortAsString(Me.GetField(Me.fields.CarenciaAtrasoCorrecao_vrl, ColumnNames.CarenciaAtrasoCorrecao_vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.CarenciaAtrasoCorrecao_vrl)
                Else
                    Me.CarenciaAtrasoCorrecao_vrl = SetShortAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_CobrarJurosProRata_vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.CobrarJurosProRata_vrl) Then
                    Return String.Empty
                Else
                    Return GetShortAsString(Me.GetField(Me.fields.CobrarJurosProRata_vrl, ColumnNames.CobrarJurosProRata_vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.CobrarJurosProRata_vrl)
                Else
                    Me.CobrarJurosProRata_vrl = SetShortAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_CobrarJurosProRataPrimeiroMes_vrl As String
            Get	
                If Me.IsColumnNull(ColumnNames.CobrarJurosProRataPrimeiroMes_vrl) Then
                    Return String.Empty
                Else
                    ' Boolean text comes from GetBooleanAsString only for a non-null column.
                    Return GetBooleanAsString(Me.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_vrl, ColumnNames.CobrarJurosProRataPrimeiroMes_vrl))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    SetColumnNull(ColumnNames.CobrarJurosProRataPrimeiroMes_vrl)
                Else
                    ' Boolean text goes to SetBooleanAsString, and an empty value sets the Bit
                    ' column null instead.
                    Me.CobrarJurosProRataPrimeiroMes_vrl = SetBooleanAsString(value)
                End If
            End Set
        End Property


#End Region  

#Region "Update Methods"

    Protected Overrides Function GetInsertCommand() As Command

        ' A new command object per call, so parameters appended here are never shared with an
        ' earlier insert.
        Dim cmd As Command = New CommandClass()
        Dim columns As StringBuilder = New StringBuilder()
        Dim values As System.Text.StringBuilder = New StringBuilder()

         cmd.CommandType = CommandTypeEnum.adCmdText
         ' Appends the 22 column parameters in the fixed order of CreateParameters. The loop below
         ' derives the column list from whatever was appended, so the two cannot drift apart.
         Me.CreateParameters(cmd)
        
        Dim p As Parameter
        ' Each iteration writes one bracketed column and one ? marker, so after 22 parameters the
        ' column list ends with "]," and the value list with "?,".
        For Each p In cmd.Parameters
             columns.Append("[")
             ' The column name is the parameter name with every @ removed, so each parameter
             ' must be named @ plus the exact column name.
             columns.Append(p.Name.Replace("@", ""))
             columns.Append("],")
             values.Append("?,")
        Next
        
        ' The column list and the ? markers come from the same parameter collection, so their
        ' order matches. ? markers bind by position. Example: with the 22 parameters from
        ' CreateParameters, the text is INSERT INTO [VendRecLogParc]
        ' ([Empresa_vrl],...,[CobrarJurosProRataPrimeiroMes_vrl]) VALUES (?,...,?) with 22
        ' markers. ToString(0, Length - 1) drops the trailing comma. This needs at least one
        ' parameter, and CreateParameters always supplies 22.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
				                Me.QuerySource, _
				                columns.ToString(0, columns.Length - 1), _
				                values.ToString(0, values.Length - 1))
        
        ' The command is returned with its type, text and parameters set. No connection is opened
        ' and nothing is executed in this method.
        Return cmd
    
    End Function

    ''' <summary>
    ''' Uses the same 22 parameters as the insert. GetSQLUpdate builds the statement text from
    ''' that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        ' A fresh command each call, as in GetInsertCommand, so no parameter carries over from an
        ' earlier update.
        Dim cmd As Command = New CommandClass()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' All 22 parameters are appended, including the four key columns, so GetSQLUpdate receives
        ' key and non-key parameters in one collection.
        Me.CreateParameters(cmd)

        ' The statement text depends wholly on GetSQLUpdate and the collection passed to it.
        ' Nothing in this class adds to the text afterwards.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        
        Return cmd
    
    End Function

    ''' <summary>
    ''' Only the four key parameters are appended, so the delete depends on the key values
    ''' alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        ' A fresh command per call, holding only the key parameters below.
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Key parameters are appended as Empresa_vrl, NumVen_Vrl, Obra_Vrl, NumParam_Vrl, the same
        ' order LoadByPrimaryKey uses in its dictionary.
        cmd.Parameters.Append(Parameters.Empresa_vrl)
        cmd.Parameters.Append(Parameters.NumVen_Vrl)
        cmd.Parameters.Append(Parameters.Obra_Vrl)
        cmd.Parameters.Append(Parameters.NumParam_Vrl)
        ' This call to CriaDeclaracaoParametros passes the command itself, where LoadByPrimaryKey
        ' passes a ListDictionary. Its result becomes the whole command text before the DELETE is
        ' appended.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE is appended after the declaration text built from the same four
        ' parameters, so the result is one command text.
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column in a fixed order. The insert takes its column list from
    ''' this order, so a new column needs its parameter added here and in Parameters.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Empresa_vrl comes first and CobrarJurosProRataPrimeiroMes_vrl last. GetInsertCommand
        ' lists columns in exactly this order, and GetUpdateCommand passes this collection to
        ' GetSQLUpdate.
        cmd.Parameters.Append(Parameters.Empresa_vrl)
        cmd.Parameters.Append(Parameters.NumVen_Vrl)
        cmd.Parameters.Append(Parameters.Obra_Vrl)
        cmd.Parameters.Append(Parameters.NumParam_Vrl)
        cmd.Parameters.Append(Parameters.Tipo_Vrl)
        cmd.Parameters.Append(Parameters.NumParc_Vrl)
        cmd.Parameters.Append(Parameters.Valor_Vrl)
        cmd.Parameters.Append(Parameters.Juros_Vrl)
        cmd.Parameters.Append(Parameters.Como_Vrl)
        cmd.Parameters.Append(Parameters.IdxReaj_Vrl)
        cmd.Parameters.Append(Parameters.Amort_Vrl)
        cmd.Parameters.Append(Parameters.BeginEnd_Vrl)
        cmd.Parameters.Append(Parameters.DtParc_Vrl)
        cmd.Parameters.Append(Parameters.DtJuros_Vrl)
        cmd.Parameters.Append(Parameters.DtReaj_Vrl)
        cmd.Parameters.Append(Parameters.DtJurosComJuros_Vrl)
        cmd.Parameters.Append(Parameters.DataSegJuros_vrl)
        cmd.Parameters.Append(Parameters.PorcSegJuros_vrl)
        cmd.Parameters.Append(Parameters.CarenciaAtraso_vrl)
        cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_vrl)
        cmd.Parameters.Append(Parameters.CobrarJurosProRata_vrl)
        ' The 22nd and last parameter. Any column added after it also lands last in the insert
        ' column list.
        cmd.Parameters.Append(Parameters.CobrarJurosProRataPrimeiroMes_vrl)

    End Sub

    ''' <summary>
    ''' Lists the four key columns in alphabetical order. LoadByPrimaryKey and GetDeleteCommand
    ''' append the key parameters in a different order: Empresa_vrl, NumVen_Vrl, Obra_Vrl,
    ''' NumParam_Vrl.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The names must equal the ColumnNames constants exactly. The array covers the same four
        ' columns that LoadByPrimaryKey, GetDeleteCommand and the key-only info objects in Delete
        ' use.
        Return New String() {"Empresa_vrl", "NumParam_Vrl", "NumVen_Vrl", "Obra_Vrl"}
    End Function

#End Region

    ''' <summary>
    ''' Moves the cursor by rewinding and then stepping forward, so the cost grows with Index.
    ''' An Index equal to RowCount or larger leaves the cursor on the last row. Zero or a
    ''' negative Index lands on the first row. Example: with 5 rows, Item(2) steps twice and
    ''' stops on the third row, while Item(9) steps four times and stops on the fifth. With no
    ''' rows loaded, only Rewind runs.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' The three branches are tested in this order, so an empty recordset with Index 0 takes
        ' this first branch, since 0 >= 0.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' The loop runs RowCount - 1 times. Example: with 3 rows, 0 To 1 gives two MoveNext
            ' calls from the first row and ends on the third, while with 1 row, 0 To -1 runs no
            ' step.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Index MoveNext calls from the first row leave the cursor on the row numbered Index,
            ' counting from zero. Example: with 10 rows, Item(7) runs 0 To 6, which is seven
            ' steps, and stops on the eighth row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs the checks shared by AddNew, Insert and Alter. A failure is rethrown with its
    ''' original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVendRecLogParcInfo As VendRecLogParcInfo)
        ' ValidaDadosNotNull is the only check called, so a new rule added there applies to
        ' AddNew, Insert and Alter at once.
        Try
            ValidaDadosNotNull(objVendRecLogParcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this first with the four key values, in the argument order
    ''' Empresa_vrl, NumParam_Vrl, NumVen_Vrl, Obra_Vrl. It returns without throwing, so deletion
    ''' continues for any key.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Empresa_vrl As Short, ByVal NumParam_Vrl As Short, ByVal NumVen_Vrl As Integer, ByVal Obra_Vrl As String)
    End Sub

    ''' <summary>
    ''' Only Obra_Vrl is checked, and only Nothing fails; an empty string passes. The failing
    ''' field names are collected as a list ending in a comma, for example "Obra_Vrl,", and
    ''' passed to ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendRecLogParcInfo As VendRecLogParcInfo)
        ' Starts empty, so the test below throws only when at least one field name was appended.
        Dim campos As String = ""
        Try
            ' Only the info object's Obra_Vrl is tested, and only for Nothing. A Nothing info
            ' object fails on this property access itself, before any field name is appended.
            If objVendRecLogParcInfo.Obra_Vrl Is Nothing Then
                campos &= "Obra_Vrl,"
            End If
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            ' The exception from the failed check is rethrown unchanged to ValidaDados.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as add-or-overwrite on the loaded rows. If a row with the same key is already
    ''' loaded, FindByPrimaryKey leaves the cursor on it, and the assignments below overwrite
    ''' that row instead of adding a second one with the same key. Validation runs first, so a
    ''' null Obra_Vrl leaves the recordset untouched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVendRecLogParcInfo As VendRecLogParcInfo)
        Try
            ValidaDados(objVendRecLogParcInfo)
            ' With no rows loaded there is nothing to search, so a new row is always added.
            If MyBase.RowCount <> 0 Then
                ' The search moves the cursor, and this method does not save and restore the
                ' position as Delete does, so after AddNew the cursor stays on the row that was
                ' written.
                MyBase.FindByPrimaryKey(objVendRecLogParcInfo)
                ' EOF after the search means no loaded row has this key.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' MyBase.AddNew calls the base implementation directly, bypassing the AddNew
                    ' override of this class.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The four key columns are always copied. Each optional column below is either
            ' copied or set null to mirror the source, so an overwritten row does not keep an
            ' old value where the source is null.
            Me.Empresa_vrl = objVendRecLogParcInfo.Empresa_vrl
            ' The four key columns are assigned without null checks. On an overwritten row this
            ' writes back the same key values the search matched.
            Me.NumVen_Vrl = objVendRecLogParcInfo.NumVen_Vrl
            Me.Obra_Vrl = objVendRecLogParcInfo.Obra_Vrl
            Me.NumParam_Vrl = objVendRecLogParcInfo.NumParam_Vrl
            ' The null test and SetColumnNull both use the column name from the info object's
            ' ColumnNames(), so those names must equal the entity's own column names.
            If objVendRecLogParcInfo.IsColumnNull(objVendRecLogParcInfo.ColumnNames().Tipo_Vrl) Then
                MyBase.SetColumnNull(objVendRecLogParcInfo.ColumnNames().Tipo_Vrl)
            Else
                ' The typed setter is Overridable, so a derived override of Tipo_Vrl runs during
                ' this copy.
                Me.Tipo_Vrl = objVendRecLogParcInfo.Tipo_Vrl
            End If
            If objVendRecLogParcInfo.IsColumnNull(objVendRecLogParcInfo.ColumnNames().NumParc_Vrl) Then
                MyBase.SetColumnNull(objVendRecLogParcInfo.ColumnNames().NumParc_Vrl)
            Else
                Me.NumParc_Vrl = objVendRecLogParcInfo.NumParc_Vrl
            End If
            If objVendRecLogParcInfo.IsColumnNull(objVendRecLogParcInfo.ColumnNames().Valor_Vrl) Then
                MyBase.SetColumnNull(objVendRecLogParcInfo.ColumnNames().Valor_Vrl)
            Else
                Me.Valor_Vrl = objVendRecLogParcInfo.Valor_Vrl
            End If
            If objVendRecLogParcInfo.IsColumnNull(objVendRecLogParcInfo.ColumnNames().Juros_Vrl) Then
                MyBase.SetColumnNull(objVendRecLogParcInfo.ColumnNames().Juros_Vrl)
            Else
                Me.Juros_Vrl = objVendRecLogParcInfo.Juros_Vrl
            End If
            If objVendRecLogParcInfo.IsColumnNull(objVendRecLogParcInfo.ColumnNames().Como_Vrl) Then
                MyBase.SetColumnNull(objVendRecLogParcInfo.ColumnNames().Como_Vrl)
            Else
                Me.Como_Vrl = objVendRecLogParcInfo.Como_Vrl
            End If
            If objVendRecLogParcInfo.IsColumnNull(objVendRecLogParcInfo.ColumnNames().IdxReaj_Vrl) Then
                MyBase.SetColumnNull(objVendRecLogParcInfo.ColumnNames().IdxReaj_Vrl)
            Else
                Me.IdxReaj_Vrl = objVendRecLogParcInfo.IdxReaj_Vrl
            End If
            If objVendRecLogParcInfo.IsColumnNull(objVendRecLogParcInfo.ColumnNames().Amort_Vrl) Then
                MyBase.SetColumnNull(objVendRecLogParcInfo.ColumnNames().Amort_Vrl)
            Else
                Me.Amort_Vrl = objVendRecLogParcInfo.Amort_Vrl
            End If
            If objVendRecLogParcInfo.IsColumnNull(objVendRecLogParcInfo.ColumnNames().BeginEnd_Vrl) Then
                MyBase.SetColumnNull(objVendRecLogParcInfo.ColumnNames().BeginEnd_Vrl)
            Else
                Me.BeginEnd_Vrl = objVendRecLogParcInfo.BeginEnd_Vrl
            End If
            If objVendRecLogParcInfo.IsColumnNull(objVendRecLogParcInfo.ColumnNames().DtParc_Vrl) Then
                MyBase.SetColumnNull(objVendRecLogParcInfo.ColumnNames().DtParc_Vrl)
            Else
                Me.DtParc_Vrl = objVendRecLogParcInfo.DtParc_Vrl
            End If
            If objVendRecLogParcInfo.IsColumnNull(objVendRecLogParcInfo.ColumnNames().DtJuros_Vrl) Then
                MyBase.SetColumnNull(objVendRecLogParcInfo.ColumnNames().DtJuros_Vrl)
            Else
                Me.DtJuros_Vrl = objVendRecLogParcInfo.DtJuros_Vrl
            End If
            If objVendRecLogParcInfo.IsColumnNull(objVendRecLogParcInfo.ColumnNames().DtReaj_Vrl) Then
                MyBase.SetColumnNull(objVendRecLogParcInfo.ColumnNames().DtReaj_Vrl)
            Else
                Me.DtReaj_Vrl = objVendRecLogParcInfo.DtReaj_Vrl
            End If
            ' Copied without a null check, unlike the optional columns around it; the same
            ' holds for the four assignments at the end.
            Me.DtJurosComJuros_Vrl = objVendRecLogParcInfo.DtJurosComJuros_Vrl
            If objVendRecLogParcInfo.IsColumnNull(objVendRecLogParcInfo.ColumnNames().DataSegJuros_vrl) Then
                MyBase.SetColumnNull(objVendRecLogParcInfo.ColumnNames().DataSegJuros_vrl)
            Else
                Me.DataSegJuros_vrl = objVendRecLogParcInfo.DataSegJuros_vrl
            End If
            If objVendRecLogParcInfo.IsColumnNull(objVendRecLogParcInfo.ColumnNames().PorcSegJuros_vrl) Then
                MyBase.SetColumnNull(objVendRecLogParcInfo.ColumnNames().PorcSegJuros_vrl)
            Else
                Me.PorcSegJuros_vrl = objVendRecLogParcInfo.PorcSegJuros_vrl
            End If
            ' CarenciaAtraso_vrl, CarenciaAtrasoCorrecao_vrl and CobrarJurosProRata_vrl are Int16
            ' and the last column is Boolean, so these four writes go through SetShort and
            ' SetBoolean.
            Me.CarenciaAtraso_vrl = objVendRecLogParcInfo.CarenciaAtraso_vrl
            Me.CarenciaAtrasoCorrecao_vrl = objVendRecLogParcInfo.CarenciaAtrasoCorrecao_vrl
            Me.CobrarJurosProRata_vrl = objVendRecLogParcInfo.CobrarJurosProRata_vrl
            Me.CobrarJurosProRataPrimeiroMes_vrl = objVendRecLogParcInfo.CobrarJurosProRataPrimeiroMes_vrl
        Catch ex As Exception
            ' Any exception, whether from validation or from the base calls, is rethrown
            ' unchanged. The Catch does no cleanup, so columns already written before the failure
            ' keep their new values.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so a null Obra_Vrl is rejected before any
    ''' command is built.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objVendRecLogParcInfo As VendRecLogParcInfo)
        Try
            ValidaDados(objVendRecLogParcInfo)
            ' The base Insert receives the caller's info object unchanged. Nothing is copied into
            ' the loaded recordset here, unlike AddNew.
            MyBase.Insert(objVendRecLogParcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base update, so a null Obra_Vrl is rejected before any
    ''' command is built.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objVendRecLogParcInfo As VendRecLogParcInfo)
        Try
            ValidaDados(objVendRecLogParcInfo)
            ' The base Alter gets the same info object, and this method does not update the loaded
            ' rows afterwards, unlike Delete.
            MyBase.Alter(objVendRecLogParcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a key-only info object and passes it to the overload below, so both entry points
    ''' share the database delete and the in-memory removal.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_vrl As Short, ByVal NumParam_Vrl As Short, ByVal NumVen_Vrl As Integer, ByVal Obra_Vrl As String)
        Try
            ' The key values are checked here, and the overload called below checks them again.
            ValidaDELETE(Empresa_vrl, NumParam_Vrl, NumVen_Vrl, Obra_Vrl)
            ' Only the four key fields are set, so every other field keeps the value a new
            ' VendRecLogParcInfo starts with.
            Dim info As VendRecLogParcInfo = New VendRecLogParcInfo()
            info.Empresa_vrl = Empresa_vrl
            info.NumVen_Vrl = NumVen_Vrl
            info.Obra_Vrl = Obra_Vrl
            info.NumParam_Vrl = NumParam_Vrl
            ' Calls the info overload, which runs ValidaDELETE a second time before the database
            ' delete.
            Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row in the database first, then removes the same key from the loaded
    ''' recordset so the rows in memory match the table. If the database delete throws, the
    ''' recordset is left as it was.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objVendRecLogParcInfo As VendRecLogParcInfo)
        Try
            ' The key fields are read from the info object in the argument order of ValidaDELETE,
            ' not in the order the parameters are appended.
            ValidaDELETE(objVendRecLogParcInfo.Empresa_vrl, objVendRecLogParcInfo.NumParam_Vrl, objVendRecLogParcInfo.NumVen_Vrl, objVendRecLogParcInfo.Obra_Vrl)
            ' The base delete receives the caller's object as given, while the local search below
            ' uses a key-only copy.
            MyBase.Delete(objVendRecLogParcInfo)
            ' With no rows loaded there is no cached copy to remove.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, so the position and filter are saved here
                ' and put back after the local removal.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a key-only info object, so the non-key values in the
                ' caller's object do not affect which row is found.
                Dim info As VendRecLogParcInfo = New VendRecLogParcInfo()
                ' The copy takes only the four key fields from the caller's object, in the same
                ' order as the other key-only info objects in this class.
                info.Empresa_vrl = objVendRecLogParcInfo.Empresa_vrl
                info.NumVen_Vrl = objVendRecLogParcInfo.NumVen_Vrl
                info.Obra_Vrl = objVendRecLogParcInfo.Obra_Vrl
                info.NumParam_Vrl = objVendRecLogParcInfo.NumParam_Vrl
                MyBase.FindByPrimaryKey(info)
                ' If the key is not among the loaded rows, only the database delete has taken
                ' place.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' The database row is already gone at this point; these two calls act only
                    ' on the loaded copy.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    ' Passes adAffectCurrent, as the Delete call above does, so both calls act
                    ' only on the record the search found.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs on both the found and the not-found path, but only when nothing throws. An
                ' exception after the save goes to the Catch and is rethrown without this restore.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As VendRecLogParcInfo
        ' Created before the row check, so the method never returns Nothing. Callers get an
        ' unfilled object when there is no current row.
        Dim info As VendRecLogParcInfo = New VendRecLogParcInfo()
        ' The columns are copied only when the recordset is at neither BOF nor EOF, that is,
        ' when there is a current row. Otherwise a new, unfilled info object is returned.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            ' The four key columns are copied without null checks, so a null key column goes
            ' straight to the typed getters.
            info.Empresa_vrl = Me.Empresa_vrl
            info.NumVen_Vrl = Me.NumVen_Vrl
            info.Obra_Vrl = Me.Obra_Vrl
            info.NumParam_Vrl = Me.NumParam_Vrl
            ' A null column is not copied, so the matching info field keeps the value a new
            ' VendRecLogParcInfo starts with.
            If Not MyBase.IsColumnNull("Tipo_Vrl") Then
                ' The typed getter is Overridable, so a derived override of Tipo_Vrl decides the
                ' value copied into the info object.
                info.Tipo_Vrl = Me.Tipo_Vrl
            End If
            If Not MyBase.IsColumnNull("NumParc_Vrl") Then
                info.NumParc_Vrl = Me.NumParc_Vrl
            End If
            If Not MyBase.IsColumnNull("Valor_Vrl") Then
                info.Valor_Vrl = Me.Valor_Vrl
            End If
            If Not MyBase.IsColumnNull("Juros_Vrl") Then
                info.Juros_Vrl = Me.Juros_Vrl
            End If
            If Not MyBase.IsColumnNull("Como_Vrl") Then
                info.Como_Vrl = Me.Como_Vrl
            End If
            If Not MyBase.IsColumnNull("IdxReaj_Vrl") Then
                info.IdxReaj_Vrl = Me.IdxReaj_Vrl
            End If
            If Not MyBase.IsColumnNull("Amort_Vrl") Then
                info.Amort_Vrl = Me.Amort_Vrl
            End If
            If Not MyBase.IsColumnNull("BeginEnd_Vrl") Then
                info.BeginEnd_Vrl = Me.BeginEnd_Vrl
            End If
            If Not MyBase.IsColumnNull("DtParc_Vrl") Then
                info.DtParc_Vrl = Me.DtParc_Vrl
            End If
            If Not MyBase.IsColumnNull("DtJuros_Vrl") Then
                info.DtJuros_Vrl = Me.DtJuros_Vrl
            End If
            If Not MyBase.IsColumnNull("DtReaj_Vrl") Then
                info.DtReaj_Vrl = Me.DtReaj_Vrl
            End If
            ' This column and the four at the end are copied without a null check, unlike the
            ' optional columns around them.
            info.DtJurosComJuros_Vrl = Me.DtJurosComJuros_Vrl
            If Not MyBase.IsColumnNull("DataSegJuros_vrl") Then
                info.DataSegJuros_vrl = Me.DataSegJuros_vrl
            End If
            If Not MyBase.IsColumnNull("PorcSegJuros_vrl") Then
                info.PorcSegJuros_vrl = Me.PorcSegJuros_vrl
            End If
            ' These four values are read through the typed getters whatever the column's null
            ' state, in the same way AddNew writes them back.
            info.CarenciaAtraso_vrl = Me.CarenciaAtraso_vrl
            info.CarenciaAtrasoCorrecao_vrl = Me.CarenciaAtrasoCorrecao_vrl
            info.CobrarJurosProRata_vrl = Me.CobrarJurosProRata_vrl
            info.CobrarJurosProRataPrimeiroMes_vrl = Me.CobrarJurosProRataPrimeiroMes_vrl
        End If
        ' The same object created at the top is returned, filled or not, so callers cannot tell an
        ' empty result from a row with default values by reference alone.
        Return info
    End Function

#Region "Parameters"

''' <summary>
''' Each property creates a new ADO parameter on every read, so the same property can be
''' appended to several commands without them sharing one object. Names are @ plus the column
''' name, and GetInsertCommand relies on this.
''' </summary>
<ComVisible(False)> _
Public class Parameters


        Public Shared ReadOnly Property Empresa_vrl As Parameter
            Get
                ' Size 0 is passed for every non-text SqlDbType column. Only the VarChar columns
                ' pass a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vrl", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumVen_Vrl As Parameter
            Get
                ' NumVen_Vrl is the only Int key parameter, and like the other fixed-size types it
                ' passes size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumVen_Vrl", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Vrl As Parameter
            Get
                ' Length 5 for this key column. Como_Vrl and IdxReaj_Vrl also use 5, and Tipo_Vrl
                ' uses 3.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_Vrl", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumParam_Vrl As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParam_Vrl", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_Vrl As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Vrl", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_Vrl As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_Vrl", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' The floating-point columns pass an ADO data type and two extra numeric arguments,
        ''' where the other columns pass an SqlDbType and a size.
        ''' </summary>
        Public Shared ReadOnly Property Valor_Vrl As Parameter
            Get
                ' This call takes a DataTypeEnum rather than an SqlDbType. Valor_Vrl passes 18 and
                ' 6, while Juros_Vrl and PorcSegJuros_vrl pass 18 and 15.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_Vrl", _
                    DataTypeEnum.adDouble, _
                    18, _
                    6)
            End Get
        End Property

        Public Shared ReadOnly Property Juros_Vrl As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Juros_Vrl", _
                    DataTypeEnum.adDouble, _
                    18, _
                    15)
            End Get
        End Property

        Public Shared ReadOnly Property Como_Vrl As Parameter
            Get
                ' Como_Vrl is VarChar with length 5, like the key column Obra_Vrl.
                Return UAUADODBUtil.CriaADODBAParameter("@Como_Vrl", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property IdxReaj_Vrl As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IdxReaj_Vrl", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Amort_Vrl As Parameter
            Get
                ' Amort_Vrl is TinyInt, matching its Byte typed property.
                Return UAUADODBUtil.CriaADODBAParameter("@Amort_Vrl", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BeginEnd_Vrl As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BeginEnd_Vrl", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtParc_Vrl As Parameter
            Get
                ' DtParc_Vrl is the first of four DateTime parameters, and each passes size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DtParc_Vrl", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtJuros_Vrl As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtJuros_Vrl", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtReaj_Vrl As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtReaj_Vrl", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtJurosComJuros_Vrl As Parameter
            Get
                ' TinyInt here matches the Byte typed property of DtJurosComJuros_Vrl.
                Return UAUADODBUtil.CriaADODBAParameter("@DtJurosComJuros_Vrl", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataSegJuros_vrl As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataSegJuros_vrl", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcSegJuros_vrl As Parameter
            Get
                ' PorcSegJuros_vrl uses the same adDouble declaration with 18 and 15 as Juros_Vrl.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcSegJuros_vrl", _
                    DataTypeEnum.adDouble, _
                    18, _
                    15)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaAtraso_vrl As Parameter
            Get
                ' CarenciaAtraso_vrl is SmallInt, and so are the next two parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_vrl", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaAtrasoCorrecao_vrl As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_vrl", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosProRata_vrl As Parameter
            Get
                ' CobrarJurosProRata_vrl is SmallInt, while the following parameter of similar
                ' name is Bit.
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRata_vrl", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosProRataPrimeiroMes_vrl As Parameter
            Get
                ' The only Bit parameter, and the last one CreateParameters appends.
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRataPrimeiroMes_vrl", SqlDbType.Bit, 0)
            End Get
        End Property

End Class

''' <summary>
''' This is the COM-visible form of ColumnNames. Each property returns the same text as the
''' matching constant, so the two lists must change together.
''' </summary>
<ComClass()> Public Class VendRecLogParcColumnNames

    ''' <summary>
    ''' Returns the same text as ColumnNames.Empresa_vrl. ColumnNamesCOM hands out an instance of
    ''' this class.
    ''' </summary>
    Public ReadOnly Property Empresa_vrl() As String
        Get
            Return "Empresa_vrl"
        End Get
    End Property

    Public ReadOnly Property NumVen_Vrl() As String
        Get
            Return "NumVen_Vrl"
        End Get
    End Property

    Public ReadOnly Property Obra_Vrl() As String
        Get
            Return "Obra_Vrl"
        End Get
    End Property

    Public ReadOnly Property NumParam_Vrl() As String
        Get
            Return "NumParam_Vrl"
        End Get
    End Property

    Public ReadOnly Property Tipo_Vrl() As String
        Get
            ' Returns the text that ColumnNames.Tipo_Vrl holds, and GetInfoData's null test uses
            ' the same text as a literal.
            Return "Tipo_Vrl"
        End Get
    End Property

    Public ReadOnly Property NumParc_Vrl() As String
        Get
            Return "NumParc_Vrl"
        End Get
    End Property

    Public ReadOnly Property Valor_Vrl() As String
        Get
            Return "Valor_Vrl"
        End Get
    End Property

    Public ReadOnly Property Juros_Vrl() As String
        Get
            Return "Juros_Vrl"
        End Get
    End Property

    Public ReadOnly Property Como_Vrl() As String
        Get
            Return "Como_Vrl"
        End Get
    End Property

    Public ReadOnly Property IdxReaj_Vrl() As String
        Get
            Return "IdxReaj_Vrl"
        End Get
    End Property

    Public ReadOnly Property Amort_Vrl() As String
        Get
            Return "Amort_Vrl"
        End Get
    End Property

    Public ReadOnly Property BeginEnd_Vrl() As String
        Get
            Return "BeginEnd_Vrl"
        End Get
    End Property

    Public ReadOnly Property DtParc_Vrl() As String
        Get
            Return "DtParc_Vrl"
        End Get
    End Property

    Public ReadOnly Property DtJuros_Vrl() As String
        Get
            Return "DtJuros_Vrl"
        End Get
    End Property

    Public ReadOnly Property DtReaj_Vrl() As String
        Get
            Return "DtReaj_Vrl"
        End Get
    End Property

    Public ReadOnly Property DtJurosComJuros_Vrl() As String
        Get
            Return "DtJurosComJuros_Vrl"
        End Get
    End Property

    Public ReadOnly Property DataSegJuros_vrl() As String
        Get
            Return "DataSegJuros_vrl"
        End Get
    End Property

    Public ReadOnly Property PorcSegJuros_vrl() As String
        Get
            Return "PorcSegJuros_vrl"
        End Get
    End Property

    Public ReadOnly Property CarenciaAtraso_vrl() As String
        Get
            Return "CarenciaAtraso_vrl"
        End Get
    End Property

    Public ReadOnly Property CarenciaAtrasoCorrecao_vrl() As String
        Get
            Return "CarenciaAtrasoCorrecao_vrl"
        End Get
    End Property

    Public ReadOnly Property CobrarJurosProRata_vrl() As String
        Get
            Return "CobrarJurosProRata_vrl"
        End Get
    End Property

    Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vrl() As String
        Get
            ' The last property. A new column needs a property here as well as a constant in
            ' ColumnNames.
            Return "CobrarJurosProRataPrimeiroMes_vrl"
        End Get
    End Property

End Class

''' <summary>
''' Holds the column name constants used by the where, aggregate, property and validation code.
''' This class is not exposed to COM.
''' </summary>
<ComVisible(False)> _
Public class ColumnNames

    ''' <summary>
    ''' Used in GetField, IsColumnNull and SetColumnNull calls and by the where and aggregate
    ''' builders. GetPrimaryKeyFields and GetInfoData repeat these strings as literals.
    ''' </summary>
    Public Const Empresa_vrl As String = "Empresa_vrl"
    Public Const NumVen_Vrl As String = "NumVen_Vrl"
    Public Const Obra_Vrl As String = "Obra_Vrl"
    Public Const NumParam_Vrl As String = "NumParam_Vrl"
    Public Const Tipo_Vrl As String = "Tipo_Vrl"
    Public Const NumParc_Vrl As String = "NumParc_Vrl"
    Public Const Valor_Vrl As String = "Valor_Vrl"
    Public Const Juros_Vrl As String = "Juros_Vrl"
    Public Const Como_Vrl As String = "Como_Vrl"
    Public Const IdxReaj_Vrl As String = "IdxReaj_Vrl"
    Public Const Amort_Vrl As String = "Amort_Vrl"
    Public Const BeginEnd_Vrl As String = "BeginEnd_Vrl"
    Public Const DtParc_Vrl As String = "DtParc_Vrl"
    Public Const DtJuros_Vrl As String = "DtJuros_Vrl"
    Public Const DtReaj_Vrl As String = "DtReaj_Vrl"
    Public Const DtJurosComJuros_Vrl As String = "DtJurosComJuros_Vrl"
    Public Const DataSegJuros_vrl As String = "DataSegJuros_vrl"
    Public Const PorcSegJuros_vrl As String = "PorcSegJuros_vrl"
    Public Const CarenciaAtraso_vrl As String = "CarenciaAtraso_vrl"
    Public Const CarenciaAtrasoCorrecao_vrl As String = "CarenciaAtrasoCorrecao_vrl"
    Public Const CobrarJurosProRata_vrl As String = "CobrarJurosProRata_vrl"
    ''' <summary>
    ''' The last constant, which also closes the fixed column order used by CreateParameters.
    ''' </summary>
    Public Const CobrarJurosProRataPrimeiroMes_vrl As String = "CobrarJurosProRataPrimeiroMes_vrl"

End class
#End Region	

#Region "Members Field"
''' <summary>
''' Holds one Field slot per column; each slot is passed to GetField together with the column
''' name.
''' </summary>
Private Class MyFields

        ''' <summary>
        ''' Auto-properties with no initializer, so every slot starts as Nothing. In this class,
        ''' only the GetField calls in the typed properties pass the slots on.
        ''' </summary>
        Public Property Empresa_vrl As Field
        Public Property NumVen_Vrl As Field
        Public Property Obra_Vrl As Field
        Public Property NumParam_Vrl As Field
        Public Property Tipo_Vrl As Field
        Public Property NumParc_Vrl As Field
        Public Property Valor_Vrl As Field
        Public Property Juros_Vrl As Field
        Public Property Como_Vrl As Field
        Public Property IdxReaj_Vrl As Field
        Public Property Amort_Vrl As Field
        Public Property BeginEnd_Vrl As Field
        Public Property DtParc_Vrl As Field
        Public Property DtJuros_Vrl As Field
        Public Property DtReaj_Vrl As Field
        Public Property DtJurosComJuros_Vrl As Field
        Public Property DataSegJuros_vrl As Field
        Public Property PorcSegJuros_vrl As Field
        Public Property CarenciaAtraso_vrl As Field
        Public Property CarenciaAtrasoCorrecao_vrl As Field
        Public Property CobrarJurosProRata_vrl As Field
        ''' <summary>
        ''' The last slot. A new column needs a slot here that its typed property passes to
        ''' GetField.
        ''' </summary>
        Public Property CobrarJurosProRataPrimeiroMes_vrl As Field

End Class
#End Region	

#Region "Custom Properties"
''' <summary>
''' Each entity instance has its own MyFields.
''' </summary>
Private fields As MyFields = New MyFields()
#End Region

#Region "Query Class"
''' <summary>
''' Join Class
''' </summary>
<ComVisible(False)> _
Public Class JoinClause

    ''' <summary>
    ''' Wraps one JoinParameter. The conditions themselves live in the JoinParameter, keyed by
    ''' column text. The property caches below belong only to this wrapper.
    ''' </summary>
    Public Sub New(ByVal JParameter As JoinParameter)
        ' The JoinParameter is shared, so conditions and result columns added through this wrapper
        ' stay on it after the wrapper is dropped.
        Me._joinparameter = JParameter
    End Sub

    ''' <summary>
    ''' The tear-off is created once and works on this clause's JoinParameter.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffJoinParameter
        Get
            If _tearOff Is Nothing Then
                ' The tear-off gets the JoinParameter itself, not this clause, so its lookups go
                ' straight to JoinConditions.
                _tearOff = new TearOffJoinParameter(Me._joinparameter)
            End If

            Return _tearOff
        End Get
    End Property

    Public Sub AddResultColumn(ByVal ColumnName As String)

        ' Result columns go straight to the JoinParameter, and no cache in this class tracks them.
        Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName) 

    End Sub

    Public Sub ClearResultColumn()            
        ' Clears only the result columns. The join conditions and the property caches are left
        ' untouched.
        Me._joinparameter.ClearResultColumnFromJoinedTable()
    End Sub

    Protected Sub ClearJoinConditions()
        ' The dictionary and this wrapper's caches are cleared together, so the typed properties
        ' do not keep returning removed conditions. Caches in other JoinClause wrappers around the
        ' same JoinParameter are not cleared.
        Me._joinparameter.JoinConditions.Clear()
        Me._Empresa_vrl_J = Nothing
        Me._NumVen_Vrl_J = Nothing
        Me._Obra_Vrl_J = Nothing
        Me._NumParam_Vrl_J = Nothing
        Me._Tipo_Vrl_J = Nothing
        Me._NumParc_Vrl_J = Nothing
        Me._Valor_Vrl_J = Nothing
        Me._Juros_Vrl_J = Nothing
        Me._Como_Vrl_J = Nothing
        Me._IdxReaj_Vrl_J = Nothing
        Me._Amort_Vrl_J = Nothing
        Me._BeginEnd_Vrl_J = Nothing
        Me._DtParc_Vrl_J = Nothing
        Me._DtJuros_Vrl_J = Nothing
        Me._DtReaj_Vrl_J = Nothing
        Me._DtJurosComJuros_Vrl_J = Nothing
        Me._DataSegJuros_vrl_J = Nothing
        Me._PorcSegJuros_vrl_J = Nothing
        Me._CarenciaAtraso_vrl_J = Nothing
        Me._CarenciaAtrasoCorrecao_vrl_J = Nothing
        Me._CobrarJurosProRata_vrl_J = Nothing
        Me._CobrarJurosProRataPrimeiroMes_vrl_J = Nothing
    End Sub


    Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
        Dim condicao As JoinCondition
        Dim columnName As string
        ' Without a source clause the key is the bare column name, the same key the tear-off
        ' properties use. Example: @NumVen_Vrl gives NumVen_Vrl.
        If FromJoinClause Is Nothing Then 
            columnName = ColumnParameter.Name.Replace("@", "")
        Else
            ' With a source clause the key is qualified by that clause's alias. Example: alias V
            ' and @Obra_Vrl give [V].[Obra_Vrl], which never matches the bare key Obra_Vrl.
            columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
        End If
        ' A key already present returns the stored condition, so the Operand argument of a second
        ' call for the same key is ignored.
        If Not _joinparameter.JoinConditions.ContainsKey(columnName) Then
            ' The tear-off conditions pass the table name VendRecLogParc as their last argument,
            ' while this one passes Nothing there.
            condicao = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(condicao)
            Return condicao
        else
            Return _joinparameter.JoinConditions(columnName)
        End If
     End Function

    ''' <summary>
    ''' The first read takes the condition from TearOff. Later reads on this wrapper return the
    ''' same object.
    ''' </summary>
    Public ReadOnly Property Empresa_vrl() As JoinCondition
        Get	
            ' The cache sits in front of the tear-off lookup. The tear-off returns the stored
            ' condition for a known key, so both paths yield the same object while the dictionary
            ' holds it.
            If _Empresa_vrl_J  Is  Nothing Then
                _Empresa_vrl_J  = TearOff.Empresa_vrl
            End If
            Return _Empresa_vrl_J
        End Get
    End Property    

    Public ReadOnly Property NumVen_Vrl() As JoinCondition
        Get	
            If _NumVen_Vrl_J  Is  Nothing Then
                _NumVen_Vrl_J  = TearOff.NumVen_Vrl
            End If
            Return _NumVen_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property Obra_Vrl() As JoinCondition
        Get	
            ' The Obra_Vrl condition comes from the tear-off with the VarChar parameter of size 5,
            ' and it is then cached on this wrapper.
            If _Obra_Vrl_J  Is  Nothing Then
                _Obra_Vrl_J  = TearOff.Obra_Vrl
            End If
            Return _Obra_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property NumParam_Vrl() As JoinCondition
        Get	
            If _NumParam_Vrl_J  Is  Nothing Then
                _NumParam_Vrl_J  = TearOff.NumParam_Vrl
            End If
            Return _NumParam_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property Tipo_Vrl() As JoinCondition
        Get	
            If _Tipo_Vrl_J  Is  Nothing Then
                _Tipo_Vrl_J  = TearOff.Tipo_Vrl
            End If
            Return _Tipo_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property NumParc_Vrl() As JoinCondition
        Get	
            If _NumParc_Vrl_J  Is  Nothing Then
                _NumParc_Vrl_J  = TearOff.NumParc_Vrl
            End If
            Return _NumParc_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property Valor_Vrl() As JoinCondition
        Get	
            If _Valor_Vrl_J  Is  Nothing Then
                _Valor_Vrl_J  = TearOff.Valor_Vrl
            End If
            Return _Valor_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property Juros_Vrl() As JoinCondition
        Get	
            If _Juros_Vrl_J  Is  Nothing Then
                _Juros_Vrl_J  = TearOff.Juros_Vrl
            End If
            Return _Juros_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property Como_Vrl() As JoinCondition
        Get	
            If _Como_Vrl_J  Is  Nothing Then
                _Como_Vrl_J  = TearOff.Como_Vrl
            End If
            Return _Como_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property IdxReaj_Vrl() As JoinCondition
        Get	
            If _IdxReaj_Vrl_J  Is  Nothing Then
                _IdxReaj_Vrl_J  = TearOff.IdxReaj_Vrl
            End If
            Return _IdxReaj_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property Amort_Vrl() As JoinCondition
        Get	
            If _Amort_Vrl_J  Is  Nothing Then
                _Amort_Vrl_J  = TearOff.Amort_Vrl
            End If
            Return _Amort_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property BeginEnd_Vrl() As JoinCondition
        Get	
            If _BeginEnd_Vrl_J  Is  Nothing Then
                _BeginEnd_Vrl_J  = TearOff.BeginEnd_Vrl
            End If
            Return _BeginEnd_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property DtParc_Vrl() As JoinCondition
        Get	
            If _DtParc_Vrl_J  Is  Nothing Then
                _DtParc_Vrl_J  = TearOff.DtParc_Vrl
            End If
            Return _DtParc_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property DtJuros_Vrl() As JoinCondition
        Get	
            If _DtJuros_Vrl_J  Is  Nothing Then
                _DtJuros_Vrl_J  = TearOff.DtJuros_Vrl
            End If
            Return _DtJuros_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property DtReaj_Vrl() As JoinCondition
        Get	
            If _DtReaj_Vrl_J  Is  Nothing Then
                _DtReaj_Vrl_J  = TearOff.DtReaj_Vrl
            End If
            Return _DtReaj_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property DtJurosComJuros_Vrl() As JoinCondition
        Get	
            If _DtJurosComJuros_Vrl_J  Is  Nothing Then
                _DtJurosComJuros_Vrl_J  = TearOff.DtJurosComJuros_Vrl
            End If
            Return _DtJurosComJuros_Vrl_J
        End Get
    End Property    

    Public ReadOnly Property DataSegJuros_vrl() As JoinCondition
        Get	
            If _DataSegJuros_vrl_J  Is  Nothing Then
                _DataSegJuros_vrl_J  = TearOff.DataSegJuros_vrl
            End If
            Return _DataSegJuros_vrl_J
        End Get
    End Property    

    Public ReadOnly Property PorcSegJuros_vrl() As JoinCondition
        Get	
            If _PorcSegJuros_vrl_J  Is  Nothing Then
                _PorcSegJuros_vrl_J  = TearOff.PorcSegJuros_vrl
            End If
            Return _PorcSegJuros_vrl_J
        End Get
    End Property    

    Public ReadOnly Property CarenciaAtraso_vrl() As JoinCondition
        Get	
            If _CarenciaAtraso_vrl_J  Is  Nothing Then
                _CarenciaAtraso_vrl_J  = TearOff.CarenciaAtraso_vrl
            End If
            Return _CarenciaAtraso_vrl_J
        End Get
    End Property    

    Public ReadOnly Property CarenciaAtrasoCorrecao_vrl() As JoinCondition
        Get	
            If _CarenciaAtrasoCorrecao_vrl_J  Is  Nothing Then
                _CarenciaAtrasoCorrecao_vrl_J  = TearOff.CarenciaAtrasoCorrecao_vrl
            End If
            Return _CarenciaAtrasoCorrecao_vrl_J
        End Get
    End Property    

    Public ReadOnly Property CobrarJurosProRata_vrl() As JoinCondition
        Get	
            If _CobrarJurosProRata_vrl_J  Is  Nothing Then
                _CobrarJurosProRata_vrl_J  = TearOff.CobrarJurosProRata_vrl
            End If
            Return _CobrarJurosProRata_vrl_J
        End Get
    End Property    

    Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vrl() As JoinCondition
        Get	
            If _CobrarJurosProRataPrimeiroMes_vrl_J  Is  Nothing Then
                _CobrarJurosProRataPrimeiroMes_vrl_J  = TearOff.CobrarJurosProRataPrimeiroMes_vrl
            End If
            Return _CobrarJurosProRataPrimeiroMes_vrl_J
        End Get
    End Property
    ''' <summary>
    ''' The caches belong to this wrapper. JoinsProxy builds a new JoinClause on each read, so a
    ''' fresh wrapper starts with every cache as Nothing.
    ''' </summary>
    Private _Empresa_vrl_J As JoinCondition = Nothing
    Private _NumVen_Vrl_J As JoinCondition = Nothing
    Private _Obra_Vrl_J As JoinCondition = Nothing
    Private _NumParam_Vrl_J As JoinCondition = Nothing
    Private _Tipo_Vrl_J As JoinCondition = Nothing
    Private _NumParc_Vrl_J As JoinCondition = Nothing
    Private _Valor_Vrl_J As JoinCondition = Nothing
    Private _Juros_Vrl_J As JoinCondition = Nothing
    Private _Como_Vrl_J As JoinCondition = Nothing
    Private _IdxReaj_Vrl_J As JoinCondition = Nothing
    Private _Amort_Vrl_J As JoinCondition = Nothing
    Private _BeginEnd_Vrl_J As JoinCondition = Nothing
    Private _DtParc_Vrl_J As JoinCondition = Nothing
    Private _DtJuros_Vrl_J As JoinCondition = Nothing
    Private _DtReaj_Vrl_J As JoinCondition = Nothing
    Private _DtJurosComJuros_Vrl_J As JoinCondition = Nothing
    Private _DataSegJuros_vrl_J As JoinCondition = Nothing
    Private _PorcSegJuros_vrl_J As JoinCondition = Nothing
    Private _CarenciaAtraso_vrl_J As JoinCondition = Nothing
    Private _CarenciaAtrasoCorrecao_vrl_J As JoinCondition = Nothing
    Private _CobrarJurosProRata_vrl_J As JoinCondition = Nothing
    Private _CobrarJurosProRataPrimeiroMes_vrl_J As JoinCondition = Nothing

    ''' <summary>
    ''' The shared JoinParameter, set in the constructor. Every condition and result column of this
    ''' wrapper is stored on it.
    ''' </summary>
    Private _joinparameter As JoinParameter = nothing
    ''' <summary>
    ''' Nothing until TearOff is first read. ClearJoinConditions leaves it in place.
    ''' </summary>
    Private _tearOff As TearOffJoinParameter

#Region "TearOff Joins"
 ''' <summary>
 ''' Unlike the where and aggregate tear-offs, these properties look the condition up first, so
 ''' reading a property twice returns the same condition. The key is the bare column name, which
 ''' is also the key AddJoinCondition uses when no FromJoinClause is given.
 ''' </summary>
 <ComVisible(False)> _
Public Class TearOffJoinParameter

    ''' <summary>
    ''' Keeps the JoinParameter so each property can look up and add conditions in its
    ''' JoinConditions dictionary.
    ''' </summary>
    Public Sub New(ByVal clause As JoinParameter)
        Me._clause = clause
    End Sub


Public ReadOnly Property Empresa_vrl() As JoinCondition
Get
' The lookup is by bare column name, so a condition added earlier through AddJoinCondition with no
' source clause is found and returned here too.
If _clause.JoinConditions.ContainsKey("Empresa_vrl") Then
	Return _clause.JoinConditions("Empresa_vrl")
Else
	' A new condition uses the Equal operand and carries the table name
	' VendRecLogParc.
	Dim joinCond As JoinCondition = New JoinCondition("Empresa_vrl", Parameters.Empresa_vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	' Added under the same key the lookup above uses, so the next read for this column takes the
	' first branch.
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property NumVen_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("NumVen_Vrl") Then
	Return _clause.JoinConditions("NumVen_Vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("NumVen_Vrl", Parameters.NumVen_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property Obra_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("Obra_Vrl") Then
	Return _clause.JoinConditions("Obra_Vrl")
Else
	' A new Obra_Vrl condition carries the VarChar parameter of size 5, the Equal operand and the
	' table name.
	Dim joinCond As JoinCondition = New JoinCondition("Obra_Vrl", Parameters.Obra_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property NumParam_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("NumParam_Vrl") Then
	Return _clause.JoinConditions("NumParam_Vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("NumParam_Vrl", Parameters.NumParam_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property Tipo_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("Tipo_Vrl") Then
	Return _clause.JoinConditions("Tipo_Vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("Tipo_Vrl", Parameters.Tipo_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property NumParc_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("NumParc_Vrl") Then
	Return _clause.JoinConditions("NumParc_Vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("NumParc_Vrl", Parameters.NumParc_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property Valor_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("Valor_Vrl") Then
	Return _clause.JoinConditions("Valor_Vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("Valor_Vrl", Parameters.Valor_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property Juros_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("Juros_Vrl") Then
	Return _clause.JoinConditions("Juros_Vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("Juros_Vrl", Parameters.Juros_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property Como_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("Como_Vrl") Then
	Return _clause.JoinConditions("Como_Vrl")
Else
	' A new Como_Vrl condition uses the bare key Como_Vrl, so a later AddJoinCondition call
	' without a source clause for @Como_Vrl returns this same object.
	Dim joinCond As JoinCondition = New JoinCondition("Como_Vrl", Parameters.Como_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property IdxReaj_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("IdxReaj_Vrl") Then
	Return _clause.JoinConditions("IdxReaj_Vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("IdxReaj_Vrl", Parameters.IdxReaj_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property Amort_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("Amort_Vrl") Then
	Return _clause.JoinConditions("Amort_Vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("Amort_Vrl", Parameters.Amort_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property BeginEnd_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("BeginEnd_Vrl") Then
	Return _clause.JoinConditions("BeginEnd_Vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("BeginEnd_Vrl", Parameters.BeginEnd_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property DtParc_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("DtParc_Vrl") Then
	Return _clause.JoinConditions("DtParc_Vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("DtParc_Vrl", Parameters.DtParc_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property DtJuros_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("DtJuros_Vrl") Then
	Return _clause.JoinConditions("DtJuros_Vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("DtJuros_Vrl", Parameters.DtJuros_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property DtReaj_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("DtReaj_Vrl") Then
	Return _clause.JoinConditions("DtReaj_Vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("DtReaj_Vrl", Parameters.DtReaj_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property DtJurosComJuros_Vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("DtJurosComJuros_Vrl") Then
	Return _clause.JoinConditions("DtJurosComJuros_Vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("DtJurosComJuros_Vrl", Parameters.DtJurosComJuros_Vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property DataSegJuros_vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("DataSegJuros_vrl") Then
	Return _clause.JoinConditions("DataSegJuros_vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("DataSegJuros_vrl", Parameters.DataSegJuros_vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property PorcSegJuros_vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("PorcSegJuros_vrl") Then
	Return _clause.JoinConditions("PorcSegJuros_vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("PorcSegJuros_vrl", Parameters.PorcSegJuros_vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property CarenciaAtraso_vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("CarenciaAtraso_vrl") Then
	Return _clause.JoinConditions("CarenciaAtraso_vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("CarenciaAtraso_vrl", Parameters.CarenciaAtraso_vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property CarenciaAtrasoCorrecao_vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("CarenciaAtrasoCorrecao_vrl") Then
	Return _clause.JoinConditions("CarenciaAtrasoCorrecao_vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("CarenciaAtrasoCorrecao_vrl", Parameters.CarenciaAtrasoCorrecao_vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property CobrarJurosProRata_vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("CobrarJurosProRata_vrl") Then
	Return _clause.JoinConditions("CobrarJurosProRata_vrl")
Else
	Dim joinCond As JoinCondition = New JoinCondition("CobrarJurosProRata_vrl", Parameters.CobrarJurosProRata_vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property

Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vrl() As JoinCondition
Get
If _clause.JoinConditions.ContainsKey("CobrarJurosProRataPrimeiroMes_vrl") Then
	Return _clause.JoinConditions("CobrarJurosProRataPrimeiroMes_vrl")
Else
	' A new condition for this column carries the Bit parameter, and it is the last typed join
	' condition of the table.
	Dim joinCond As JoinCondition = New JoinCondition("CobrarJurosProRataPrimeiroMes_vrl", Parameters.CobrarJurosProRataPrimeiroMes_vrl, "", WhereParameter.Operand.Equal, _
													False, Nothing, "VendRecLogParc")
	_clause.AddJoinCondition(joinCond)
	Return joinCond
End If
End Get
End Property
    ''' <summary>
    ''' The JoinParameter shared with the JoinClause that created this tear-off.
    ''' </summary>
    Private _clause as JoinParameter
End Class
#End Region
End Class

''' <summary>
''' The proxy is created and registered with the query only on first access. Later reads return
''' it without registering again.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
    Get
        ' Registration with the query happens once, when the proxy is created, so every later read
        ' works on the proxy the query already holds.
        If _joins Is Nothing Then
            _joins = new JoinsProxy()
            ' SetJoins receives the proxy itself, so the aliases the query holds are the ones Item
            ' looks up.
            Me.Query.SetJoins(_joins)
        End If
        Return _joins
    End Get
End Property

''' <summary>
''' Nothing until Joins is first read, then kept for the life of the entity.
''' </summary>
Private _joins As JoinsProxy = Nothing
 '   Join class proxy
 <ComVisible(False)> _
Public Class JoinsProxy        
Inherits ListJoinsParameter
    ''' <summary>
    ''' Each read returns a new JoinClause around the stored JoinParameter. Conditions added
    ''' earlier persist, but the property caches of an earlier JoinClause do not. An unknown
    ''' alias gives Nothing.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
        Get
            ' Contains is checked first, so an unknown alias returns Nothing instead of reaching
            ' MyBase.Item.
            If Contains(JoinedAlias) Then
                ' Each read builds a new wrapper. Example: two separate reads of
                ' Joins("A").Obra_Vrl return the same condition, because the tear-off finds it in
                ' JoinConditions even though the two wrappers have separate caches.
                Return New JoinClause(MyBase.Item(JoinedAlias))                
            Else
                Return Nothing
            End If
        End Get
    End Property
End Class
#End Region	

End Class
