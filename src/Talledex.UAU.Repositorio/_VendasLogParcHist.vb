' Gives derived entity classes typed access to the rows of one table, and builds the ADO
' statements that load, insert, update and delete those rows. Rows are loaded through LoadAll or
' LoadByPrimaryKey into the base recordset. The typed and s_ properties then read and write the
' row under the cursor, and Item moves that cursor by position. AddNew, Insert and Alter validate
' a VendasLogParcHistInfo before using it, while the two Delete overloads remove the row through
' the base class and then drop it from the loaded rows when it is there. The nested Where,
' Aggregate and Join classes register condition objects on the entity's shared Query, each caching
' one object per column until its own reset or clear method runs.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Base entity for the VendasLogParcHist table, keyed by Empresa_vlp, Obra_Vlp, NumVen_Vlp,
''' NumVhist_vlp and NumParam_Vlp. It is MustInherit, so it is used through a derived class. The
''' same 23 columns appear in Parameters, ColumnNames, VendasLogParcHistColumnNames, MyFields,
''' the typed and s_ properties, the three clause classes and CreateParameters, and all of them
''' have to change together.
''' </summary>
Public MustInherit Class _VendasLogParcHist
    Inherits SqlClientEntity

    ''' <summary>
    ''' Per-entity field slots used by every typed and s_ property.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Only the table name is assigned here. The WHERE and aggregate helpers, the join proxy and
    ''' the COM column-name object are each created on first access, and the field slots come from a
    ''' field initializer. Nothing in this constructor registers a condition or runs a query.
    ''' </summary>
    Public Sub New()
        ' QuerySource names the table for the loads, the INSERT, the DELETE and the WHERE
        ' conditions registered by the tear-offs. Join conditions do not read it; they use the
        ' literal table name.
        Me.QuerySource = "VendasLogParcHist"
    End Sub

    ''' <summary>
    ''' Forwards straight to the base AddNew, so a row appended this way gets no key search, no
    ''' validation and no copied values. The overload that takes a VendasLogParcHistInfo does all
    ''' three.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' The result is whatever LoadFromSql reports. Conditions registered through Where, Aggregate
    ''' or Joins are not written into this SELECT text, which names the table and nothing else.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The statement has no placeholders, so Nothing is passed where LoadByPrimaryKey passes
        ' its ListDictionary of key values.
        Dim parametros As ListDictionary = Nothing
        ' Loads the whole table with no filter and no parameters. Unlike LoadByPrimaryKey, the
        ' table name is not bracketed.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row matching all five key columns. The arguments arrive in GetPrimaryKeyFields
    ''' order. The parameters, however, are added as Empresa_vlp, Obra_Vlp, NumVen_Vlp,
    ''' NumVhist_vlp, NumParam_Vlp, which is the same order GetDeleteCommand appends them.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_vlp As Short, ByVal NumParam_Vlp As Integer, ByVal NumVen_Vlp As Integer, ByVal NumVhist_vlp As Integer, ByVal Obra_Vlp As String) As Boolean
        ' ListDictionary enumerates its entries in insertion order. The order of the Add calls
        ' below is therefore the order in which the key values reach CriaDeclaracaoParametros and
        ' LoadFromSql.
        Dim parametros As New ListDictionary()
        Dim strWhere As String = ""
        ' Each key is a new Parameter object, because every read of a Parameters property creates
        ' one. Each value is the argument of the same name, stored exactly as given.
        parametros.Add(Parameters.Empresa_vlp, Empresa_vlp)
        ' The string part of the key is added second here, although it is the last argument of
        ' this method. The Add order, not the argument order, sets the order of the declarations
        ' built below.
        parametros.Add(Parameters.Obra_Vlp, Obra_Vlp)
        parametros.Add(Parameters.NumVen_Vlp, NumVen_Vlp)
        parametros.Add(Parameters.NumVhist_vlp, NumVhist_vlp)
        ' NumParam_Vlp, the second argument, is added last. With Empresa_vlp 1, Obra_Vlp "A1",
        ' NumVen_Vlp 10, NumVhist_vlp 2 and NumParam_Vlp 3, the dictionary holds 1, "A1", 10, 2, 3
        ' in that order.
        parametros.Add(Parameters.NumParam_Vlp, NumParam_Vlp)
        ' The declaration text is built from the same dictionary later passed to LoadFromSql,
        ' and it is placed in front of the SELECT.
        Dim strSql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' strWhere is still empty here. The key condition enters only at the LoadFromSql call,
        ' after GetWherePrimaryKey fills strWhere.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        ' The Boolean from LoadFromSql is returned unchanged. This method does not count rows, so
        ' whether a row matched can only be judged from what LoadFromSql reports and from RowCount
        ' afterwards.
        Return MyBase.LoadFromSql(strSql & strWhere, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until the first call and is never reset
    ''' afterwards.
    ''' </summary>
    Private _columnNamesCom As VendasLogParcHistColumnNames

    ''' <summary>
    ''' Created on the first call and reused afterwards. It holds only fixed strings.
    ''' </summary>
    Public Function ColumnNamesCOM() As VendasLogParcHistColumnNames
        ' Every instance of VendasLogParcHistColumnNames returns the same fixed strings. The
        ' cached instance only saves repeated allocation, and a caller may keep the returned
        ' object as long as it likes.
        If _columnNamesCom Is Nothing Then
            _columnNamesCom = New VendasLogParcHistColumnNames()
        End If
        Return _columnNamesCom
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Collects WHERE conditions on this entity's Query. Each column property is cached: the
    ''' first access registers one condition with the Equal operand, and later accesses return
    ''' that same object. A column is therefore filtered once unless TearOff is used.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity is stored, not its Query or QuerySource. Each registration therefore reads
        ''' both from the entity at the moment a column property is read, so a QuerySource changed
        ''' after the clause was created applies to conditions registered later.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per WhereClause and keeps no per-column cache of its
        ''' own.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The tear-off receives this clause and reaches the entity through it. Conditions
                ' it registers go to the same Query as those from the cached column properties.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Builds WHERE conditions without any cache. Every cached property in WhereClause goes
        ''' through here on its first read, so all registration code for WHERE conditions lives in
        ''' these properties.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off stores only the clause. On every read it reaches the entity, its Query
            ''' and its QuerySource through the clause.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Registration happens inside the getter. Any read of this property, including
            ''' evaluation in a debugger watch, adds one more condition to the query.
            ''' </summary>
            Public ReadOnly Property Empresa_vlp() As WhereParameter
                Get
                    ' Every get creates and registers a new condition, so reading
                    ' TearOff.Empresa_vlp twice adds two conditions on Empresa_vlp, for
                    ' example a lower and an upper bound. The operand starts as Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vlp, Parameters.Empresa_vlp, WhereParameter.Operand.Equal)
                    ' Conditions are registered under the entity's current QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The object handed to AddWhereParemeter is the one returned. This property
                    ' sets only the column, the parameter and the Equal operand, and it assigns no
                    ' value.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Uses the VarChar parameter of size 5, so Obra_Vlp is compared as text. The column
            ''' name and the parameter come from two separate classes that must name the same
            ''' column.
            ''' </summary>
            Public ReadOnly Property Obra_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Vlp, Parameters.Obra_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Int condition on the key column NumVen_Vlp. The Parameters property called here
            ''' creates a fresh parameter on every read, so no two conditions share a parameter
            ''' object.
            ''' </summary>
            Public ReadOnly Property NumVen_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_Vlp, Parameters.NumVen_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Key column NumVhist_vlp, declared Int. Each read yields a condition separate from
            ''' any earlier one on this column, with its own value to set.
            ''' </summary>
            Public ReadOnly Property NumVhist_vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_vlp, Parameters.NumVhist_vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Key column NumParam_Vlp. It is the second argument of LoadByPrimaryKey, but argument
            ''' order plays no part here, because the condition names its column directly.
            ''' </summary>
            Public ReadOnly Property NumParam_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParam_Vlp, Parameters.NumParam_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Tipo_Vlp takes a VarChar parameter of size 3, the smallest text size declared in
            ''' this entity.
            ''' </summary>
            Public ReadOnly Property Tipo_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Vlp, Parameters.Tipo_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumParc_Vlp is not one of the five key columns, so a condition on it alone can match
            ''' more than one row.
            ''' </summary>
            Public ReadOnly Property NumParc_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_Vlp, Parameters.NumParc_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Valor_Vlp is compared through an adDouble parameter created with 18 and 6. An Equal
            ''' test on a double column matches only stored values exactly equal to the one
            ''' assigned.
            ''' </summary>
            Public ReadOnly Property Valor_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Vlp, Parameters.Valor_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Juros_Vlp uses an adDouble parameter with 18 and 15, the same pair as
            ''' PorcSegJuros_vlp.
            ''' </summary>
            Public ReadOnly Property Juros_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Juros_Vlp, Parameters.Juros_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Como_Vlp condition over a VarChar parameter of size 5.
            ''' </summary>
            Public ReadOnly Property Como_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Como_Vlp, Parameters.Como_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' IdxReaj_Vlp shares the VarChar size 5 of Obra_Vlp and Como_Vlp.
            ''' </summary>
            Public ReadOnly Property IdxReaj_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IdxReaj_Vlp, Parameters.IdxReaj_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Amort_Vlp is TinyInt, and the entity reads and writes it as Byte.
            ''' </summary>
            Public ReadOnly Property Amort_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Amort_Vlp, Parameters.Amort_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' BeginEnd_Vlp is TinyInt as well, a type whose SQL range is 0 to 255.
            ''' </summary>
            Public ReadOnly Property BeginEnd_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BeginEnd_Vlp, Parameters.BeginEnd_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DtParc_Vlp is a DateTime condition. With the Equal operand, it matches only rows
            ''' whose stored date and time equal the assigned value.
            ''' </summary>
            Public ReadOnly Property DtParc_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtParc_Vlp, Parameters.DtParc_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DtJuros_Vlp is another DateTime column and follows the same pattern, with one new
            ''' condition per read.
            ''' </summary>
            Public ReadOnly Property DtJuros_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtJuros_Vlp, Parameters.DtJuros_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DtReaj_Vlp, a DateTime condition registered anew on each read.
            ''' </summary>
            Public ReadOnly Property DtReaj_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtReaj_Vlp, Parameters.DtReaj_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DtJurosComJuros_Vlp takes a TinyInt parameter, so the values assigned to its
            ''' condition are numbers, not dates.
            ''' </summary>
            Public ReadOnly Property DtJurosComJuros_Vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtJurosComJuros_Vlp, Parameters.DtJurosComJuros_Vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataSegJuros_vlp can be null in a row. In SQL an Equal comparison with a value does
            ''' not match a null column, so such rows fall outside this condition.
            ''' </summary>
            Public ReadOnly Property DataSegJuros_vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataSegJuros_vlp, Parameters.DataSegJuros_vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcSegJuros_vlp can also be null in a row, and the same SQL rule applies: an Equal
            ''' test does not match a null value.
            ''' </summary>
            Public ReadOnly Property PorcSegJuros_vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcSegJuros_vlp, Parameters.PorcSegJuros_vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CarenciaAtraso_vlp uses SmallInt, which the entity reads as Short.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CarenciaAtraso_vlp, Parameters.CarenciaAtraso_vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CarenciaAtrasoCorrecao_vlp is SmallInt like CarenciaAtraso_vlp, so both take Short
            ''' values.
            ''' </summary>
            Public ReadOnly Property CarenciaAtrasoCorrecao_vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CarenciaAtrasoCorrecao_vlp, Parameters.CarenciaAtrasoCorrecao_vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CobrarJurosProRata_vlp is SmallInt, so its condition compares numbers, while the
            ''' column after it is a Bit.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRata_vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarJurosProRata_vlp, Parameters.CobrarJurosProRata_vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Bit parameter here holds 0 or 1 on the server, and the entity exposes the column
            ''' as Boolean.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vlp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarJurosProRataPrimeiroMes_vlp, Parameters.CobrarJurosProRataPrimeiroMes_vlp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Assigned only by the constructor. Every property reaches the entity through it.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The condition from TearOff is registered on the first access only. Later reads
        ''' return the cached object without adding it again.
        ''' </summary>
        Public ReadOnly Property Empresa_vlp() As WhereParameter
            Get
                ' Example: reading Where.Empresa_vlp three times registers one condition and
                ' returns that same object each time. After WhereClauseReset, the next read
                ' registers a new object, and the earlier one is no longer cached.
                If _Empresa_vlp_W Is Nothing Then
                    _Empresa_vlp_W = TearOff.Empresa_vlp
                End If
                Return _Empresa_vlp_W
            End Get
        End Property

        Public ReadOnly Property Obra_Vlp() As WhereParameter
            Get
                ' The first read delegates to TearOff.Obra_Vlp, which does the registering. Later
                ' reads return the field and do not touch Query.
                If _Obra_Vlp_W Is Nothing Then
                    _Obra_Vlp_W = TearOff.Obra_Vlp
                End If
                Return _Obra_Vlp_W
            End Get
        End Property

        Public ReadOnly Property NumVen_Vlp() As WhereParameter
            Get
                ' A condition obtained here and one obtained through TearOff.NumVen_Vlp are
                ' separate objects. Mixing both paths registers two conditions on the column.
                If _NumVen_Vlp_W Is Nothing Then
                    _NumVen_Vlp_W = TearOff.NumVen_Vlp
                End If
                Return _NumVen_Vlp_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_vlp() As WhereParameter
            Get
                ' The field tested here is the one WhereClauseReset sets back to Nothing, which is
                ' what allows a new registration after a reset.
                If _NumVhist_vlp_W Is Nothing Then
                    _NumVhist_vlp_W = TearOff.NumVhist_vlp
                End If
                Return _NumVhist_vlp_W
            End Get
        End Property

        Public ReadOnly Property NumParam_Vlp() As WhereParameter
            Get
                ' The Nothing test has to come before the TearOff read. Without it, every access
                ' would register another condition.
                If _NumParam_Vlp_W Is Nothing Then
                    _NumParam_Vlp_W = TearOff.NumParam_Vlp
                End If
                Return _NumParam_Vlp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Vlp() As WhereParameter
            Get
                ' Every later reader gets the cached object itself, so a value that one caller
                ' sets on it is seen by the next caller.
                If _Tipo_Vlp_W Is Nothing Then
                    _Tipo_Vlp_W = TearOff.Tipo_Vlp
                End If
                Return _Tipo_Vlp_W
            End Get
        End Property

        Public ReadOnly Property NumParc_Vlp() As WhereParameter
            Get
                ' NumParc_Vlp follows the same cache-then-delegate order as the key columns above.
                If _NumParc_Vlp_W Is Nothing Then
                    _NumParc_Vlp_W = TearOff.NumParc_Vlp
                End If
                Return _NumParc_Vlp_W
            End Get
        End Property

        Public ReadOnly Property Valor_Vlp() As WhereParameter
            Get
                ' Valor_Vlp: a single cached condition, which can carry only one value and one
                ' operand at a time.
                If _Valor_Vlp_W Is Nothing Then
                    _Valor_Vlp_W = TearOff.Valor_Vlp
                End If
                Return _Valor_Vlp_W
            End Get
        End Property

        Public ReadOnly Property Juros_Vlp() As WhereParameter
            Get
                ' Juros_Vlp: the first read registers the condition, and later reads only return
                ' it.
                If _Juros_Vlp_W Is Nothing Then
                    _Juros_Vlp_W = TearOff.Juros_Vlp
                End If
                Return _Juros_Vlp_W
            End Get
        End Property

        Public ReadOnly Property Como_Vlp() As WhereParameter
            Get
                ' Como_Vlp: cached after the first registration.
                If _Como_Vlp_W Is Nothing Then
                    _Como_Vlp_W = TearOff.Como_Vlp
                End If
                Return _Como_Vlp_W
            End Get
        End Property

        Public ReadOnly Property IdxReaj_Vlp() As WhereParameter
            Get
                ' IdxReaj_Vlp: cached after the first registration, like the other text columns.
                If _IdxReaj_Vlp_W Is Nothing Then
                    _IdxReaj_Vlp_W = TearOff.IdxReaj_Vlp
                End If
                Return _IdxReaj_Vlp_W
            End Get
        End Property

        Public ReadOnly Property Amort_Vlp() As WhereParameter
            Get
                ' Amort_Vlp: a Byte-valued condition, cached after its first read.
                If _Amort_Vlp_W Is Nothing Then
                    _Amort_Vlp_W = TearOff.Amort_Vlp
                End If
                Return _Amort_Vlp_W
            End Get
        End Property

        Public ReadOnly Property BeginEnd_Vlp() As WhereParameter
            Get
                ' BeginEnd_Vlp: cached like Amort_Vlp, with the same TinyInt parameter type.
                If _BeginEnd_Vlp_W Is Nothing Then
                    _BeginEnd_Vlp_W = TearOff.BeginEnd_Vlp
                End If
                Return _BeginEnd_Vlp_W
            End Get
        End Property

        Public ReadOnly Property DtParc_Vlp() As WhereParameter
            Get
                ' DtParc_Vlp: a single cached date condition. A date range on this column needs
                ' the tear-off instead.
                If _DtParc_Vlp_W Is Nothing Then
                    _DtParc_Vlp_W = TearOff.DtParc_Vlp
                End If
                Return _DtParc_Vlp_W
            End Get
        End Property

        Public ReadOnly Property DtJuros_Vlp() As WhereParameter
            Get
                ' DtJuros_Vlp: the first read creates and registers the condition.
                If _DtJuros_Vlp_W Is Nothing Then
                    _DtJuros_Vlp_W = TearOff.DtJuros_Vlp
                End If
                Return _DtJuros_Vlp_W
            End Get
        End Property

        Public ReadOnly Property DtReaj_Vlp() As WhereParameter
            Get
                ' DtReaj_Vlp: cached until WhereClauseReset clears the field.
                If _DtReaj_Vlp_W Is Nothing Then
                    _DtReaj_Vlp_W = TearOff.DtReaj_Vlp
                End If
                Return _DtReaj_Vlp_W
            End Get
        End Property

        Public ReadOnly Property DtJurosComJuros_Vlp() As WhereParameter
            Get
                ' DtJurosComJuros_Vlp: cached, with a numeric parameter.
                If _DtJurosComJuros_Vlp_W Is Nothing Then
                    _DtJurosComJuros_Vlp_W = TearOff.DtJurosComJuros_Vlp
                End If
                Return _DtJurosComJuros_Vlp_W
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_vlp() As WhereParameter
            Get
                ' DataSegJuros_vlp: cached, and an Equal value will not select rows where this
                ' column is null.
                If _DataSegJuros_vlp_W Is Nothing Then
                    _DataSegJuros_vlp_W = TearOff.DataSegJuros_vlp
                End If
                Return _DataSegJuros_vlp_W
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_vlp() As WhereParameter
            Get
                ' PorcSegJuros_vlp: cached, with the same null behavior as DataSegJuros_vlp.
                If _PorcSegJuros_vlp_W Is Nothing Then
                    _PorcSegJuros_vlp_W = TearOff.PorcSegJuros_vlp
                End If
                Return _PorcSegJuros_vlp_W
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_vlp() As WhereParameter
            Get
                ' CarenciaAtraso_vlp: cached Short-valued condition.
                If _CarenciaAtraso_vlp_W Is Nothing Then
                    _CarenciaAtraso_vlp_W = TearOff.CarenciaAtraso_vlp
                End If
                Return _CarenciaAtraso_vlp_W
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_vlp() As WhereParameter
            Get
                ' CarenciaAtrasoCorrecao_vlp: cached Short-valued condition.
                If _CarenciaAtrasoCorrecao_vlp_W Is Nothing Then
                    _CarenciaAtrasoCorrecao_vlp_W = TearOff.CarenciaAtrasoCorrecao_vlp
                End If
                Return _CarenciaAtrasoCorrecao_vlp_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_vlp() As WhereParameter
            Get
                ' CobrarJurosProRata_vlp: cached Short-valued condition.
                If _CobrarJurosProRata_vlp_W Is Nothing Then
                    _CobrarJurosProRata_vlp_W = TearOff.CobrarJurosProRata_vlp
                End If
                Return _CobrarJurosProRata_vlp_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vlp() As WhereParameter
            Get
                ' The last cached column, a Boolean one. Its field is cleared last in
                ' WhereClauseReset.
                If _CobrarJurosProRataPrimeiroMes_vlp_W Is Nothing Then
                    _CobrarJurosProRataPrimeiroMes_vlp_W = TearOff.CobrarJurosProRataPrimeiroMes_vlp
                End If
                Return _CobrarJurosProRataPrimeiroMes_vlp_W
            End Get
        End Property

        ''' <summary>
        ''' These cache fields are filled on first property access and cleared only by
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_vlp_W As WhereParameter = Nothing
        Private _Obra_Vlp_W As WhereParameter = Nothing
        Private _NumVen_Vlp_W As WhereParameter = Nothing
        Private _NumVhist_vlp_W As WhereParameter = Nothing
        Private _NumParam_Vlp_W As WhereParameter = Nothing
        Private _Tipo_Vlp_W As WhereParameter = Nothing
        Private _NumParc_Vlp_W As WhereParameter = Nothing
        Private _Valor_Vlp_W As WhereParameter = Nothing
        Private _Juros_Vlp_W As WhereParameter = Nothing
        Private _Como_Vlp_W As WhereParameter = Nothing
        Private _IdxReaj_Vlp_W As WhereParameter = Nothing
        Private _Amort_Vlp_W As WhereParameter = Nothing
        Private _BeginEnd_Vlp_W As WhereParameter = Nothing
        Private _DtParc_Vlp_W As WhereParameter = Nothing
        Private _DtJuros_Vlp_W As WhereParameter = Nothing
        Private _DtReaj_Vlp_W As WhereParameter = Nothing
        Private _DtJurosComJuros_Vlp_W As WhereParameter = Nothing
        Private _DataSegJuros_vlp_W As WhereParameter = Nothing
        Private _PorcSegJuros_vlp_W As WhereParameter = Nothing
        Private _CarenciaAtraso_vlp_W As WhereParameter = Nothing
        Private _CarenciaAtrasoCorrecao_vlp_W As WhereParameter = Nothing
        Private _CobrarJurosProRata_vlp_W As WhereParameter = Nothing
        Private _CobrarJurosProRataPrimeiroMes_vlp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached condition and flushes the query's WHERE list together. Flushing
        ''' through Query alone would leave these caches returning conditions that are no longer
        ''' registered, and the cached properties would not add them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Conditions created through TearOff were never cached, so these assignments do not
            ' concern them. The flush at the end is what removes them.
            _Empresa_vlp_W = Nothing
            _Obra_Vlp_W = Nothing
            _NumVen_Vlp_W = Nothing
            _NumVhist_vlp_W = Nothing
            _NumParam_Vlp_W = Nothing
            _Tipo_Vlp_W = Nothing
            _NumParc_Vlp_W = Nothing
            _Valor_Vlp_W = Nothing
            _Juros_Vlp_W = Nothing
            _Como_Vlp_W = Nothing
            _IdxReaj_Vlp_W = Nothing
            _Amort_Vlp_W = Nothing
            _BeginEnd_Vlp_W = Nothing
            _DtParc_Vlp_W = Nothing
            _DtJuros_Vlp_W = Nothing
            _DtReaj_Vlp_W = Nothing
            _DtJurosComJuros_Vlp_W = Nothing
            _DataSegJuros_vlp_W = Nothing
            _PorcSegJuros_vlp_W = Nothing
            _CarenciaAtraso_vlp_W = Nothing
            _CarenciaAtrasoCorrecao_vlp_W = Nothing
            _CobrarJurosProRata_vlp_W = Nothing
            _CobrarJurosProRataPrimeiroMes_vlp_W = Nothing
            ' The flush runs on the entity's Query, the same object the properties registered on,
            ' and it comes after every cache has been cleared.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Set once in the constructor. Registration and the flush in WhereClauseReset both go
        ''' through this entity's Query.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created by the first TearOff read and kept for the life of the clause. WhereClauseReset
        ''' leaves it in place, since it holds nothing but the clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, applied to aggregate parameters: cached properties register
    ''' once, and TearOff registers a new parameter on every get.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' As in WhereClause, the entity is kept rather than its Query, so the Query is looked up
        ''' at each registration.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per AggregateClause, created on the first read and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Builds aggregate parameters without a cache. The cached properties of AggregateClause
        ''' call into it on their first read.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_vlp() As AggregateParameter
                Get
                    ' A new aggregate parameter is created and added to the query on each get;
                    ' reading it twice adds two.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vlp, Parameters.Empresa_vlp)
                    ' Unlike AddWhereParemeter, AddAggregateParameter is given no QuerySource, so
                    ' this code attaches no table name to the parameter.
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Obra_Vlp() As AggregateParameter
                Get
                    ' Obra_Vlp aggregate parameter, built on the VarChar size 5 declaration.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Vlp, Parameters.Obra_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumVen_Vlp() As AggregateParameter
                Get
                    ' Each read returns a new parameter that is already added to the query.
                    ' Keeping the returned reference is the only way to configure that particular
                    ' aggregate later.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_Vlp, Parameters.NumVen_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumVhist_vlp() As AggregateParameter
                Get
                    ' NumVhist_vlp aggregate over an Int column.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_vlp, Parameters.NumVhist_vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumParam_Vlp() As AggregateParameter
                Get
                    ' NumParam_Vlp aggregate over an Int column.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumParam_Vlp, Parameters.NumParam_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Tipo_Vlp() As AggregateParameter
                Get
                    ' Tipo_Vlp aggregate, built on the VarChar size 3 declaration.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Vlp, Parameters.Tipo_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumParc_Vlp() As AggregateParameter
                Get
                    ' NumParc_Vlp aggregate over an Int column outside the key.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_Vlp, Parameters.NumParc_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Valor_Vlp() As AggregateParameter
                Get
                    ' Aggregates over Valor_Vlp use the adDouble parameter with 18 and 6.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Vlp, Parameters.Valor_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Juros_Vlp() As AggregateParameter
                Get
                    ' Juros_Vlp aggregate, adDouble with 18 and 15.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Juros_Vlp, Parameters.Juros_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Como_Vlp() As AggregateParameter
                Get
                    ' Como_Vlp aggregate over a text column.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Como_Vlp, Parameters.Como_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property IdxReaj_Vlp() As AggregateParameter
                Get
                    ' IdxReaj_Vlp aggregate over a text column.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.IdxReaj_Vlp, Parameters.IdxReaj_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Amort_Vlp() As AggregateParameter
                Get
                    ' Amort_Vlp aggregate over a TinyInt column.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Amort_Vlp, Parameters.Amort_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property BeginEnd_Vlp() As AggregateParameter
                Get
                    ' BeginEnd_Vlp aggregate over a TinyInt column.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.BeginEnd_Vlp, Parameters.BeginEnd_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property DtParc_Vlp() As AggregateParameter
                Get
                    ' DtParc_Vlp aggregate, with a DateTime parameter.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DtParc_Vlp, Parameters.DtParc_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property DtJuros_Vlp() As AggregateParameter
                Get
                    ' DtJuros_Vlp aggregate, with a DateTime parameter.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DtJuros_Vlp, Parameters.DtJuros_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property DtReaj_Vlp() As AggregateParameter
                Get
                    ' DtReaj_Vlp aggregate, with a DateTime parameter.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DtReaj_Vlp, Parameters.DtReaj_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property DtJurosComJuros_Vlp() As AggregateParameter
                Get
                    ' The parameter here is TinyInt, so an aggregate over DtJurosComJuros_Vlp
                    ' works on numbers.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DtJurosComJuros_Vlp, Parameters.DtJurosComJuros_Vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property DataSegJuros_vlp() As AggregateParameter
                Get
                    ' DataSegJuros_vlp aggregate over a DateTime column that rows may leave null.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataSegJuros_vlp, Parameters.DataSegJuros_vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property PorcSegJuros_vlp() As AggregateParameter
                Get
                    ' PorcSegJuros_vlp aggregate, adDouble with 18 and 15.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.PorcSegJuros_vlp, Parameters.PorcSegJuros_vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CarenciaAtraso_vlp() As AggregateParameter
                Get
                    ' CarenciaAtraso_vlp aggregate over a SmallInt column.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CarenciaAtraso_vlp, Parameters.CarenciaAtraso_vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CarenciaAtrasoCorrecao_vlp() As AggregateParameter
                Get
                    ' CarenciaAtrasoCorrecao_vlp aggregate over a SmallInt column.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CarenciaAtrasoCorrecao_vlp, Parameters.CarenciaAtrasoCorrecao_vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CobrarJurosProRata_vlp() As AggregateParameter
                Get
                    ' CobrarJurosProRata_vlp aggregate over a SmallInt column.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJurosProRata_vlp, Parameters.CobrarJurosProRata_vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vlp() As AggregateParameter
                Get
                    ' Aggregate over the Bit column, which the entity reads as Boolean.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJurosProRataPrimeiroMes_vlp, Parameters.CobrarJurosProRataPrimeiroMes_vlp)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' To aggregate one column two ways in the same query, read TearOff.Empresa_vlp twice. This
        ''' cached property yields the same parameter on every read until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_vlp() As AggregateParameter
            Get
                If _Empresa_vlp_W Is Nothing Then
                    _Empresa_vlp_W = TearOff.Empresa_vlp
                End If
                Return _Empresa_vlp_W
            End Get
        End Property

        ''' <summary>
        ''' The first read delegates to TearOff.Obra_Vlp and keeps the result. Later reads return it
        ''' without adding anything.
        ''' </summary>
        Public ReadOnly Property Obra_Vlp() As AggregateParameter
            Get
                If _Obra_Vlp_W Is Nothing Then
                    _Obra_Vlp_W = TearOff.Obra_Vlp
                End If
                Return _Obra_Vlp_W
            End Get
        End Property

        ''' <summary>
        ''' The parameter returned here and one taken from TearOff.NumVen_Vlp are distinct, and both
        ''' stay registered.
        ''' </summary>
        Public ReadOnly Property NumVen_Vlp() As AggregateParameter
            Get
                If _NumVen_Vlp_W Is Nothing Then
                    _NumVen_Vlp_W = TearOff.NumVen_Vlp
                End If
                Return _NumVen_Vlp_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_vlp() As AggregateParameter
            Get
                If _NumVhist_vlp_W Is Nothing Then
                    _NumVhist_vlp_W = TearOff.NumVhist_vlp
                End If
                Return _NumVhist_vlp_W
            End Get
        End Property

        Public ReadOnly Property NumParam_Vlp() As AggregateParameter
            Get
                If _NumParam_Vlp_W Is Nothing Then
                    _NumParam_Vlp_W = TearOff.NumParam_Vlp
                End If
                Return _NumParam_Vlp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Vlp() As AggregateParameter
            Get
                If _Tipo_Vlp_W Is Nothing Then
                    _Tipo_Vlp_W = TearOff.Tipo_Vlp
                End If
                Return _Tipo_Vlp_W
            End Get
        End Property

        Public ReadOnly Property NumParc_Vlp() As AggregateParameter
            Get
                If _NumParc_Vlp_W Is Nothing Then
                    _NumParc_Vlp_W = TearOff.NumParc_Vlp
                End If
                Return _NumParc_Vlp_W
            End Get
        End Property

        ''' <summary>
        ''' Every reader of Aggregate.Valor_Vlp shares the cached parameter, so a setting made by
        ''' one caller is seen by the next.
        ''' </summary>
        Public ReadOnly Property Valor_Vlp() As AggregateParameter
            Get
                If _Valor_Vlp_W Is Nothing Then
                    _Valor_Vlp_W = TearOff.Valor_Vlp
                End If
                Return _Valor_Vlp_W
            End Get
        End Property

        Public ReadOnly Property Juros_Vlp() As AggregateParameter
            Get
                If _Juros_Vlp_W Is Nothing Then
                    _Juros_Vlp_W = TearOff.Juros_Vlp
                End If
                Return _Juros_Vlp_W
            End Get
        End Property

        Public ReadOnly Property Como_Vlp() As AggregateParameter
            Get
                If _Como_Vlp_W Is Nothing Then
                    _Como_Vlp_W = TearOff.Como_Vlp
                End If
                Return _Como_Vlp_W
            End Get
        End Property

        Public ReadOnly Property IdxReaj_Vlp() As AggregateParameter
            Get
                If _IdxReaj_Vlp_W Is Nothing Then
                    _IdxReaj_Vlp_W = TearOff.IdxReaj_Vlp
                End If
                Return _IdxReaj_Vlp_W
            End Get
        End Property

        Public ReadOnly Property Amort_Vlp() As AggregateParameter
            Get
                If _Amort_Vlp_W Is Nothing Then
                    _Amort_Vlp_W = TearOff.Amort_Vlp
                End If
                Return _Amort_Vlp_W
            End Get
        End Property

        Public ReadOnly Property BeginEnd_Vlp() As AggregateParameter
            Get
                If _BeginEnd_Vlp_W Is Nothing Then
                    _BeginEnd_Vlp_W = TearOff.BeginEnd_Vlp
                End If
                Return _BeginEnd_Vlp_W
            End Get
        End Property

        ''' <summary>
        ''' DtParc_Vlp: one cached aggregate parameter per AggregateClause.
        ''' </summary>
        Public ReadOnly Property DtParc_Vlp() As AggregateParameter
            Get
                If _DtParc_Vlp_W Is Nothing Then
                    _DtParc_Vlp_W = TearOff.DtParc_Vlp
                End If
                Return _DtParc_Vlp_W
            End Get
        End Property

        Public ReadOnly Property DtJuros_Vlp() As AggregateParameter
            Get
                If _DtJuros_Vlp_W Is Nothing Then
                    _DtJuros_Vlp_W = TearOff.DtJuros_Vlp
                End If
                Return _DtJuros_Vlp_W
            End Get
        End Property

        Public ReadOnly Property DtReaj_Vlp() As AggregateParameter
            Get
                If _DtReaj_Vlp_W Is Nothing Then
                    _DtReaj_Vlp_W = TearOff.DtReaj_Vlp
                End If
                Return _DtReaj_Vlp_W
            End Get
        End Property

        Public ReadOnly Property DtJurosComJuros_Vlp() As AggregateParameter
            Get
                If _DtJurosComJuros_Vlp_W Is Nothing Then
                    _DtJurosComJuros_Vlp_W = TearOff.DtJurosComJuros_Vlp
                End If
                Return _DtJurosComJuros_Vlp_W
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_vlp() As AggregateParameter
            Get
                If _DataSegJuros_vlp_W Is Nothing Then
                    _DataSegJuros_vlp_W = TearOff.DataSegJuros_vlp
                End If
                Return _DataSegJuros_vlp_W
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_vlp() As AggregateParameter
            Get
                If _PorcSegJuros_vlp_W Is Nothing Then
                    _PorcSegJuros_vlp_W = TearOff.PorcSegJuros_vlp
                End If
                Return _PorcSegJuros_vlp_W
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_vlp() As AggregateParameter
            Get
                If _CarenciaAtraso_vlp_W Is Nothing Then
                    _CarenciaAtraso_vlp_W = TearOff.CarenciaAtraso_vlp
                End If
                Return _CarenciaAtraso_vlp_W
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_vlp() As AggregateParameter
            Get
                If _CarenciaAtrasoCorrecao_vlp_W Is Nothing Then
                    _CarenciaAtrasoCorrecao_vlp_W = TearOff.CarenciaAtrasoCorrecao_vlp
                End If
                Return _CarenciaAtrasoCorrecao_vlp_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_vlp() As AggregateParameter
            Get
                If _CobrarJurosProRata_vlp_W Is Nothing Then
                    _CobrarJurosProRata_vlp_W = TearOff.CobrarJurosProRata_vlp
                End If
                Return _CobrarJurosProRata_vlp_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached aggregate column. Its field is cleared last in AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vlp() As AggregateParameter
            Get
                If _CobrarJurosProRataPrimeiroMes_vlp_W Is Nothing Then
                    _CobrarJurosProRataPrimeiroMes_vlp_W = TearOff.CobrarJurosProRataPrimeiroMes_vlp
                End If
                Return _CobrarJurosProRataPrimeiroMes_vlp_W
            End Get
        End Property

        ''' <summary>
        ''' These caches belong to AggregateClause and are separate from the WhereClause fields of
        ''' the same names. Clearing one set leaves the other untouched.
        ''' </summary>
        Private _Empresa_vlp_W As AggregateParameter = Nothing
        Private _Obra_Vlp_W As AggregateParameter = Nothing
        Private _NumVen_Vlp_W As AggregateParameter = Nothing
        Private _NumVhist_vlp_W As AggregateParameter = Nothing
        Private _NumParam_Vlp_W As AggregateParameter = Nothing
        Private _Tipo_Vlp_W As AggregateParameter = Nothing
        Private _NumParc_Vlp_W As AggregateParameter = Nothing
        Private _Valor_Vlp_W As AggregateParameter = Nothing
        Private _Juros_Vlp_W As AggregateParameter = Nothing
        Private _Como_Vlp_W As AggregateParameter = Nothing
        Private _IdxReaj_Vlp_W As AggregateParameter = Nothing
        Private _Amort_Vlp_W As AggregateParameter = Nothing
        Private _BeginEnd_Vlp_W As AggregateParameter = Nothing
        Private _DtParc_Vlp_W As AggregateParameter = Nothing
        Private _DtJuros_Vlp_W As AggregateParameter = Nothing
        Private _DtReaj_Vlp_W As AggregateParameter = Nothing
        Private _DtJurosComJuros_Vlp_W As AggregateParameter = Nothing
        Private _DataSegJuros_vlp_W As AggregateParameter = Nothing
        Private _PorcSegJuros_vlp_W As AggregateParameter = Nothing
        Private _CarenciaAtraso_vlp_W As AggregateParameter = Nothing
        Private _CarenciaAtrasoCorrecao_vlp_W As AggregateParameter = Nothing
        Private _CobrarJurosProRata_vlp_W As AggregateParameter = Nothing
        Private _CobrarJurosProRataPrimeiroMes_vlp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the query's aggregate list in one step, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' As in WhereClauseReset, parameters taken through TearOff were never cached here.
            ' Only the flush below removes them.
            _Empresa_vlp_W = Nothing
            _Obra_Vlp_W = Nothing
            _NumVen_Vlp_W = Nothing
            _NumVhist_vlp_W = Nothing
            _NumParam_Vlp_W = Nothing
            _Tipo_Vlp_W = Nothing
            _NumParc_Vlp_W = Nothing
            _Valor_Vlp_W = Nothing
            _Juros_Vlp_W = Nothing
            _Como_Vlp_W = Nothing
            _IdxReaj_Vlp_W = Nothing
            _Amort_Vlp_W = Nothing
            _BeginEnd_Vlp_W = Nothing
            _DtParc_Vlp_W = Nothing
            _DtJuros_Vlp_W = Nothing
            _DtReaj_Vlp_W = Nothing
            _DtJurosComJuros_Vlp_W = Nothing
            _DataSegJuros_vlp_W = Nothing
            _PorcSegJuros_vlp_W = Nothing
            _CarenciaAtraso_vlp_W = Nothing
            _CarenciaAtrasoCorrecao_vlp_W = Nothing
            _CobrarJurosProRata_vlp_W = Nothing
            _CobrarJurosProRataPrimeiroMes_vlp_W = Nothing
            ' This flush leaves the WHERE conditions and the WhereClause caches as they are, so
            ' resetting both clauses takes two calls.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Set once by the constructor and used for every registration and for the flush.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

    ''' <summary>
    ''' Builds join conditions for a joined copy of this table as a thin wrapper around a
    ''' JoinParameter. JoinsProxy creates a new JoinClause on every lookup, so the per-column
    ''' caches below last only as long as the caller keeps the same instance. Duplicate
    ''' conditions are prevented by JoinConditions, which is keyed by column name.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the WHERE tear-off, this one never adds a second condition for a column. An
        ''' entry already stored under the column name is returned instead.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            ''' <summary>
            ''' The tear-off works on the JoinParameter directly. Its lookups and additions use the
            ''' JoinConditions dictionary shared by every JoinClause that wraps that parameter.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_vlp() As JoinCondition
                Get
                    ' Both branches below assign where before it is returned.
                    Dim where As JoinCondition = Nothing
                    ' The key is the ColumnNames constant, which equals the parameter name
                    ' without "@". Both must stay equal for the lookup and AddJoinCondition to
                    ' find the same entry.
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vlp) Then
                        ' The operand starts as Equal, and the table name is the literal
                        ' "VendasLogParcHist" instead of QuerySource.
                        where = New JoinCondition(ColumnNames.Empresa_vlp, Parameters.Empresa_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        ' The stored condition comes back as it is, with whatever operand and
                        ' value an earlier caller gave it. The Equal operand above applies only
                        ' when the entry is first created.
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_vlp)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The same look-up-or-add pattern, keyed by the Obra_Vlp column name.
            ''' </summary>
            Public ReadOnly Property Obra_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_Vlp) Then
                        where = New JoinCondition(ColumnNames.Obra_Vlp, Parameters.Obra_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Obra_Vlp)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumVen_Vlp join condition, found or created under its column name.
            ''' </summary>
            Public ReadOnly Property NumVen_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVen_Vlp) Then
                        where = New JoinCondition(ColumnNames.NumVen_Vlp, Parameters.NumVen_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.NumVen_Vlp)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumVhist_vlp join condition, found or created under its column name.
            ''' </summary>
            Public ReadOnly Property NumVhist_vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVhist_vlp) Then
                        where = New JoinCondition(ColumnNames.NumVhist_vlp, Parameters.NumVhist_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.NumVhist_vlp)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumParam_Vlp join condition, found or created under its column name.
            ''' </summary>
            Public ReadOnly Property NumParam_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParam_Vlp) Then
                        where = New JoinCondition(ColumnNames.NumParam_Vlp, Parameters.NumParam_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.NumParam_Vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Vlp) Then
                        where = New JoinCondition(ColumnNames.Tipo_Vlp, Parameters.Tipo_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Tipo_Vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_Vlp) Then
                        where = New JoinCondition(ColumnNames.NumParc_Vlp, Parameters.NumParc_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.NumParc_Vlp)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on Valor_Vlp that AddJoinCondition added with a Nothing source sits
            ''' under the same key, so it is returned here.
            ''' </summary>
            Public ReadOnly Property Valor_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_Vlp) Then
                        where = New JoinCondition(ColumnNames.Valor_Vlp, Parameters.Valor_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Valor_Vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Juros_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Juros_Vlp) Then
                        where = New JoinCondition(ColumnNames.Juros_Vlp, Parameters.Juros_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Juros_Vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Como_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Como_Vlp) Then
                        where = New JoinCondition(ColumnNames.Como_Vlp, Parameters.Como_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Como_Vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdxReaj_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.IdxReaj_Vlp) Then
                        where = New JoinCondition(ColumnNames.IdxReaj_Vlp, Parameters.IdxReaj_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.IdxReaj_Vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Amort_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Amort_Vlp) Then
                        where = New JoinCondition(ColumnNames.Amort_Vlp, Parameters.Amort_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Amort_Vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property BeginEnd_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.BeginEnd_Vlp) Then
                        where = New JoinCondition(ColumnNames.BeginEnd_Vlp, Parameters.BeginEnd_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.BeginEnd_Vlp)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DtParc_Vlp join condition. A second read returns the same stored entry rather than
            ''' adding a date range.
            ''' </summary>
            Public ReadOnly Property DtParc_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DtParc_Vlp) Then
                        where = New JoinCondition(ColumnNames.DtParc_Vlp, Parameters.DtParc_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.DtParc_Vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtJuros_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DtJuros_Vlp) Then
                        where = New JoinCondition(ColumnNames.DtJuros_Vlp, Parameters.DtJuros_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.DtJuros_Vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtReaj_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DtReaj_Vlp) Then
                        where = New JoinCondition(ColumnNames.DtReaj_Vlp, Parameters.DtReaj_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.DtReaj_Vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtJurosComJuros_Vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DtJurosComJuros_Vlp) Then
                        where = New JoinCondition(ColumnNames.DtJurosComJuros_Vlp, Parameters.DtJurosComJuros_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.DtJurosComJuros_Vlp)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataSegJuros_vlp join condition over a column that rows may leave null.
            ''' </summary>
            Public ReadOnly Property DataSegJuros_vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DataSegJuros_vlp) Then
                        where = New JoinCondition(ColumnNames.DataSegJuros_vlp, Parameters.DataSegJuros_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.DataSegJuros_vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcSegJuros_vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcSegJuros_vlp) Then
                        where = New JoinCondition(ColumnNames.PorcSegJuros_vlp, Parameters.PorcSegJuros_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.PorcSegJuros_vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaAtraso_vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CarenciaAtraso_vlp) Then
                        where = New JoinCondition(ColumnNames.CarenciaAtraso_vlp, Parameters.CarenciaAtraso_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.CarenciaAtraso_vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaAtrasoCorrecao_vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CarenciaAtrasoCorrecao_vlp) Then
                        where = New JoinCondition(ColumnNames.CarenciaAtrasoCorrecao_vlp, Parameters.CarenciaAtrasoCorrecao_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.CarenciaAtrasoCorrecao_vlp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarJurosProRata_vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CobrarJurosProRata_vlp) Then
                        where = New JoinCondition(ColumnNames.CobrarJurosProRata_vlp, Parameters.CobrarJurosProRata_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.CobrarJurosProRata_vlp)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The last tear-off join property. Its key is the longest column name in this entity.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vlp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CobrarJurosProRataPrimeiroMes_vlp) Then
                        where = New JoinCondition(ColumnNames.CobrarJurosProRataPrimeiroMes_vlp, Parameters.CobrarJurosProRataPrimeiroMes_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParcHist")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.CobrarJurosProRataPrimeiroMes_vlp)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once in the constructor. This is the JoinParameter, not the JoinClause that
            ''' created the tear-off.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' The wrapper holds no conditions of its own. Everything it adds is stored on the
        ''' JoinParameter, which outlives this object when JoinsProxy hands out a new JoinClause on
        ''' each lookup.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)

            Me._joinparameter = JParameter

        End Sub

        ''' <summary>
        ''' One tear-off per JoinClause instance. Two instances over the same JoinParameter get
        ''' separate tear-offs that still share one dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is bound to the JoinParameter directly, not to this
                    ' JoinClause.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are stored on the JoinParameter, not on this wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is passed on as given. Nothing here adds brackets or an alias.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        ''' <summary>
        ''' Clears result columns only. Join conditions are removed by ClearJoinConditions.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the conditions held by the JoinParameter. The _J cache fields of this
        ''' instance are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is shared by every wrapper of this JoinParameter, but only this
            ' instance's caches are reset below. Other JoinClause instances keep their own cached
            ' fields.
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_vlp_J = Nothing
            Me._Obra_Vlp_J = Nothing
            Me._NumVen_Vlp_J = Nothing
            Me._NumVhist_vlp_J = Nothing
            Me._NumParam_Vlp_J = Nothing
            Me._Tipo_Vlp_J = Nothing
            Me._NumParc_Vlp_J = Nothing
            Me._Valor_Vlp_J = Nothing
            Me._Juros_Vlp_J = Nothing
            Me._Como_Vlp_J = Nothing
            Me._IdxReaj_Vlp_J = Nothing
            Me._Amort_Vlp_J = Nothing
            Me._BeginEnd_Vlp_J = Nothing
            Me._DtParc_Vlp_J = Nothing
            Me._DtJuros_Vlp_J = Nothing
            Me._DtReaj_Vlp_J = Nothing
            Me._DtJurosComJuros_Vlp_J = Nothing
            Me._DataSegJuros_vlp_J = Nothing
            Me._PorcSegJuros_vlp_J = Nothing
            Me._CarenciaAtraso_vlp_J = Nothing
            Me._CarenciaAtrasoCorrecao_vlp_J = Nothing
            Me._CobrarJurosProRata_vlp_J = Nothing
            Me._CobrarJurosProRataPrimeiroMes_vlp_J = Nothing

        End Sub

        ''' <summary>
        ''' Adds a condition against a column of another joined table, or against the main query
        ''' when FromJoinClause is Nothing. The key decides identity: a second call with the
        ''' same key returns the first condition and ignores the Operand passed.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Holds either the bare column name or the alias-qualified form, depending on
            ' FromJoinClause.
            Dim key As String

            ' Nothing keys the condition as a plain column of this table. Any JoinClause, this one
            ' included, produces the bracketed alias form.
            If FromJoinClause Is Nothing Then
                ' Without a source alias the key is the bare name: "@NumVen_Vlp" becomes
                ' "NumVen_Vlp". This equals the key the tear-off properties use, so both paths
                ' share one entry per column.
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source alias the key is qualified: alias V and "@NumVen_Vlp" give
                ' "[V].[NumVen_Vlp]". The same column taken from two different joined tables
                ' therefore gets two separate entries.
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing key returns early here, so the condition handed back may carry a
            ' different operand than the one requested.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                Return Me._joinparameter.JoinConditions(key)

            End If

            ' The key becomes the column text of the condition, so a qualified key such as
            ' [V].[NumVen_Vlp] is stored as the column itself. No table name is given, while the
            ' tear-off properties pass the literal table name.
            Dim where As New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing) ' no table no comparer value

            ' Stored on the JoinParameter, so a later call with the same key stops at the early
            ' return above and receives this object.
            Me._joinparameter.AddJoinCondition(where)

            Return where

        End Function

#Region "JoinParameters"

        ''' <summary>
        ''' Cached per JoinClause instance. Because the tear-off reuses stored entries, a fresh
        ''' JoinClause still returns the condition already stored for this column.
        ''' </summary>
        Public ReadOnly Property Empresa_vlp() As JoinCondition
            Get
                ' The first read goes through TearOff.Empresa_vlp, which returns the stored entry
                ' when there is one. The field then keeps it for this instance only.
                If _Empresa_vlp_J Is Nothing Then
                    _Empresa_vlp_J = TearOff.Empresa_vlp
                End If
                Return _Empresa_vlp_J
            End Get
        End Property

        ''' <summary>
        ''' Obra_Vlp: cached per JoinClause, backed by the shared dictionary entry.
        ''' </summary>
        Public ReadOnly Property Obra_Vlp() As JoinCondition
            Get
                If _Obra_Vlp_J Is Nothing Then
                    _Obra_Vlp_J = TearOff.Obra_Vlp
                End If
                Return _Obra_Vlp_J
            End Get
        End Property

        ''' <summary>
        ''' The cache saves a dictionary lookup. Because the tear-off returns the stored entry, the
        ''' cached and uncached paths give the same object until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property NumVen_Vlp() As JoinCondition
            Get
                If _NumVen_Vlp_J Is Nothing Then
                    _NumVen_Vlp_J = TearOff.NumVen_Vlp
                End If
                Return _NumVen_Vlp_J
            End Get
        End Property

        Public ReadOnly Property NumVhist_vlp() As JoinCondition
            Get
                If _NumVhist_vlp_J Is Nothing Then
                    _NumVhist_vlp_J = TearOff.NumVhist_vlp
                End If
                Return _NumVhist_vlp_J
            End Get
        End Property

        Public ReadOnly Property NumParam_Vlp() As JoinCondition
            Get
                If _NumParam_Vlp_J Is Nothing Then
                    _NumParam_Vlp_J = TearOff.NumParam_Vlp
                End If
                Return _NumParam_Vlp_J
            End Get
        End Property

        Public ReadOnly Property Tipo_Vlp() As JoinCondition
            Get
                If _Tipo_Vlp_J Is Nothing Then
                    _Tipo_Vlp_J = TearOff.Tipo_Vlp
                End If
                Return _Tipo_Vlp_J
            End Get
        End Property

        Public ReadOnly Property NumParc_Vlp() As JoinCondition
            Get
                If _NumParc_Vlp_J Is Nothing Then
                    _NumParc_Vlp_J = TearOff.NumParc_Vlp
                End If
                Return _NumParc_Vlp_J
            End Get
        End Property

        ''' <summary>
        ''' After ClearJoinConditions on this instance, the next read of Valor_Vlp creates a fresh
        ''' condition with the Equal operand.
        ''' </summary>
        Public ReadOnly Property Valor_Vlp() As JoinCondition
            Get
                If _Valor_Vlp_J Is Nothing Then
                    _Valor_Vlp_J = TearOff.Valor_Vlp
                End If
                Return _Valor_Vlp_J
            End Get
        End Property

        Public ReadOnly Property Juros_Vlp() As JoinCondition
            Get
                If _Juros_Vlp_J Is Nothing Then
                    _Juros_Vlp_J = TearOff.Juros_Vlp
                End If
                Return _Juros_Vlp_J
            End Get
        End Property

        Public ReadOnly Property Como_Vlp() As JoinCondition
            Get
                If _Como_Vlp_J Is Nothing Then
                    _Como_Vlp_J = TearOff.Como_Vlp
                End If
                Return _Como_Vlp_J
            End Get
        End Property

        Public ReadOnly Property IdxReaj_Vlp() As JoinCondition
            Get
                If _IdxReaj_Vlp_J Is Nothing Then
                    _IdxReaj_Vlp_J = TearOff.IdxReaj_Vlp
                End If
                Return _IdxReaj_Vlp_J
            End Get
        End Property

        Public ReadOnly Property Amort_Vlp() As JoinCondition
            Get
                If _Amort_Vlp_J Is Nothing Then
                    _Amort_Vlp_J = TearOff.Amort_Vlp
                End If
                Return _Amort_Vlp_J
            End Get
        End Property

        Public ReadOnly Property BeginEnd_Vlp() As JoinCondition
            Get
                If _BeginEnd_Vlp_J Is Nothing Then
                    _BeginEnd_Vlp_J = TearOff.BeginEnd_Vlp
                End If
                Return _BeginEnd_Vlp_J
            End Get
        End Property

        Public ReadOnly Property DtParc_Vlp() As JoinCondition
            Get
                If _DtParc_Vlp_J Is Nothing Then
                    _DtParc_Vlp_J = TearOff.DtParc_Vlp
                End If
                Return _DtParc_Vlp_J
            End Get
        End Property

        Public ReadOnly Property DtJuros_Vlp() As JoinCondition
            Get
                If _DtJuros_Vlp_J Is Nothing Then
                    _DtJuros_Vlp_J = TearOff.DtJuros_Vlp
                End If
                Return _DtJuros_Vlp_J
            End Get
        End Property

        Public ReadOnly Property DtReaj_Vlp() As JoinCondition
            Get
                If _DtReaj_Vlp_J Is Nothing Then
                    _DtReaj_Vlp_J = TearOff.DtReaj_Vlp
                End If
                Return _DtReaj_Vlp_J
            End Get
        End Property

        Public ReadOnly Property DtJurosComJuros_Vlp() As JoinCondition
            Get
                If _DtJurosComJuros_Vlp_J Is Nothing Then
                    _DtJurosComJuros_Vlp_J = TearOff.DtJurosComJuros_Vlp
                End If
                Return _DtJurosComJuros_Vlp_J
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_vlp() As JoinCondition
            Get
                If _DataSegJuros_vlp_J Is Nothing Then
                    _DataSegJuros_vlp_J = TearOff.DataSegJuros_vlp
                End If
                Return _DataSegJuros_vlp_J
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_vlp() As JoinCondition
            Get
                If _PorcSegJuros_vlp_J Is Nothing Then
                    _PorcSegJuros_vlp_J = TearOff.PorcSegJuros_vlp
                End If
                Return _PorcSegJuros_vlp_J
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_vlp() As JoinCondition
            Get
                If _CarenciaAtraso_vlp_J Is Nothing Then
                    _CarenciaAtraso_vlp_J = TearOff.CarenciaAtraso_vlp
                End If
                Return _CarenciaAtraso_vlp_J
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_vlp() As JoinCondition
            Get
                If _CarenciaAtrasoCorrecao_vlp_J Is Nothing Then
                    _CarenciaAtrasoCorrecao_vlp_J = TearOff.CarenciaAtrasoCorrecao_vlp
                End If
                Return _CarenciaAtrasoCorrecao_vlp_J
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_vlp() As JoinCondition
            Get
                If _CobrarJurosProRata_vlp_J Is Nothing Then
                    _CobrarJurosProRata_vlp_J = TearOff.CobrarJurosProRata_vlp
                End If
                Return _CobrarJurosProRata_vlp_J
            End Get
        End Property

        ''' <summary>
        ''' The last cached join property. Its field is cleared last in ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vlp() As JoinCondition
            Get
                If _CobrarJurosProRataPrimeiroMes_vlp_J Is Nothing Then
                    _CobrarJurosProRataPrimeiroMes_vlp_J = TearOff.CobrarJurosProRataPrimeiroMes_vlp
                End If
                Return _CobrarJurosProRataPrimeiroMes_vlp_J
            End Get
        End Property

        ''' <summary>
        ''' Caches are per JoinClause, and ClearJoinConditions is the only code that sets them back
        ''' to Nothing.
        ''' </summary>
        Private _Empresa_vlp_J As JoinCondition = Nothing
        Private _Obra_Vlp_J As JoinCondition = Nothing
        Private _NumVen_Vlp_J As JoinCondition = Nothing
        Private _NumVhist_vlp_J As JoinCondition = Nothing
        Private _NumParam_Vlp_J As JoinCondition = Nothing
        Private _Tipo_Vlp_J As JoinCondition = Nothing
        Private _NumParc_Vlp_J As JoinCondition = Nothing
        Private _Valor_Vlp_J As JoinCondition = Nothing
        Private _Juros_Vlp_J As JoinCondition = Nothing
        Private _Como_Vlp_J As JoinCondition = Nothing
        Private _IdxReaj_Vlp_J As JoinCondition = Nothing
        Private _Amort_Vlp_J As JoinCondition = Nothing
        Private _BeginEnd_Vlp_J As JoinCondition = Nothing
        Private _DtParc_Vlp_J As JoinCondition = Nothing
        Private _DtJuros_Vlp_J As JoinCondition = Nothing
        Private _DtReaj_Vlp_J As JoinCondition = Nothing
        Private _DtJurosComJuros_Vlp_J As JoinCondition = Nothing
        Private _DataSegJuros_vlp_J As JoinCondition = Nothing
        Private _PorcSegJuros_vlp_J As JoinCondition = Nothing
        Private _CarenciaAtraso_vlp_J As JoinCondition = Nothing
        Private _CarenciaAtrasoCorrecao_vlp_J As JoinCondition = Nothing
        Private _CobrarJurosProRata_vlp_J As JoinCondition = Nothing
        Private _CobrarJurosProRataPrimeiroMes_vlp_J As JoinCondition = Nothing
#End Region

        ''' <summary>
        ''' Given by the constructor and never replaced. Every condition and result column of this
        ''' wrapper lives on it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created on the first TearOff read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class

#Region "List JoinParameters"
    ''' <summary>
    ''' Lets callers look up a joined copy of this table by alias and get a JoinClause with typed
    ''' column properties, instead of the bare stored parameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias instead of throwing, so callers test the
        ''' result. Each successful call wraps the stored parameter in a new JoinClause.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias returns Nothing instead of
                ' reaching MyBase.Item with a missing key.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every lookup. Two lookups of the same alias give
                    ' two JoinClause objects over one stored parameter, each with its own caches.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Every get calls CriaADODBAParameter again. Names are "@" followed by the column name.
    ''' GetInsertCommand and AddJoinCondition strip the "@" to recover the column, so each
    ''' parameter name has to stay equal to its column name.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Empresa_vlp() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short type of the Empresa_vlp property and of the key
                ' arguments of LoadByPrimaryKey and Delete.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_vlp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Vlp() As UAUADODB.Parameter
            Get
                ' Declared as VarChar with size 5, the same size as Como_Vlp and IdxReaj_Vlp.
                ' Tipo_Vlp is declared with size 3.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_Vlp", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Fixed-size types pass 0 as the size argument. Only the VarChar columns give a real size.
        ''' </summary>
        Public Shared ReadOnly Property NumVen_Vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVen_Vlp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Key column, Int, matching the Integer argument of LoadByPrimaryKey.
        ''' </summary>
        Public Shared ReadOnly Property NumVhist_vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVhist_vlp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Key column, Int. It is the last one added to the key parameter lists, even though
        ''' GetPrimaryKeyFields lists it second.
        ''' </summary>
        Public Shared ReadOnly Property NumParam_Vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParam_Vlp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Size 3, the smallest declared text size in this entity.
        ''' </summary>
        Public Shared ReadOnly Property Tipo_Vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_Vlp", SqlDbType.VarChar, 3)
            End Get
        End Property

        ''' <summary>
        ''' NumParc_Vlp, Int, outside the key.
        ''' </summary>
        Public Shared ReadOnly Property NumParc_Vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_Vlp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_Vlp() As UAUADODB.Parameter
            Get
                ' The double columns use the DataTypeEnum overload with two size arguments: 18
                ' and 6 here, 18 and 15 for Juros_Vlp and PorcSegJuros_vlp. All other columns
                ' use the SqlDbType overload with one.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_Vlp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Juros_Vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Juros_Vlp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        ''' <summary>
        ''' Como_Vlp, VarChar 5, read as String.
        ''' </summary>
        Public Shared ReadOnly Property Como_Vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Como_Vlp", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' IdxReaj_Vlp, VarChar 5. ValidaDadosNotNull rejects a Nothing value for it.
        ''' </summary>
        Public Shared ReadOnly Property IdxReaj_Vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IdxReaj_Vlp", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt, exposed as Byte by Amort_Vlp and s_Amort_Vlp.
        ''' </summary>
        Public Shared ReadOnly Property Amort_Vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Amort_Vlp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt, exposed as Byte by BeginEnd_Vlp.
        ''' </summary>
        Public Shared ReadOnly Property BeginEnd_Vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BeginEnd_Vlp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime. ValidaDadosNotNull rejects the unset value for this column.
        ''' </summary>
        Public Shared ReadOnly Property DtParc_Vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtParc_Vlp", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime, checked by ValidaDadosNotNull like DtParc_Vlp.
        ''' </summary>
        Public Shared ReadOnly Property DtJuros_Vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtJuros_Vlp", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime, the third of the dates that ValidaDadosNotNull checks.
        ''' </summary>
        Public Shared ReadOnly Property DtReaj_Vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtReaj_Vlp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtJurosComJuros_Vlp() As UAUADODB.Parameter
            Get
                ' Declared TinyInt despite the Dt prefix, and the entity property is Byte to
                ' match.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtJurosComJuros_Vlp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' A DateTime that AddNew and GetInfoData treat as nullable. ValidaDadosNotNull does not
        ''' test it.
        ''' </summary>
        Public Shared ReadOnly Property DataSegJuros_vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataSegJuros_vlp", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' adDouble with 18 and 15. AddNew and GetInfoData also handle it as nullable.
        ''' </summary>
        Public Shared ReadOnly Property PorcSegJuros_vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcSegJuros_vlp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt, read as Short.
        ''' </summary>
        Public Shared ReadOnly Property CarenciaAtraso_vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_vlp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt, read as Short.
        ''' </summary>
        Public Shared ReadOnly Property CarenciaAtrasoCorrecao_vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_vlp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt, read as Short by CobrarJurosProRata_vlp.
        ''' </summary>
        Public Shared ReadOnly Property CobrarJurosProRata_vlp() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRata_vlp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosProRataPrimeiroMes_vlp() As UAUADODB.Parameter
            Get
                ' Bit, read and written as Boolean. CobrarJurosProRata_vlp, by contrast, is
                ' SmallInt and Short.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRataPrimeiroMes_vlp", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible copy of the column names, reached through ColumnNamesCOM. Every string must
    ''' stay identical to the matching constant in ColumnNames, since both name the same
    ''' columns.
    ''' </summary>
    <ComClass()> Public Class VendasLogParcHistColumnNames

        ''' <summary>
        ''' Instance properties rather than Const fields, so the names are reachable through the COM
        ''' interface that ComClass generates for public members.
        ''' </summary>
        Public ReadOnly Property Empresa_vlp() As String
            Get
                Return "Empresa_vlp"
            End Get
        End Property

        Public ReadOnly Property Obra_Vlp() As String
            Get
                Return "Obra_Vlp"
            End Get
        End Property

        Public ReadOnly Property NumVen_Vlp() As String
            Get
                Return "NumVen_Vlp"
            End Get
        End Property

        Public ReadOnly Property NumVhist_vlp() As String
            Get
                Return "NumVhist_vlp"
            End Get
        End Property

        Public ReadOnly Property NumParam_Vlp() As String
            Get
                Return "NumParam_Vlp"
            End Get
        End Property

        Public ReadOnly Property Tipo_Vlp() As String
            Get
                Return "Tipo_Vlp"
            End Get
        End Property

        Public ReadOnly Property NumParc_Vlp() As String
            Get
                Return "NumParc_Vlp"
            End Get
        End Property

        Public ReadOnly Property Valor_Vlp() As String
            Get
                Return "Valor_Vlp"
            End Get
        End Property

        Public ReadOnly Property Juros_Vlp() As String
            Get
                Return "Juros_Vlp"
            End Get
        End Property

        Public ReadOnly Property Como_Vlp() As String
            Get
                Return "Como_Vlp"
            End Get
        End Property

        Public ReadOnly Property IdxReaj_Vlp() As String
            Get
                Return "IdxReaj_Vlp"
            End Get
        End Property

        Public ReadOnly Property Amort_Vlp() As String
            Get
                Return "Amort_Vlp"
            End Get
        End Property

        Public ReadOnly Property BeginEnd_Vlp() As String
            Get
                Return "BeginEnd_Vlp"
            End Get
        End Property

        Public ReadOnly Property DtParc_Vlp() As String
            Get
                Return "DtParc_Vlp"
            End Get
        End Property

        Public ReadOnly Property DtJuros_Vlp() As String
            Get
                Return "DtJuros_Vlp"
            End Get
        End Property

        Public ReadOnly Property DtReaj_Vlp() As String
            Get
                Return "DtReaj_Vlp"
            End Get
        End Property

        Public ReadOnly Property DtJurosComJuros_Vlp() As String
            Get
                Return "DtJurosComJuros_Vlp"
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_vlp() As String
            Get
                Return "DataSegJuros_vlp"
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_vlp() As String
            Get
                Return "PorcSegJuros_vlp"
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_vlp() As String
            Get
                Return "CarenciaAtraso_vlp"
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_vlp() As String
            Get
                Return "CarenciaAtrasoCorrecao_vlp"
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_vlp() As String
            Get
                Return "CobrarJurosProRata_vlp"
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_vlp() As String
            Get
                Return "CobrarJurosProRataPrimeiroMes_vlp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants serve as WHERE, aggregate and join column names, as join dictionary keys
    ''' and in null checks. Each must equal the parameter name without "@", or join conditions
    ''' built by AddJoinCondition and by the tear-off would land under different keys.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        ''' <summary>
        ''' Const values are copied into calling code at compile time, so a change here reaches
        ''' other assemblies only after they are rebuilt.
        ''' </summary>
        Public Const Empresa_vlp As String = "Empresa_vlp"
        Public Const Obra_Vlp As String = "Obra_Vlp"
        Public Const NumVen_Vlp As String = "NumVen_Vlp"
        Public Const NumVhist_vlp As String = "NumVhist_vlp"
        Public Const NumParam_Vlp As String = "NumParam_Vlp"
        Public Const Tipo_Vlp As String = "Tipo_Vlp"
        Public Const NumParc_Vlp As String = "NumParc_Vlp"
        Public Const Valor_Vlp As String = "Valor_Vlp"
        Public Const Juros_Vlp As String = "Juros_Vlp"
        Public Const Como_Vlp As String = "Como_Vlp"
        Public Const IdxReaj_Vlp As String = "IdxReaj_Vlp"
        Public Const Amort_Vlp As String = "Amort_Vlp"
        Public Const BeginEnd_Vlp As String = "BeginEnd_Vlp"
        Public Const DtParc_Vlp As String = "DtParc_Vlp"
        Public Const DtJuros_Vlp As String = "DtJuros_Vlp"
        Public Const DtReaj_Vlp As String = "DtReaj_Vlp"
        Public Const DtJurosComJuros_Vlp As String = "DtJurosComJuros_Vlp"
        Public Const DataSegJuros_vlp As String = "DataSegJuros_vlp"
        Public Const PorcSegJuros_vlp As String = "PorcSegJuros_vlp"
        Public Const CarenciaAtraso_vlp As String = "CarenciaAtraso_vlp"
        Public Const CarenciaAtrasoCorrecao_vlp As String = "CarenciaAtrasoCorrecao_vlp"
        Public Const CobrarJurosProRata_vlp As String = "CobrarJurosProRata_vlp"
        Public Const CobrarJurosProRataPrimeiroMes_vlp As String = "CobrarJurosProRataPrimeiroMes_vlp"
    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Typed accessors over the current row. Each passes its MyFields slot and the column name
    ''' to GetField. The Get/Set pair matches the parameter type: SmallInt to Short, Int to
    ''' Integer, TinyInt to Byte, Bit to Boolean, DateTime to DateTime, and the double columns
    ''' to Double.
    ''' </summary>
    Public Overridable Property Empresa_vlp As Short
        Get
            ' GetField takes the slot and the literal column name. The literal must equal
            ' ColumnNames.Empresa_vlp, which the s_ property passes to IsColumnNull for the same
            ' column.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_vlp, "Empresa_vlp"))
        End Get
        Set(ByVal Value As Short)
            ' The setter looks up the same slot and name as the getter, so reads and writes
            ' address one field.
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_vlp, "Empresa_vlp"), Value)
        End Set
    End Property

    Public Overridable Property Obra_Vlp As String
        Get
            ' A string read. A null column gives whatever GetString returns for it, which is why
            ' s_Obra_Vlp tests IsColumnNull first.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_Vlp, "Obra_Vlp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_Vlp, "Obra_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property NumVen_Vlp As Integer
        Get
            ' Integer read of a key column.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVen_Vlp, "NumVen_Vlp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumVen_Vlp, "NumVen_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property NumVhist_vlp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVhist_vlp, "NumVhist_vlp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumVhist_vlp, "NumVhist_vlp"), Value)
        End Set
    End Property

    Public Overridable Property NumParam_Vlp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParam_Vlp, "NumParam_Vlp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumParam_Vlp, "NumParam_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property Tipo_Vlp As String
        Get
            ' AddNew copies Tipo_Vlp directly, after ValidaDadosNotNull has refused a Nothing
            ' value for it.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_Vlp, "Tipo_Vlp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Tipo_Vlp, "Tipo_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property NumParc_Vlp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParc_Vlp, "NumParc_Vlp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumParc_Vlp, "NumParc_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property Valor_Vlp As Double
        Get
            ' Double read. The matching parameter is built by the adDouble overload.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_Vlp, "Valor_Vlp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_Vlp, "Valor_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property Juros_Vlp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Juros_Vlp, "Juros_Vlp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Juros_Vlp, "Juros_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property Como_Vlp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Como_Vlp, "Como_Vlp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Como_Vlp, "Como_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property IdxReaj_Vlp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.IdxReaj_Vlp, "IdxReaj_Vlp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.IdxReaj_Vlp, "IdxReaj_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property Amort_Vlp As Byte
        Get
            ' Byte for a TinyInt column.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Amort_Vlp, "Amort_Vlp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Amort_Vlp, "Amort_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property BeginEnd_Vlp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.BeginEnd_Vlp, "BeginEnd_Vlp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.BeginEnd_Vlp, "BeginEnd_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property DtParc_Vlp As DateTime
        Get
            ' DateTime read of the current row.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtParc_Vlp, "DtParc_Vlp"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtParc_Vlp, "DtParc_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property DtJuros_Vlp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtJuros_Vlp, "DtJuros_Vlp"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtJuros_Vlp, "DtJuros_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property DtReaj_Vlp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtReaj_Vlp, "DtReaj_Vlp"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtReaj_Vlp, "DtReaj_Vlp"), Value)
        End Set
    End Property

    Public Overridable Property DtJurosComJuros_Vlp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.DtJurosComJuros_Vlp, "DtJurosComJuros_Vlp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.DtJurosComJuros_Vlp, "DtJurosComJuros_Vlp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' AddNew and GetInfoData check IsColumnNull before touching this value, since the column
    ''' can be null.
    ''' </summary>
    Public Overridable Property DataSegJuros_vlp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataSegJuros_vlp, "DataSegJuros_vlp"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataSegJuros_vlp, "DataSegJuros_vlp"), Value)
        End Set
    End Property

    Public Overridable Property PorcSegJuros_vlp As Double
        Get
            ' PorcSegJuros_vlp can be null, and GetInfoData checks for that before calling this
            ' getter.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcSegJuros_vlp, "PorcSegJuros_vlp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcSegJuros_vlp, "PorcSegJuros_vlp"), Value)
        End Set
    End Property

    Public Overridable Property CarenciaAtraso_vlp As Short
        Get
            ' Short for a SmallInt column.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CarenciaAtraso_vlp, "CarenciaAtraso_vlp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CarenciaAtraso_vlp, "CarenciaAtraso_vlp"), Value)
        End Set
    End Property

    Public Overridable Property CarenciaAtrasoCorrecao_vlp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CarenciaAtrasoCorrecao_vlp, "CarenciaAtrasoCorrecao_vlp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CarenciaAtrasoCorrecao_vlp, "CarenciaAtrasoCorrecao_vlp"), Value)
        End Set
    End Property

    Public Overridable Property CobrarJurosProRata_vlp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CobrarJurosProRata_vlp, "CobrarJurosProRata_vlp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CobrarJurosProRata_vlp, "CobrarJurosProRata_vlp"), Value)
        End Set
    End Property

    Public Overridable Property CobrarJurosProRataPrimeiroMes_vlp As Boolean
        Get
            ' Boolean for the Bit column.
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_vlp, "CobrarJurosProRataPrimeiroMes_vlp"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_vlp, "CobrarJurosProRataPrimeiroMes_vlp"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' String view of the column. A null column reads as String.Empty. Assigning String.Empty
    ''' or Nothing stores null, because VB's = compares Nothing as an empty string. Any other
    ''' text goes through the typed setter after conversion.
    ''' </summary>
    Public Overridable Property s_Empresa_vlp As String
        Get
            ' IsColumnNull comes before GetField, so a null column never reaches GetShortAsString.
            If MyBase.IsColumnNull(ColumnNames.Empresa_vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_vlp, "Empresa_vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Example: assigning "7" converts through SetShortAsString and stores 7 through the
            ' typed Empresa_vlp setter. A single space is not String.Empty, so it takes that
            ' conversion path instead of clearing the column.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_vlp)
            Else
                ' The typed property is used rather than SetShort, so an override of Empresa_vlp
                ' in a derived class also runs for string assignments.
                Me.Empresa_vlp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_Vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_Vlp, "Obra_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_Vlp)
            Else
                ' An empty string can never be stored in Obra_Vlp through this property,
                ' because that input takes the null branch above. The same holds for every
                ' string column with an s_ property.
                Me.Obra_Vlp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVen_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumVen_Vlp) Then
                Return String.Empty
            Else
                ' GetIntegerAsString produces the text form that s_ callers receive for a non-null
                ' value.
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVen_Vlp, "NumVen_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumVen_Vlp)
            Else
                ' The converted Integer goes through the Overridable NumVen_Vlp setter.
                Me.NumVen_Vlp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVhist_vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumVhist_vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVhist_vlp, "NumVhist_vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumVhist_vlp)
            Else
                Me.NumVhist_vlp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParam_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParam_Vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParam_Vlp, "NumParam_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumParam_Vlp)
            Else
                Me.NumParam_Vlp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_Vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tipo_Vlp, "Tipo_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_Vlp)
            Else
                Me.Tipo_Vlp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParc_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParc_Vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParc_Vlp, "NumParc_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumParc_Vlp)
            Else
                Me.NumParc_Vlp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Valor_Vlp) Then
                Return String.Empty
            Else
                ' GetDoubleAsString produces the text form of the stored double.
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_Vlp, "Valor_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Valor_Vlp)
            Else
                ' Converted by SetDoubleAsString, then stored through Valor_Vlp.
                Me.Valor_Vlp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Juros_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Juros_Vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Juros_Vlp, "Juros_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Juros_Vlp)
            Else
                Me.Juros_Vlp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Como_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Como_Vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Como_Vlp, "Como_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Como_Vlp)
            Else
                Me.Como_Vlp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IdxReaj_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IdxReaj_Vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.IdxReaj_Vlp, "IdxReaj_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.IdxReaj_Vlp)
            Else
                Me.IdxReaj_Vlp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Amort_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Amort_Vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Amort_Vlp, "Amort_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Amort_Vlp)
            Else
                Me.Amort_Vlp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BeginEnd_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.BeginEnd_Vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.BeginEnd_Vlp, "BeginEnd_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.BeginEnd_Vlp)
            Else
                Me.BeginEnd_Vlp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtParc_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtParc_Vlp) Then
                Return String.Empty
            Else
                ' Text form of the stored DateTime, produced by GetDateTimeAsString.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtParc_Vlp, "DtParc_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtParc_Vlp)
            Else
                ' SetDateTimeAsString turns the text into a DateTime before the typed setter runs.
                Me.DtParc_Vlp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtJuros_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtJuros_Vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtJuros_Vlp, "DtJuros_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtJuros_Vlp)
            Else
                Me.DtJuros_Vlp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtReaj_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtReaj_Vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtReaj_Vlp, "DtReaj_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtReaj_Vlp)
            Else
                Me.DtReaj_Vlp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtJurosComJuros_Vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtJurosComJuros_Vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.DtJurosComJuros_Vlp, "DtJurosComJuros_Vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtJurosComJuros_Vlp)
            Else
                Me.DtJurosComJuros_Vlp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataSegJuros_vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataSegJuros_vlp) Then
                Return String.Empty
            Else
                ' A null DataSegJuros_vlp reads as String.Empty here, while GetInfoData leaves the
                ' info field at its default for the same row.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataSegJuros_vlp, "DataSegJuros_vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataSegJuros_vlp)
            Else
                Me.DataSegJuros_vlp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcSegJuros_vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcSegJuros_vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcSegJuros_vlp, "PorcSegJuros_vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcSegJuros_vlp)
            Else
                Me.PorcSegJuros_vlp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CarenciaAtraso_vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CarenciaAtraso_vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CarenciaAtraso_vlp, "CarenciaAtraso_vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CarenciaAtraso_vlp)
            Else
                Me.CarenciaAtraso_vlp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CarenciaAtrasoCorrecao_vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CarenciaAtrasoCorrecao_vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CarenciaAtrasoCorrecao_vlp, "CarenciaAtrasoCorrecao_vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CarenciaAtrasoCorrecao_vlp)
            Else
                Me.CarenciaAtrasoCorrecao_vlp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CobrarJurosProRata_vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CobrarJurosProRata_vlp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CobrarJurosProRata_vlp, "CobrarJurosProRata_vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CobrarJurosProRata_vlp)
            Else
                Me.CobrarJurosProRata_vlp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CobrarJurosProRataPrimeiroMes_vlp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CobrarJurosProRataPrimeiroMes_vlp) Then
                Return String.Empty
            Else
                ' Text form of the Bit column, produced by GetBooleanAsString.
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_vlp, "CobrarJurosProRataPrimeiroMes_vlp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CobrarJurosProRataPrimeiroMes_vlp)
            Else
                ' Text is converted by SetBooleanAsString. Only String.Empty or Nothing clears
                ' the column.
                Me.CobrarJurosProRataPrimeiroMes_vlp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause per entity, created on first use. Its caches persist across queries
    ''' until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created lazily. The clause keeps this entity, so its conditions go to this entity's
            ' Query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' One AggregateClause per entity, created on first use. Its caches persist until
    ''' AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created lazily, and it registers on the same Query as the WHERE clause.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Stays Nothing until Joins is first read, so this class sets no joins on Query before then.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#End Region

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command on each call, holding only declarations. This method sets no parameter
        ' values and no connection.
        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim colunas As New StringBuilder()
        Dim valores As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Parameters are declared first, because the column and placeholder lists below are
        ' generated by walking them.
        CreateParameters(cmd)
        ' Columns and ? placeholders are produced in the same pass, so both follow the order
        ' of CreateParameters. ADO binds ? placeholders by position, so that order decides
        ' which value lands in which column.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            colunas.Append("[")
            ' Column names come from parameter names with every "@" removed; for example,
            ' "@Obra_Vlp" becomes "[Obra_Vlp],".
            colunas.Append(param.Name.Replace("@", ""))
            colunas.Append("],")
            ' One ? per parameter, appended in the same iteration as its column, so the two lists
            ' always have equal length.
            valores.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma of each list. With the QuerySource
        ' set in the constructor and the 23 parameters, the result is INSERT INTO
        ' [VendasLogParcHist] ([Empresa_vlp],...,[CobrarJurosProRataPrimeiroMes_vlp]) VALUES
        ' (?,...,?), with 23 placeholders. An empty parameter list would make Length - 1
        ' negative and throw. That cannot happen while CreateParameters appends columns.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The same 23 declarations in the same order as the INSERT, key columns included.
        CreateParameters(cmd)
        ' All 23 parameters, the key included, are handed to GetSQLUpdate, and the statement
        ' text comes back from the base class.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the five key columns are bound, so no other field of the row affects which row
        ' is deleted.
        cmd.Parameters.Append(Parameters.Empresa_vlp)
        ' Obra_Vlp goes second, as in LoadByPrimaryKey, while GetPrimaryKeyFields lists it last.
        cmd.Parameters.Append(Parameters.Obra_Vlp)
        cmd.Parameters.Append(Parameters.NumVen_Vlp)
        cmd.Parameters.Append(Parameters.NumVhist_vlp)
        cmd.Parameters.Append(Parameters.NumParam_Vlp)
        ' The declaration text built from these five parameters goes first and the DELETE is
        ' appended after it, the same layout as LoadByPrimaryKey.
        cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' GetWherePrimaryKey is the same helper LoadByPrimaryKey uses, so both statements find the
        ' row by the same key condition.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends all 23 columns, the five key columns first. This order sets the INSERT column
    ''' and placeholder order and is what GetSQLUpdate receives. A new column needs a Parameters
    ''' property, a line here, entries in ColumnNames, VendasLogParcHistColumnNames and
    ''' MyFields, and typed and s_ properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Key columns come first, in the order Empresa_vlp, Obra_Vlp, NumVen_Vlp, NumVhist_vlp,
        ' NumParam_Vlp, the same order GetDeleteCommand and LoadByPrimaryKey use.
        cmd.Parameters.Append(Parameters.Empresa_vlp)
        cmd.Parameters.Append(Parameters.Obra_Vlp)
        cmd.Parameters.Append(Parameters.NumVen_Vlp)
        cmd.Parameters.Append(Parameters.NumVhist_vlp)
        cmd.Parameters.Append(Parameters.NumParam_Vlp)
        ' Tipo_Vlp opens the non-key columns. Moving any line here reorders the INSERT column list
        ' and its placeholders together, since both are generated from this list.
        cmd.Parameters.Append(Parameters.Tipo_Vlp)
        cmd.Parameters.Append(Parameters.NumParc_Vlp)
        cmd.Parameters.Append(Parameters.Valor_Vlp)
        cmd.Parameters.Append(Parameters.Juros_Vlp)
        cmd.Parameters.Append(Parameters.Como_Vlp)
        cmd.Parameters.Append(Parameters.IdxReaj_Vlp)
        cmd.Parameters.Append(Parameters.Amort_Vlp)
        cmd.Parameters.Append(Parameters.BeginEnd_Vlp)
        cmd.Parameters.Append(Parameters.DtParc_Vlp)
        cmd.Parameters.Append(Parameters.DtJuros_Vlp)
        cmd.Parameters.Append(Parameters.DtReaj_Vlp)
        cmd.Parameters.Append(Parameters.DtJurosComJuros_Vlp)
        ' DataSegJuros_vlp and PorcSegJuros_vlp, the two columns AddNew may leave null, have their
        ' place in the list set here like any other column.
        cmd.Parameters.Append(Parameters.DataSegJuros_vlp)
        cmd.Parameters.Append(Parameters.PorcSegJuros_vlp)
        cmd.Parameters.Append(Parameters.CarenciaAtraso_vlp)
        cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_vlp)
        cmd.Parameters.Append(Parameters.CobrarJurosProRata_vlp)
        cmd.Parameters.Append(Parameters.CobrarJurosProRataPrimeiroMes_vlp)
    End Sub

    ''' <summary>
    ''' A new array is built on each call, so a caller that changes the returned array does not
    ''' affect later calls.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The key columns are listed as Empresa_vlp, NumParam_Vlp, NumVen_Vlp, NumVhist_vlp,
        ' Obra_Vlp. This is also the argument order of LoadByPrimaryKey and of the key
        ' overload of Delete. The parameter lists use a different order, so match by name, not
        ' position. Each name must equal its ColumnNames constant.
        Return New String() {"Empresa_vlp", "NumParam_Vlp", "NumVen_Vlp", "NumVhist_vlp", "Obra_Vlp"}
    End Function

    ''' <summary>
    ''' Positions the cursor by walking forward from the first row, so the cost grows with
    ''' Index. For example, Index 2 rewinds and moves twice, landing on the row at zero-based
    ''' position 2. Zero and negative values leave the cursor on the first row. Any value at or
    ''' above RowCount moves RowCount - 1 times and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With RowCount 3 and Index 7, the loop runs 2 times from the first row, so the cursor
        ' is clamped to position 2.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With RowCount 1 the upper bound is -1, so the loop does not run and the cursor stays
            ' on the first row after Rewind. RowCount 0 gives -2 and also no moves.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Negative indexes also take this branch and are treated as 0.
            MyBase.Rewind()
        Else
            ' For Index from 1 to RowCount - 1, exactly Index moves are made, so the cursor
            ' lands on the row at that zero-based position.
            MyBase.Rewind()
            ' Index 1 runs the loop once with i = 0, making one MoveNext from the first row and
            ' landing on the second row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created on first access and registered with Query.SetJoins exactly once.
    ''' Later accesses return the same proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' Only the first read creates and registers the proxy. The test keeps SetJoins from
            ' running a second time.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs before the proxy is returned, so even the first caller receives a
                ' proxy that has already been handed to the Query.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Metodo utilizado para fazer todas as validacoes de valores a serem inseridos ou 
    ''' Alterados na tabela
    ''' </summary>
    Private Sub ValidaDados(ByVal objVendasLogParcHistInfo As VendasLogParcHistInfo)
        Try
            ' The not-null checks are the only validation run before AddNew, Insert and Alter.
            ValidaDadosNotNull(objVendasLogParcHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Metodo utilizado para fazer todas as validacoes dos valores selecionados para excluir
    ''' a linha da tabela
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Empresa_vlp As Short, ByVal NumParam_Vlp As Integer, ByVal NumVen_Vlp As Integer, ByVal NumVhist_vlp As Integer, ByVal Obra_Vlp As String)
    End Sub

    ''' <summary>
    ''' Valida os  campos not null
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendasLogParcHistInfo As VendasLogParcHistInfo)
        ' Failing field names are collected instead of being thrown one by one, so a single
        ' exception reports every missing field. The list keeps its trailing comma. For
        ' example, missing Obra_Vlp and DtParc_Vlp give "Obra_Vlp,DtParc_Vlp,".
        Dim camposInvalidos As String = ""
        ' A Nothing info object fails on the first property read with a NullReferenceException,
        ' which reaches the caller unchanged.
        Try
            ' The four string fields are rejected only when they are Nothing. An empty string
            ' passes this check.
            If objVendasLogParcHistInfo.Obra_Vlp Is Nothing Then
                ' Names are appended in a fixed order, strings first and dates second, so the
                ' message lists missing fields in that order whatever the caller set.
                camposInvalidos &= "Obra_Vlp,"
            End If
            If objVendasLogParcHistInfo.Tipo_Vlp Is Nothing Then
                camposInvalidos &= "Tipo_Vlp,"
            End If
            If objVendasLogParcHistInfo.Como_Vlp Is Nothing Then
                camposInvalidos &= "Como_Vlp,"
            End If
            If objVendasLogParcHistInfo.IdxReaj_Vlp Is Nothing Then
                camposInvalidos &= "IdxReaj_Vlp,"
            End If
            ' The three date fields are value types and can never be Nothing, so an unset date
            ' is caught by comparing against the midnight-only date value instead of an Is
            ' Nothing test. DataSegJuros_vlp, which AddNew treats as nullable, is not checked.
            If objVendasLogParcHistInfo.DtParc_Vlp = CDate("#12:00:00 AM#") Then
                ' Each date is tested on its own. With all three unset, the list reads
                ' "DtParc_Vlp,DtJuros_Vlp,DtReaj_Vlp,".
                camposInvalidos &= "DtParc_Vlp,"
            End If
            If objVendasLogParcHistInfo.DtJuros_Vlp = CDate("#12:00:00 AM#") Then
                camposInvalidos &= "DtJuros_Vlp,"
            End If
            If objVendasLogParcHistInfo.DtReaj_Vlp = CDate("#12:00:00 AM#") Then
                camposInvalidos &= "DtReaj_Vlp,"
            End If
            ' Numeric, byte and boolean fields are not checked at all, so zero and False pass.
            If camposInvalidos <> "" Then
                ' The comma-separated list of field names is passed as the second argument of
                ' the exception.
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack
            ' trace. None of the Try/Catch blocks in this file add handling of their own.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Metodo utilizado para iniciar a inclusao de uma nova linha na tabela
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVendasLogParcHistInfo As VendasLogParcHistInfo)
        Try
            ' Validation runs before any search or AddNew, so a rejected info object leaves
            ' the cursor and the recordset untouched.
            ValidaDados(objVendasLogParcHistInfo)
            ' When rows are already loaded, the key of the info object is searched first.
            ' MyBase.AddNew is called only if the search ends at EOF. Otherwise no row is
            ' appended, and the assignments below write into the row the cursor was left on.
            ' Calling this twice with the same five key values therefore does not create a
            ' second in-memory row.
            If MyBase.RowCount <> 0 Then
                ' The search moves the cursor, and nothing here saves or restores the position.
                ' The Delete overload, by contrast, saves and restores it.
                MyBase.FindByPrimaryKey(objVendasLogParcHistInfo)
                ' DefaultView is cast to RecordsetClass to read EOF. A view of another type makes
                ' CType throw InvalidCastException.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so MyBase.AddNew is always
                ' called.
                MyBase.AddNew()
            End If
            ' All fields are copied, the key included. For a reused row the key assignments
            ' write back the values it was found by.
            Me.Empresa_vlp = objVendasLogParcHistInfo.Empresa_vlp
            ' ValidaDadosNotNull has already refused Nothing for Obra_Vlp, but an empty string
            ' passes and is written as it is.
            Me.Obra_Vlp = objVendasLogParcHistInfo.Obra_Vlp
            Me.NumVen_Vlp = objVendasLogParcHistInfo.NumVen_Vlp
            Me.NumVhist_vlp = objVendasLogParcHistInfo.NumVhist_vlp
            Me.NumParam_Vlp = objVendasLogParcHistInfo.NumParam_Vlp
            Me.Tipo_Vlp = objVendasLogParcHistInfo.Tipo_Vlp
            Me.NumParc_Vlp = objVendasLogParcHistInfo.NumParc_Vlp
            Me.Valor_Vlp = objVendasLogParcHistInfo.Valor_Vlp
            Me.Juros_Vlp = objVendasLogParcHistInfo.Juros_Vlp
            Me.Como_Vlp = objVendasLogParcHistInfo.Como_Vlp
            Me.IdxReaj_Vlp = objVendasLogParcHistInfo.IdxReaj_Vlp
            Me.Amort_Vlp = objVendasLogParcHistInfo.Amort_Vlp
            Me.BeginEnd_Vlp = objVendasLogParcHistInfo.BeginEnd_Vlp
            ' Validation has already refused the unset value for DtParc_Vlp, DtJuros_Vlp and
            ' DtReaj_Vlp, so these three arrive with dates the caller assigned.
            Me.DtParc_Vlp = objVendasLogParcHistInfo.DtParc_Vlp
            Me.DtJuros_Vlp = objVendasLogParcHistInfo.DtJuros_Vlp
            Me.DtReaj_Vlp = objVendasLogParcHistInfo.DtReaj_Vlp
            Me.DtJurosComJuros_Vlp = objVendasLogParcHistInfo.DtJurosComJuros_Vlp
            ' DataSegJuros_vlp and PorcSegJuros_vlp are the only columns copied with their
            ' null state: a null in the info object becomes a null column rather than a
            ' DateTime or Double default. Every other field is assigned directly, so a default
            ' value in the info object is written as a real value.
            If objVendasLogParcHistInfo.IsColumnNull(objVendasLogParcHistInfo.ColumnNames().DataSegJuros_vlp) Then
                ' The null test and SetColumnNull both use the name from the info object's
                ' ColumnNames(), so they refer to the same column string.
                MyBase.SetColumnNull(objVendasLogParcHistInfo.ColumnNames().DataSegJuros_vlp)
            Else
                Me.DataSegJuros_vlp = objVendasLogParcHistInfo.DataSegJuros_vlp
            End If
            If objVendasLogParcHistInfo.IsColumnNull(objVendasLogParcHistInfo.ColumnNames().PorcSegJuros_vlp) Then
                MyBase.SetColumnNull(objVendasLogParcHistInfo.ColumnNames().PorcSegJuros_vlp)
            Else
                Me.PorcSegJuros_vlp = objVendasLogParcHistInfo.PorcSegJuros_vlp
            End If
            ' From here on, fields are assigned directly again. A zero or False in the info object
            ' is written as that value, not as null.
            Me.CarenciaAtraso_vlp = objVendasLogParcHistInfo.CarenciaAtraso_vlp
            Me.CarenciaAtrasoCorrecao_vlp = objVendasLogParcHistInfo.CarenciaAtrasoCorrecao_vlp
            Me.CobrarJurosProRata_vlp = objVendasLogParcHistInfo.CobrarJurosProRata_vlp
            Me.CobrarJurosProRataPrimeiroMes_vlp = objVendasLogParcHistInfo.CobrarJurosProRataPrimeiroMes_vlp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Metodo utilizado para inserir uma nova linha na tabela
    ''' </summary>
    Public Overloads Sub Insert(ByVal objVendasLogParcHistInfo As VendasLogParcHistInfo)
        Try
            ' Validation throws before MyBase.Insert is reached, so an incomplete info object
            ' never gets to the base insert.
            ValidaDados(objVendasLogParcHistInfo)
            ' The whole info object goes to the base insert. This method copies no fields itself,
            ' unlike AddNew.
            MyBase.Insert(objVendasLogParcHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Metodo utilizado para alterar uma linha da tabela
    ''' </summary>
    Public Overloads Sub Alter(ByVal objVendasLogParcHistInfo As VendasLogParcHistInfo)
        Try
            ' Same order as Insert: a validation failure stops the call before MyBase.Alter.
            ValidaDados(objVendasLogParcHistInfo)
            ' Passed whole to the base. This method copies no fields and does not move the cursor
            ' itself.
            MyBase.Alter(objVendasLogParcHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Delete the appropriate table based on the Primary Key Values passed
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_vlp As Short, ByVal NumParam_Vlp As Integer, ByVal NumVen_Vlp As Integer, ByVal NumVhist_vlp As Integer, ByVal Obra_Vlp As String)
        Try
            ValidaDELETE(Empresa_vlp, NumParam_Vlp, NumVen_Vlp, NumVhist_vlp, Obra_Vlp)
            ' Only the five key fields are set on objInfo. All other fields keep the defaults
            ' of a new VendasLogParcHistInfo.
            Dim objInfo As New VendasLogParcHistInfo()
            ' The arguments arrive in GetPrimaryKeyFields order and are assigned to named fields,
            ' so their order no longer matters from here on.
            objInfo.Empresa_vlp = Empresa_vlp
            objInfo.Obra_Vlp = Obra_Vlp
            objInfo.NumVen_Vlp = NumVen_Vlp
            objInfo.NumVhist_vlp = NumVhist_vlp
            objInfo.NumParam_Vlp = NumParam_Vlp
            ' This goes through the info overload, so the loaded recordset is pruned the same
            ' way in both Delete forms.
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Delete the appropriate table based on the Primary Key Values passed
    ''' </summary>
    Public Overloads Sub Delete(ByVal objVendasLogParcHistInfo As VendasLogParcHistInfo)
        Try
            ValidaDELETE(objVendasLogParcHistInfo.Empresa_vlp, objVendasLogParcHistInfo.NumParam_Vlp, objVendasLogParcHistInfo.NumVen_Vlp, objVendasLogParcHistInfo.NumVhist_vlp, objVendasLogParcHistInfo.Obra_Vlp)
            ' The base delete comes first. The block below only removes the matching row from
            ' the loaded recordset so it agrees with that delete.
            MyBase.Delete(objVendasLogParcHistInfo)
            ' With nothing loaded there is no cached row to remove.
            If MyBase.RowCount <> 0 Then
                ' The position and filter are saved before searching because FindByPrimaryKey
                ' repositions the cursor. They are restored at the end, so the caller sees the
                ' recordset where it was, minus the removed row.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh info object that carries only the five key values.
                Dim objChave As New VendasLogParcHistInfo()
                ' Only the key is copied into objChave, so the other fields of the caller's object
                ' play no part in locating the cached row.
                objChave.Empresa_vlp = objVendasLogParcHistInfo.Empresa_vlp
                objChave.Obra_Vlp = objVendasLogParcHistInfo.Obra_Vlp
                objChave.NumVen_Vlp = objVendasLogParcHistInfo.NumVen_Vlp
                objChave.NumVhist_vlp = objVendasLogParcHistInfo.NumVhist_vlp
                objChave.NumParam_Vlp = objVendasLogParcHistInfo.NumParam_Vlp
                MyBase.FindByPrimaryKey(objChave)
                ' If the key is not among the loaded rows, nothing is removed locally and the
                ' deletion is still complete as far as this method is concerned.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' adAffectCurrent limits the removal to the row the search found, and the
                    ' same scope is passed to AcceptChanges.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restoring has to come after the removal. Doing it earlier would leave the
                ' cursor wherever the search put it.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método utilizado para retornar o valor de uma coleção da tabela em formato de View
    ''' </summary>
    Public Function GetInfoData() As VendasLogParcHistInfo
        ' A new info object is returned on every call, never Nothing, even when there is no
        ' row.
        Dim objInfo As New VendasLogParcHistInfo()
        ' The test fails when BOF or EOF is true, which ADO reports when there is no current
        ' row. In that case the returned object carries only defaults. Otherwise the fields
        ' are read from the row the cursor is on.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            ' Every assignment reads through an Overridable property, so an override in a derived
            ' class also shapes the values returned here.
            objInfo.Empresa_vlp = Me.Empresa_vlp
            objInfo.Obra_Vlp = Me.Obra_Vlp
            objInfo.NumVen_Vlp = Me.NumVen_Vlp
            objInfo.NumVhist_vlp = Me.NumVhist_vlp
            objInfo.NumParam_Vlp = Me.NumParam_Vlp
            objInfo.Tipo_Vlp = Me.Tipo_Vlp
            objInfo.NumParc_Vlp = Me.NumParc_Vlp
            objInfo.Valor_Vlp = Me.Valor_Vlp
            objInfo.Juros_Vlp = Me.Juros_Vlp
            objInfo.Como_Vlp = Me.Como_Vlp
            objInfo.IdxReaj_Vlp = Me.IdxReaj_Vlp
            objInfo.Amort_Vlp = Me.Amort_Vlp
            objInfo.BeginEnd_Vlp = Me.BeginEnd_Vlp
            objInfo.DtParc_Vlp = Me.DtParc_Vlp
            objInfo.DtJuros_Vlp = Me.DtJuros_Vlp
            objInfo.DtReaj_Vlp = Me.DtReaj_Vlp
            objInfo.DtJurosComJuros_Vlp = Me.DtJurosComJuros_Vlp
            ' When DataSegJuros_vlp or PorcSegJuros_vlp is null in the row, the matching field
            ' of objInfo is left at its default.
            If Not MyBase.IsColumnNull("DataSegJuros_vlp") Then
                ' The name is a literal string here, while AddNew takes it from ColumnNames().
                ' Both must equal the same column name.
                objInfo.DataSegJuros_vlp = Me.DataSegJuros_vlp
            End If
            If Not MyBase.IsColumnNull("PorcSegJuros_vlp") Then
                objInfo.PorcSegJuros_vlp = Me.PorcSegJuros_vlp
            End If
            ' The remaining fields are read without a null check.
            objInfo.CarenciaAtraso_vlp = Me.CarenciaAtraso_vlp
            objInfo.CarenciaAtrasoCorrecao_vlp = Me.CarenciaAtrasoCorrecao_vlp
            objInfo.CobrarJurosProRata_vlp = Me.CobrarJurosProRata_vlp
            objInfo.CobrarJurosProRataPrimeiroMes_vlp = Me.CobrarJurosProRataPrimeiroMes_vlp
        End If
        Return objInfo
    End Function

#Region "Fields"

    ''' <summary>
    ''' One Field slot per column, handed to GetField with the column name by the typed
    ''' properties. A new column needs a slot here as well.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Auto-implemented properties, each starting as Nothing. The class is private, so only the
        ''' typed properties of this entity reach these slots.
        ''' </summary>
        Public Property Empresa_vlp As UAUADODB.Field
        Public Property Obra_Vlp As UAUADODB.Field
        Public Property NumVen_Vlp As UAUADODB.Field
        Public Property NumVhist_vlp As UAUADODB.Field
        Public Property NumParam_Vlp As UAUADODB.Field
        Public Property Tipo_Vlp As UAUADODB.Field
        Public Property NumParc_Vlp As UAUADODB.Field
        Public Property Valor_Vlp As UAUADODB.Field
        Public Property Juros_Vlp As UAUADODB.Field
        Public Property Como_Vlp As UAUADODB.Field
        Public Property IdxReaj_Vlp As UAUADODB.Field
        Public Property Amort_Vlp As UAUADODB.Field
        Public Property BeginEnd_Vlp As UAUADODB.Field
        Public Property DtParc_Vlp As UAUADODB.Field
        Public Property DtJuros_Vlp As UAUADODB.Field
        Public Property DtReaj_Vlp As UAUADODB.Field
        Public Property DtJurosComJuros_Vlp As UAUADODB.Field
        ''' <summary>
        ''' DataSegJuros_vlp has a slot like every other column. Its nullable handling lives in
        ''' AddNew and GetInfoData, not here.
        ''' </summary>
        Public Property DataSegJuros_vlp As UAUADODB.Field
        Public Property PorcSegJuros_vlp As UAUADODB.Field
        Public Property CarenciaAtraso_vlp As UAUADODB.Field
        Public Property CarenciaAtrasoCorrecao_vlp As UAUADODB.Field
        Public Property CobrarJurosProRata_vlp As UAUADODB.Field
        Public Property CobrarJurosProRataPrimeiroMes_vlp As UAUADODB.Field
    End Class

#End Region

End Class
