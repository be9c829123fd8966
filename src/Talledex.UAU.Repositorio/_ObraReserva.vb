''' <summary>
''' Base entity for the ObraReserva table, keyed by Empresa_obrv plus Obra_obrv.
''' </summary>
Public MustInherit Class _ObraReserva
    Inherits SqlClientEntity

    ''' <summary>
    ''' Per-instance set of field slots, one per column. Every typed getter and setter passes the
    ''' matching slot to the base GetField together with the column name. The plain and the s_
    ''' property of a column use the same slot and name, so both address the same column.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until Where is first read. An entity that never filters never creates a
    ''' WhereClause.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' The table name set here is used by LoadAll, LoadByPrimaryKey, the insert and delete
        ' command text, and every where parameter that WhereClause registers. It must be in place
        ' before any of these run, so the constructor sets it.
        Me.QuerySource = "ObraReserva"
    End Sub

    ''' <summary>
    ''' Only delegates to the base row creation. The overload that takes an ObraReservaInfo calls
    ''' the same base method first and then copies the column values in.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Per-entity filter builder. Each column property returns one equality WhereParameter. The
    ''' parameter is created and registered on the entity's query the first time the property is
    ''' read, and then reused, so reading the same column twice adds one condition, not two.
    ''' WhereClauseReset drops both the cached parameters and the ones registered on the query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Uncached counterpart of the WhereClause properties. Every read builds a new equality
        ''' WhereParameter and registers it on the owning entity's query, so reading the same
        ''' property twice adds two conditions. The cached WhereClause properties call into this
        ''' class once per column between resets.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning clause so each property can reach its entity's Query and
            ''' QuerySource. The clause must not be Nothing, because every property dereferences it.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_obrv() As WhereParameter
                Get
                    ' Pairs the column name with a freshly created ADO parameter from Parameters
                    ' and uses the Equal operand. The SQL type comes from Parameters.Empresa_obrv,
                    ' so it is SmallInt here.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_obrv, Parameters.Empresa_obrv, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so just reading the property changes
                    ' the query. The same object is then returned, so the caller works on the
                    ' instance the query now holds.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_obrv() As WhereParameter
                Get
                    ' Same pattern for the second key column. Parameters.Obra_obrv supplies a
                    ' VarChar parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_obrv, Parameters.Obra_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PeriodoReserva_obrv() As WhereParameter
                Get
                    ' The Int type of Parameters.PeriodoReserva_obrv decides how the comparison
                    ' value is typed.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PeriodoReserva_obrv, Parameters.PeriodoReserva_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FilaDeReserva_obrv() As WhereParameter
                Get
                    ' Boolean column, filtered through a Bit parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FilaDeReserva_obrv, Parameters.FilaDeReserva_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumReservaConsec_obrv() As WhereParameter
                Get
                    ' TinyInt parameter, matching the Byte property NumReservaConsec_obrv.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReservaConsec_obrv, Parameters.NumReservaConsec_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TempoNovaReserva_obrv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TempoNovaReserva_obrv, Parameters.TempoNovaReserva_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcMaxDescProposta_obrv() As WhereParameter
                Get
                    ' Float parameter. The three other Porc filters below follow the same pattern
                    ' with Float.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcMaxDescProposta_obrv, Parameters.PorcMaxDescProposta_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcOportunidade_obrv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcOportunidade_obrv, Parameters.PorcOportunidade_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcEntrega_obrv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcEntrega_obrv, Parameters.PorcEntrega_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcMaxDifVPL_obrv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcMaxDifVPL_obrv, Parameters.PorcMaxDifVPL_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MultiReserva_obrv() As WhereParameter
                Get
                    ' TinyInt, like the other Byte-backed columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MultiReserva_obrv, Parameters.MultiReserva_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMaxReservaAtiva_obrv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMaxReservaAtiva_obrv, Parameters.NumMaxReservaAtiva_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAPEntradaReceb_obrv() As WhereParameter
                Get
                    ' The six string columns from here on all filter through VarChar parameters of
                    ' size 0 and differ only in the column name.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CAPEntradaReceb_obrv, Parameters.CAPEntradaReceb_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCategFinanEntReceb_obrv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCategFinanEntReceb_obrv, Parameters.CodCategFinanEntReceb_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodHistPadraoEntReceb_obrv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodHistPadraoEntReceb_obrv, Parameters.CodHistPadraoEntReceb_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAPSaidaReceb_obrv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CAPSaidaReceb_obrv, Parameters.CAPSaidaReceb_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCategFinanSaiReceb_obrv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCategFinanSaiReceb_obrv, Parameters.CodCategFinanSaiReceb_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodHistPadraoSaiReceb_obrv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodHistPadraoSaiReceb_obrv, Parameters.CodHistPadraoSaiReceb_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference set once in the constructor. It reads the outer clause's private
            ''' _entity, which a nested class is allowed to do.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read asks TearOff for a new registered parameter and caches it. Later reads
        ''' return the cached object and leave the query alone. Example: reading Where.Empresa_obrv
        ''' three times registers one condition, while reading Where.TearOff.Empresa_obrv three
        ''' times registers three.
        ''' </summary>
        Public ReadOnly Property Empresa_obrv() As WhereParameter
            Get
                If _Empresa_obrv_W Is Nothing Then
                    _Empresa_obrv_W = TearOff.Empresa_obrv
                End If
                Return _Empresa_obrv_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern as Empresa_obrv. Reading both properties gives a filter on the two key
        ''' columns, each condition added once.
        ''' </summary>
        Public ReadOnly Property Obra_obrv() As WhereParameter
            Get
                If _Obra_obrv_W Is Nothing Then
                    _Obra_obrv_W = TearOff.Obra_obrv
                End If
                Return _Obra_obrv_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Int filter; it is re-registered only after WhereClauseReset sets its slot back to
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property PeriodoReserva_obrv() As WhereParameter
            Get
                If _PeriodoReserva_obrv_W Is Nothing Then
                    _PeriodoReserva_obrv_W = TearOff.PeriodoReserva_obrv
                End If
                Return _PeriodoReserva_obrv_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Bit filter, following the same first-read registration rule.
        ''' </summary>
        Public ReadOnly Property FilaDeReserva_obrv() As WhereParameter
            Get
                If _FilaDeReserva_obrv_W Is Nothing Then
                    _FilaDeReserva_obrv_W = TearOff.FilaDeReserva_obrv
                End If
                Return _FilaDeReserva_obrv_W
            End Get
        End Property

        Public ReadOnly Property NumReservaConsec_obrv() As WhereParameter
            Get
                If _NumReservaConsec_obrv_W Is Nothing Then
                    _NumReservaConsec_obrv_W = TearOff.NumReservaConsec_obrv
                End If
                Return _NumReservaConsec_obrv_W
            End Get
        End Property

        Public ReadOnly Property TempoNovaReserva_obrv() As WhereParameter
            Get
                If _TempoNovaReserva_obrv_W Is Nothing Then
                    _TempoNovaReserva_obrv_W = TearOff.TempoNovaReserva_obrv
                End If
                Return _TempoNovaReserva_obrv_W
            End Get
        End Property

        ''' <summary>
        ''' The four Double-backed Porc columns each get their own cache slot, so filtering on one
        ''' does not register the others.
        ''' </summary>
        Public ReadOnly Property PorcMaxDescProposta_obrv() As WhereParameter
            Get
                If _PorcMaxDescProposta_obrv_W Is Nothing Then
                    _PorcMaxDescProposta_obrv_W = TearOff.PorcMaxDescProposta_obrv
                End If
                Return _PorcMaxDescProposta_obrv_W
            End Get
        End Property

        Public ReadOnly Property PorcOportunidade_obrv() As WhereParameter
            Get
                If _PorcOportunidade_obrv_W Is Nothing Then
                    _PorcOportunidade_obrv_W = TearOff.PorcOportunidade_obrv
                End If
                Return _PorcOportunidade_obrv_W
            End Get
        End Property

        Public ReadOnly Property PorcEntrega_obrv() As WhereParameter
            Get
                If _PorcEntrega_obrv_W Is Nothing Then
                    _PorcEntrega_obrv_W = TearOff.PorcEntrega_obrv
                End If
                Return _PorcEntrega_obrv_W
            End Get
        End Property

        Public ReadOnly Property PorcMaxDifVPL_obrv() As WhereParameter
            Get
                If _PorcMaxDifVPL_obrv_W Is Nothing Then
                    _PorcMaxDifVPL_obrv_W = TearOff.PorcMaxDifVPL_obrv
                End If
                Return _PorcMaxDifVPL_obrv_W
            End Get
        End Property

        Public ReadOnly Property MultiReserva_obrv() As WhereParameter
            Get
                If _MultiReserva_obrv_W Is Nothing Then
                    _MultiReserva_obrv_W = TearOff.MultiReserva_obrv
                End If
                Return _MultiReserva_obrv_W
            End Get
        End Property

        Public ReadOnly Property NumMaxReservaAtiva_obrv() As WhereParameter
            Get
                If _NumMaxReservaAtiva_obrv_W Is Nothing Then
                    _NumMaxReservaAtiva_obrv_W = TearOff.NumMaxReservaAtiva_obrv
                End If
                Return _NumMaxReservaAtiva_obrv_W
            End Get
        End Property

        ''' <summary>
        ''' String filters are cached like the numeric ones. Only the column name and slot differ.
        ''' </summary>
        Public ReadOnly Property CAPEntradaReceb_obrv() As WhereParameter
            Get
                If _CAPEntradaReceb_obrv_W Is Nothing Then
                    _CAPEntradaReceb_obrv_W = TearOff.CAPEntradaReceb_obrv
                End If
                Return _CAPEntradaReceb_obrv_W
            End Get
        End Property

        Public ReadOnly Property CodCategFinanEntReceb_obrv() As WhereParameter
            Get
                If _CodCategFinanEntReceb_obrv_W Is Nothing Then
                    _CodCategFinanEntReceb_obrv_W = TearOff.CodCategFinanEntReceb_obrv
                End If
                Return _CodCategFinanEntReceb_obrv_W
            End Get
        End Property

        Public ReadOnly Property CodHistPadraoEntReceb_obrv() As WhereParameter
            Get
                If _CodHistPadraoEntReceb_obrv_W Is Nothing Then
                    _CodHistPadraoEntReceb_obrv_W = TearOff.CodHistPadraoEntReceb_obrv
                End If
                Return _CodHistPadraoEntReceb_obrv_W
            End Get
        End Property

        Public ReadOnly Property CAPSaidaReceb_obrv() As WhereParameter
            Get
                If _CAPSaidaReceb_obrv_W Is Nothing Then
                    _CAPSaidaReceb_obrv_W = TearOff.CAPSaidaReceb_obrv
                End If
                Return _CAPSaidaReceb_obrv_W
            End Get
        End Property

        Public ReadOnly Property CodCategFinanSaiReceb_obrv() As WhereParameter
            Get
                If _CodCategFinanSaiReceb_obrv_W Is Nothing Then
                    _CodCategFinanSaiReceb_obrv_W = TearOff.CodCategFinanSaiReceb_obrv
                End If
                Return _CodCategFinanSaiReceb_obrv_W
            End Get
        End Property

        Public ReadOnly Property CodHistPadraoSaiReceb_obrv() As WhereParameter
            Get
                If _CodHistPadraoSaiReceb_obrv_W Is Nothing Then
                    _CodHistPadraoSaiReceb_obrv_W = TearOff.CodHistPadraoSaiReceb_obrv
                End If
                Return _CodHistPadraoSaiReceb_obrv_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots. Each stays Nothing until its property is first read, and becomes Nothing
        ''' again after WhereClauseReset. A non-Nothing slot means its parameter is already
        ''' registered on the query.
        ''' </summary>
        Private _Empresa_obrv_W As WhereParameter = Nothing
        Private _Obra_obrv_W As WhereParameter = Nothing
        Private _PeriodoReserva_obrv_W As WhereParameter = Nothing
        Private _FilaDeReserva_obrv_W As WhereParameter = Nothing
        Private _NumReservaConsec_obrv_W As WhereParameter = Nothing
        Private _TempoNovaReserva_obrv_W As WhereParameter = Nothing
        Private _PorcMaxDescProposta_obrv_W As WhereParameter = Nothing
        Private _PorcOportunidade_obrv_W As WhereParameter = Nothing
        Private _PorcEntrega_obrv_W As WhereParameter = Nothing
        Private _PorcMaxDifVPL_obrv_W As WhereParameter = Nothing
        Private _MultiReserva_obrv_W As WhereParameter = Nothing
        Private _NumMaxReservaAtiva_obrv_W As WhereParameter = Nothing
        Private _CAPEntradaReceb_obrv_W As WhereParameter = Nothing
        Private _CodCategFinanEntReceb_obrv_W As WhereParameter = Nothing
        Private _CodHistPadraoEntReceb_obrv_W As WhereParameter = Nothing
        Private _CAPSaidaReceb_obrv_W As WhereParameter = Nothing
        Private _CodCategFinanSaiReceb_obrv_W As WhereParameter = Nothing
        Private _CodHistPadraoSaiReceb_obrv_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cache slot, then flushes the query's where parameters. Both halves are
        ''' needed. Flushing alone would leave cached parameters that later reads return without
        ''' registering again, so those filters would drop out of the query. Clearing alone would
        ''' leave the old conditions in the query while the next reads add new ones beside them.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Empresa_obrv_W = Nothing
            _Obra_obrv_W = Nothing
            _PeriodoReserva_obrv_W = Nothing
            _FilaDeReserva_obrv_W = Nothing
            _NumReservaConsec_obrv_W = Nothing
            _TempoNovaReserva_obrv_W = Nothing
            _PorcMaxDescProposta_obrv_W = Nothing
            _PorcOportunidade_obrv_W = Nothing
            _PorcEntrega_obrv_W = Nothing
            _PorcMaxDifVPL_obrv_W = Nothing
            _MultiReserva_obrv_W = Nothing
            _NumMaxReservaAtiva_obrv_W = Nothing
            _CAPEntradaReceb_obrv_W = Nothing
            _CodCategFinanEntReceb_obrv_W = Nothing
            _CodHistPadraoEntReceb_obrv_W = Nothing
            _CAPSaidaReceb_obrv_W = Nothing
            _CodCategFinanSaiReceb_obrv_W = Nothing
            _CodHistPadraoSaiReceb_obrv_W = Nothing
            ' Runs after the slots are cleared. From here on, the next read of any column property
            ' registers a fresh parameter.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity whose Query receives the registrations. It must not be Nothing, because the
        ''' TearOff properties and WhereClauseReset dereference it.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused, so the cached properties and any direct callers
        ''' share one tear-off bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
        Private _entity As BusinessEntity
    End Class
#End Region

    ''' <summary>
    ''' Selects every row and column of the table. The statement text has no WHERE, and the result
    ''' is whatever the base LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_obrv As Short, ByVal Obra_obrv As String) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        ' Keys are freshly created parameter objects from Parameters. The values are the method
        ' arguments.
        parameters.Add(_ObraReserva.Parameters.Empresa_obrv, Empresa_obrv)
        parameters.Add(_ObraReserva.Parameters.Obra_obrv, Obra_obrv)
        ' The helper's text is placed first and the SELECT is appended after it, so whatever the
        ' helper declares comes before the WHERE built by GetWherePrimaryKey.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The table name is wrapped in brackets, so the statement still parses if QuerySource
        ' contains spaces or reserved words.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    ''' <summary>
    ''' Holds the COM-facing mirror of ColumnNames, created on the first call to ColumnNamesCOM and
    ''' reused afterwards.
    ''' </summary>
    Private _columnNamesCOM As ObraReservaColumnNames = Nothing
    ''' <summary>
    ''' ColumnNames is marked ComVisible(False) and holds Const fields. COM callers therefore read
    ''' column names through this ComClass instance instead.
    ''' </summary>
    Public Function ColumnNamesCOM() As ObraReservaColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New ObraReservaColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Typed access to the first key column through the base GetShort and SetShort, applied to what
    ''' GetField returns for this slot and name. For typed access, null handling is left to the
    ''' base. The s_ form tests for null explicitly.
    ''' </summary>
    Public Overridable Property Empresa_obrv As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Empresa_obrv, ColumnNames.Empresa_obrv))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Empresa_obrv, ColumnNames.Empresa_obrv), Value)
        End Set
    End Property

    ''' <summary>
    ''' Second key column, a string. Together with Empresa_obrv it identifies the row for
    ''' LoadByPrimaryKey and for the delete command.
    ''' </summary>
    Public Overridable Property Obra_obrv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Obra_obrv, ColumnNames.Obra_obrv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Obra_obrv, ColumnNames.Obra_obrv), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int column exposed as Integer, matching the Int parameter in Parameters.
    ''' </summary>
    Public Overridable Property PeriodoReserva_obrv As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._PeriodoReserva_obrv, ColumnNames.PeriodoReserva_obrv))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._PeriodoReserva_obrv, ColumnNames.PeriodoReserva_obrv), Value)
        End Set
    End Property

    ''' <summary>
    ''' Bit column exposed as Boolean. Use s_FilaDeReserva_obrv when the column may be null.
    ''' </summary>
    Public Overridable Property FilaDeReserva_obrv As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields._FilaDeReserva_obrv, ColumnNames.FilaDeReserva_obrv))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields._FilaDeReserva_obrv, ColumnNames.FilaDeReserva_obrv), Value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt column exposed as Byte, so only 0 to 255 can be set through this property.
    ''' </summary>
    Public Overridable Property NumReservaConsec_obrv As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._NumReservaConsec_obrv, ColumnNames.NumReservaConsec_obrv))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._NumReservaConsec_obrv, ColumnNames.NumReservaConsec_obrv), Value)
        End Set
    End Property

    ''' <summary>
    ''' SmallInt column exposed as Short, range -32768 to 32767.
    ''' </summary>
    Public Overridable Property TempoNovaReserva_obrv As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._TempoNovaReserva_obrv, ColumnNames.TempoNovaReserva_obrv))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._TempoNovaReserva_obrv, ColumnNames.TempoNovaReserva_obrv), Value)
        End Set
    End Property

    ''' <summary>
    ''' Float column exposed as Double. The other three Porc properties below use the same
    ''' GetDouble/SetDouble pair.
    ''' </summary>
    Public Overridable Property PorcMaxDescProposta_obrv As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._PorcMaxDescProposta_obrv, ColumnNames.PorcMaxDescProposta_obrv))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._PorcMaxDescProposta_obrv, ColumnNames.PorcMaxDescProposta_obrv), Value)
        End Set
    End Property

    Public Overridable Property PorcOportunidade_obrv As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._PorcOportunidade_obrv, ColumnNames.PorcOportunidade_obrv))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._PorcOportunidade_obrv, ColumnNames.PorcOportunidade_obrv), Value)
        End Set
    End Property

    Public Overridable Property PorcEntrega_obrv As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._PorcEntrega_obrv, ColumnNames.PorcEntrega_obrv))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._PorcEntrega_obrv, ColumnNames.PorcEntrega_obrv), Value)
        End Set
    End Property

    Public Overridable Property PorcMaxDifVPL_obrv As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._PorcMaxDifVPL_obrv, ColumnNames.PorcMaxDifVPL_obrv))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._PorcMaxDifVPL_obrv, ColumnNames.PorcMaxDifVPL_obrv), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed like NumReservaConsec_obrv, sent as TinyInt.
    ''' </summary>
    Public Overridable Property MultiReserva_obrv As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._MultiReserva_obrv, ColumnNames.MultiReserva_obrv))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._MultiReserva_obrv, ColumnNames.MultiReserva_obrv), Value)
        End Set
    End Property

    ''' <summary>
    ''' Also Byte-backed, so the same 0 to 255 range applies.
    ''' </summary>
    Public Overridable Property NumMaxReservaAtiva_obrv As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._NumMaxReservaAtiva_obrv, ColumnNames.NumMaxReservaAtiva_obrv))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._NumMaxReservaAtiva_obrv, ColumnNames.NumMaxReservaAtiva_obrv), Value)
        End Set
    End Property

    ''' <summary>
    ''' VarChar column as String. The six string properties from here on differ only in the column
    ''' they address.
    ''' </summary>
    Public Overridable Property CAPEntradaReceb_obrv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._CAPEntradaReceb_obrv, ColumnNames.CAPEntradaReceb_obrv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._CAPEntradaReceb_obrv, ColumnNames.CAPEntradaReceb_obrv), Value)
        End Set
    End Property

    Public Overridable Property CodCategFinanEntReceb_obrv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._CodCategFinanEntReceb_obrv, ColumnNames.CodCategFinanEntReceb_obrv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._CodCategFinanEntReceb_obrv, ColumnNames.CodCategFinanEntReceb_obrv), Value)
        End Set
    End Property

    Public Overridable Property CodHistPadraoEntReceb_obrv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._CodHistPadraoEntReceb_obrv, ColumnNames.CodHistPadraoEntReceb_obrv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._CodHistPadraoEntReceb_obrv, ColumnNames.CodHistPadraoEntReceb_obrv), Value)
        End Set
    End Property

    Public Overridable Property CAPSaidaReceb_obrv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._CAPSaidaReceb_obrv, ColumnNames.CAPSaidaReceb_obrv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._CAPSaidaReceb_obrv, ColumnNames.CAPSaidaReceb_obrv), Value)
        End Set
    End Property

    Public Overridable Property CodCategFinanSaiReceb_obrv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._CodCategFinanSaiReceb_obrv, ColumnNames.CodCategFinanSaiReceb_obrv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._CodCategFinanSaiReceb_obrv, ColumnNames.CodCategFinanSaiReceb_obrv), Value)
        End Set
    End Property

    Public Overridable Property CodHistPadraoSaiReceb_obrv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._CodHistPadraoSaiReceb_obrv, ColumnNames.CodHistPadraoSaiReceb_obrv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._CodHistPadraoSaiReceb_obrv, ColumnNames.CodHistPadraoSaiReceb_obrv), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column with explicit null handling. The getter returns String.Empty for a
    ''' null column and otherwise lets the base turn the short into text. The setter nulls the
    ''' column on String.Empty; any other text is converted by SetShortAsString and stored through
    ''' the Overridable Empresa_obrv property, so an override of that property also sees string
    ''' writes. Example: setting "7" stores 7 and reads back "7", while setting "" stores null and
    ''' reads back "".
    ''' </summary>
    Public Overridable Property s_Empresa_obrv As String
        Get
            ' Checked before GetField is reached, so a null column never goes through the typed
            ' conversion.
            If MyBase.IsColumnNull(ColumnNames.Empresa_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Empresa_obrv, ColumnNames.Empresa_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column instead of reaching the conversion.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_obrv)
            Else
                ' How text that is not a valid short is handled is decided by SetShortAsString.
                Me.Empresa_obrv = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' In this s_ form, empty text always becomes a database null. The typed Obra_obrv property
    ''' passes its string to SetString instead.
    ''' </summary>
    Public Overridable Property s_Obra_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Obra_obrv, ColumnNames.Obra_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_obrv)
            Else
                Me.Obra_obrv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer text round trip: "150" stores 150, and a null column reads back as "".
    ''' </summary>
    Public Overridable Property s_PeriodoReserva_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PeriodoReserva_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._PeriodoReserva_obrv, ColumnNames.PeriodoReserva_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PeriodoReserva_obrv)
            Else
                Me.PeriodoReserva_obrv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Which spellings count as true or false is decided by SetBooleanAsString and
    ''' GetBooleanAsString. An empty string still means null, never False.
    ''' </summary>
    Public Overridable Property s_FilaDeReserva_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.FilaDeReserva_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields._FilaDeReserva_obrv, ColumnNames.FilaDeReserva_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.FilaDeReserva_obrv)
            Else
                Me.FilaDeReserva_obrv = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value ends up in the Byte property, so no text can place a value outside 0 to 255 in the
    ''' column this way.
    ''' </summary>
    Public Overridable Property s_NumReservaConsec_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumReservaConsec_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._NumReservaConsec_obrv, ColumnNames.NumReservaConsec_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumReservaConsec_obrv)
            Else
                Me.NumReservaConsec_obrv = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null rule as s_Empresa_obrv, applied to the SmallInt TempoNovaReserva_obrv.
    ''' </summary>
    Public Overridable Property s_TempoNovaReserva_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TempoNovaReserva_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._TempoNovaReserva_obrv, ColumnNames.TempoNovaReserva_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TempoNovaReserva_obrv)
            Else
                Me.TempoNovaReserva_obrv = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Number formatting and parsing, such as the decimal separator, are handled by
    ''' GetDoubleAsString and SetDoubleAsString, not here.
    ''' </summary>
    Public Overridable Property s_PorcMaxDescProposta_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcMaxDescProposta_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._PorcMaxDescProposta_obrv, ColumnNames.PorcMaxDescProposta_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcMaxDescProposta_obrv)
            Else
                Me.PorcMaxDescProposta_obrv = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Double text round trip as s_PorcMaxDescProposta_obrv.
    ''' </summary>
    Public Overridable Property s_PorcOportunidade_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcOportunidade_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._PorcOportunidade_obrv, ColumnNames.PorcOportunidade_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcOportunidade_obrv)
            Else
                Me.PorcOportunidade_obrv = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcEntrega_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcEntrega_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._PorcEntrega_obrv, ColumnNames.PorcEntrega_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcEntrega_obrv)
            Else
                Me.PorcEntrega_obrv = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcMaxDifVPL_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcMaxDifVPL_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._PorcMaxDifVPL_obrv, ColumnNames.PorcMaxDifVPL_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcMaxDifVPL_obrv)
            Else
                Me.PorcMaxDifVPL_obrv = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte text form, limited to 0 to 255 like s_NumReservaConsec_obrv.
    ''' </summary>
    Public Overridable Property s_MultiReserva_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.MultiReserva_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._MultiReserva_obrv, ColumnNames.MultiReserva_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.MultiReserva_obrv)
            Else
                Me.MultiReserva_obrv = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Byte text form, for NumMaxReservaAtiva_obrv.
    ''' </summary>
    Public Overridable Property s_NumMaxReservaAtiva_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumMaxReservaAtiva_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._NumMaxReservaAtiva_obrv, ColumnNames.NumMaxReservaAtiva_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumMaxReservaAtiva_obrv)
            Else
                Me.NumMaxReservaAtiva_obrv = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String columns round-trip through GetStringAsString and SetStringAsString. As with
    ''' s_Obra_obrv, "" becomes null.
    ''' </summary>
    Public Overridable Property s_CAPEntradaReceb_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CAPEntradaReceb_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._CAPEntradaReceb_obrv, ColumnNames.CAPEntradaReceb_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CAPEntradaReceb_obrv)
            Else
                Me.CAPEntradaReceb_obrv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodCategFinanEntReceb_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodCategFinanEntReceb_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._CodCategFinanEntReceb_obrv, ColumnNames.CodCategFinanEntReceb_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodCategFinanEntReceb_obrv)
            Else
                Me.CodCategFinanEntReceb_obrv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodHistPadraoEntReceb_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodHistPadraoEntReceb_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._CodHistPadraoEntReceb_obrv, ColumnNames.CodHistPadraoEntReceb_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodHistPadraoEntReceb_obrv)
            Else
                Me.CodHistPadraoEntReceb_obrv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CAPSaidaReceb_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CAPSaidaReceb_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._CAPSaidaReceb_obrv, ColumnNames.CAPSaidaReceb_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CAPSaidaReceb_obrv)
            Else
                Me.CAPSaidaReceb_obrv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string and null handling as the other *Receb_obrv text properties.
    ''' </summary>
    Public Overridable Property s_CodCategFinanSaiReceb_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodCategFinanSaiReceb_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._CodCategFinanSaiReceb_obrv, ColumnNames.CodCategFinanSaiReceb_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodCategFinanSaiReceb_obrv)
            Else
                Me.CodCategFinanSaiReceb_obrv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodHistPadraoSaiReceb_obrv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodHistPadraoSaiReceb_obrv) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._CodHistPadraoSaiReceb_obrv, ColumnNames.CodHistPadraoSaiReceb_obrv))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodHistPadraoSaiReceb_obrv)
            Else
                Me.CodHistPadraoSaiReceb_obrv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Creates one WhereClause bound to this entity on first read and keeps it. Cached where
    ''' parameters therefore survive between reads of Where until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Factory for ADO parameters, one per column, each named "@" plus the column name. Every
    ''' property call builds a new parameter object, so two commands never share one. The names
    ''' matter: GetInsertCommand removes "@" to build its column list, so each parameter name must
    ''' equal its column name.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_obrv As UAUADODB.Parameter
            Get
                ' SmallInt with size 0. Every column is created with size 0, including the VarChar
                ' ones.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_obrv", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_obrv As UAUADODB.Parameter
            Get
                ' VarChar key parameter. It is used by LoadByPrimaryKey, the delete command, the
                ' full parameter list and the Obra_obrv where filter.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_obrv", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PeriodoReserva_obrv As UAUADODB.Parameter
            Get
                ' Int, matching the Integer property PeriodoReserva_obrv.
                Return UAUADODBUtil.CriaADODBAParameter("@PeriodoReserva_obrv", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property FilaDeReserva_obrv As UAUADODB.Parameter
            Get
                ' Bit, matching the Boolean property.
                Return UAUADODBUtil.CriaADODBAParameter("@FilaDeReserva_obrv", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumReservaConsec_obrv As UAUADODB.Parameter
            Get
                ' TinyInt, matching the Byte property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumReservaConsec_obrv", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TempoNovaReserva_obrv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TempoNovaReserva_obrv", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcMaxDescProposta_obrv As UAUADODB.Parameter
            Get
                ' Float, matching the Double property. The next three parameters are Float as
                ' well.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcMaxDescProposta_obrv", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcOportunidade_obrv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcOportunidade_obrv", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcEntrega_obrv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcEntrega_obrv", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcMaxDifVPL_obrv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcMaxDifVPL_obrv", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MultiReserva_obrv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MultiReserva_obrv", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMaxReservaAtiva_obrv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMaxReservaAtiva_obrv", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CAPEntradaReceb_obrv As UAUADODB.Parameter
            Get
                ' VarChar. All the *Receb_obrv parameters below use the same type and size.
                Return UAUADODBUtil.CriaADODBAParameter("@CAPEntradaReceb_obrv", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCategFinanEntReceb_obrv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCategFinanEntReceb_obrv", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodHistPadraoEntReceb_obrv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodHistPadraoEntReceb_obrv", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CAPSaidaReceb_obrv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CAPSaidaReceb_obrv", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCategFinanSaiReceb_obrv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCategFinanSaiReceb_obrv", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodHistPadraoSaiReceb_obrv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodHistPadraoSaiReceb_obrv", SqlDbType.VarChar, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-exposed copy of the column list. Each instance property returns the matching ColumnNames
    ''' constant, so the two lists must be kept in step when a column is added or renamed.
    ''' </summary>
    <ComClass()> _
    Public Class ObraReservaColumnNames

        Public ReadOnly Property Empresa_obrv As String
            Get
                ' Returns the constant itself, so this property and ColumnNames.Empresa_obrv
                ' always give the same text.
                Return ColumnNames.Empresa_obrv
            End Get
        End Property

        Public ReadOnly Property Obra_obrv As String
            Get
                Return ColumnNames.Obra_obrv
            End Get
        End Property

        Public ReadOnly Property PeriodoReserva_obrv As String
            Get
                Return ColumnNames.PeriodoReserva_obrv
            End Get
        End Property

        Public ReadOnly Property FilaDeReserva_obrv As String
            Get
                Return ColumnNames.FilaDeReserva_obrv
            End Get
        End Property

        Public ReadOnly Property NumReservaConsec_obrv As String
            Get
                Return ColumnNames.NumReservaConsec_obrv
            End Get
        End Property

        Public ReadOnly Property TempoNovaReserva_obrv As String
            Get
                Return ColumnNames.TempoNovaReserva_obrv
            End Get
        End Property

        Public ReadOnly Property PorcMaxDescProposta_obrv As String
            Get
                Return ColumnNames.PorcMaxDescProposta_obrv
            End Get
        End Property

        Public ReadOnly Property PorcOportunidade_obrv As String
            Get
                Return ColumnNames.PorcOportunidade_obrv
            End Get
        End Property

        Public ReadOnly Property PorcEntrega_obrv As String
            Get
                Return ColumnNames.PorcEntrega_obrv
            End Get
        End Property

        Public ReadOnly Property PorcMaxDifVPL_obrv As String
            Get
                Return ColumnNames.PorcMaxDifVPL_obrv
            End Get
        End Property

        Public ReadOnly Property MultiReserva_obrv As String
            Get
                Return ColumnNames.MultiReserva_obrv
            End Get
        End Property

        Public ReadOnly Property NumMaxReservaAtiva_obrv As String
            Get
                Return ColumnNames.NumMaxReservaAtiva_obrv
            End Get
        End Property

        Public ReadOnly Property CAPEntradaReceb_obrv As String
            Get
                Return ColumnNames.CAPEntradaReceb_obrv
            End Get
        End Property

        Public ReadOnly Property CodCategFinanEntReceb_obrv As String
            Get
                Return ColumnNames.CodCategFinanEntReceb_obrv
            End Get
        End Property

        Public ReadOnly Property CodHistPadraoEntReceb_obrv As String
            Get
                Return ColumnNames.CodHistPadraoEntReceb_obrv
            End Get
        End Property

        Public ReadOnly Property CAPSaidaReceb_obrv As String
            Get
                Return ColumnNames.CAPSaidaReceb_obrv
            End Get
        End Property

        Public ReadOnly Property CodCategFinanSaiReceb_obrv As String
            Get
                Return ColumnNames.CodCategFinanSaiReceb_obrv
            End Get
        End Property

        Public ReadOnly Property CodHistPadraoSaiReceb_obrv As String
            Get
                Return ColumnNames.CodHistPadraoSaiReceb_obrv
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names used as keys by GetField, IsColumnNull, SetColumnNull and the where parameters.
    ''' Each value must match the table column exactly, and GetPrimaryKeyFields repeats the two key
    ''' names as literals.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Besides being used as a key, this value equals the Parameters name without "@", which
        ''' the INSERT column list relies on.
        ''' </summary>
        Public Const Empresa_obrv As String = "Empresa_obrv"
        Public Const Obra_obrv As String = "Obra_obrv"
        Public Const PeriodoReserva_obrv As String = "PeriodoReserva_obrv"
        Public Const FilaDeReserva_obrv As String = "FilaDeReserva_obrv"
        Public Const NumReservaConsec_obrv As String = "NumReservaConsec_obrv"
        Public Const TempoNovaReserva_obrv As String = "TempoNovaReserva_obrv"
        Public Const PorcMaxDescProposta_obrv As String = "PorcMaxDescProposta_obrv"
        Public Const PorcOportunidade_obrv As String = "PorcOportunidade_obrv"
        Public Const PorcEntrega_obrv As String = "PorcEntrega_obrv"
        Public Const PorcMaxDifVPL_obrv As String = "PorcMaxDifVPL_obrv"
        Public Const MultiReserva_obrv As String = "MultiReserva_obrv"
        Public Const NumMaxReservaAtiva_obrv As String = "NumMaxReservaAtiva_obrv"
        Public Const CAPEntradaReceb_obrv As String = "CAPEntradaReceb_obrv"
        Public Const CodCategFinanEntReceb_obrv As String = "CodCategFinanEntReceb_obrv"
        Public Const CodHistPadraoEntReceb_obrv As String = "CodHistPadraoEntReceb_obrv"
        Public Const CAPSaidaReceb_obrv As String = "CAPSaidaReceb_obrv"
        Public Const CodCategFinanSaiReceb_obrv As String = "CodCategFinanSaiReceb_obrv"
        Public Const CodHistPadraoSaiReceb_obrv As String = "CodHistPadraoSaiReceb_obrv"
    End Class

    ''' <summary>
    ''' Holds one field slot per column, 18 in all. The class is private, so only the property
    ''' accessors of this class pass these slots to GetField.
    ''' </summary>
    Private Class MyFields
        Public _Empresa_obrv As UAUADODB.Field
        Public _Obra_obrv As UAUADODB.Field
        Public _PeriodoReserva_obrv As UAUADODB.Field
        Public _FilaDeReserva_obrv As UAUADODB.Field
        Public _NumReservaConsec_obrv As UAUADODB.Field
        Public _TempoNovaReserva_obrv As UAUADODB.Field
        Public _PorcMaxDescProposta_obrv As UAUADODB.Field
        Public _PorcOportunidade_obrv As UAUADODB.Field
        Public _PorcEntrega_obrv As UAUADODB.Field
        Public _PorcMaxDifVPL_obrv As UAUADODB.Field
        Public _MultiReserva_obrv As UAUADODB.Field
        Public _NumMaxReservaAtiva_obrv As UAUADODB.Field
        Public _CAPEntradaReceb_obrv As UAUADODB.Field
        Public _CodCategFinanEntReceb_obrv As UAUADODB.Field
        Public _CodHistPadraoEntReceb_obrv As UAUADODB.Field
        Public _CAPSaidaReceb_obrv As UAUADODB.Field
        Public _CodCategFinanSaiReceb_obrv As UAUADODB.Field
        Public _CodHistPadraoSaiReceb_obrv As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds a positional INSERT from the full parameter list. Each parameter adds "[name]," with
    ''' "@" removed and a "?," placeholder, and ToString(0, Length - 1) drops the last comma.
    ''' Example with only the two key parameters: "INSERT INTO [ObraReserva]
    ''' ([Empresa_obrv],[Obra_obrv]) VALUES (?,?)". With the 18 parameters from CreateParameters,
    ''' there are 18 columns and 18 placeholders in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' Columns and placeholders come from the same loop, so the n-th "?" lines up with the n-th
        ' column and the n-th parameter. Reordering CreateParameters changes all three
        ' consistently.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' The trimming needs at least one parameter. With none, Length - 1 would be -1 and
        ' ToString would throw. CreateParameters appends 18, so here the lists are never empty.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same 18 parameters as the insert. The statement text comes from the base
    ''' GetSQLUpdate, built from that list.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key is needed. The two key parameters are appended in key order, their declaration
    ''' text goes first, and the DELETE with the base key predicate is appended after it. This
    ''' mirrors LoadByPrimaryKey but uses the command overload of CriaDeclaracaoParametros.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_obrv)
        cmd.Parameters.Append(Parameters.Obra_obrv)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends every column's parameter in one fixed order. That order becomes the INSERT column
    ''' order and the list passed to GetSQLUpdate. A new column must be added here as well as in
    ''' Parameters, ColumnNames, MyFields and the properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_obrv)
        cmd.Parameters.Append(Parameters.Obra_obrv)
        cmd.Parameters.Append(Parameters.PeriodoReserva_obrv)
        cmd.Parameters.Append(Parameters.FilaDeReserva_obrv)
        cmd.Parameters.Append(Parameters.NumReservaConsec_obrv)
        cmd.Parameters.Append(Parameters.TempoNovaReserva_obrv)
        cmd.Parameters.Append(Parameters.PorcMaxDescProposta_obrv)
        cmd.Parameters.Append(Parameters.PorcOportunidade_obrv)
        cmd.Parameters.Append(Parameters.PorcEntrega_obrv)
        cmd.Parameters.Append(Parameters.PorcMaxDifVPL_obrv)
        cmd.Parameters.Append(Parameters.MultiReserva_obrv)
        cmd.Parameters.Append(Parameters.NumMaxReservaAtiva_obrv)
        cmd.Parameters.Append(Parameters.CAPEntradaReceb_obrv)
        cmd.Parameters.Append(Parameters.CodCategFinanEntReceb_obrv)
        cmd.Parameters.Append(Parameters.CodHistPadraoEntReceb_obrv)
        cmd.Parameters.Append(Parameters.CAPSaidaReceb_obrv)
        cmd.Parameters.Append(Parameters.CodCategFinanSaiReceb_obrv)
        cmd.Parameters.Append(Parameters.CodHistPadraoSaiReceb_obrv)
    End Sub

    ''' <summary>
    ''' Key column names as literals. They must equal ColumnNames.Empresa_obrv and
    ''' ColumnNames.Obra_obrv and match the two parameters appended by GetDeleteCommand, so a rename
    ''' has to update all of them.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_obrv", "Obra_obrv"}
    End Function

    ''' <summary>
    ''' Starts a row through the base AddNew, then copies each of the 18 columns from the info
    ''' object. A null column in the source becomes SetColumnNull here, and any other value goes
    ''' through the typed setter. The info object must not be Nothing, because its IsColumnNull is
    ''' called for every column. Example: an info with Empresa_obrv = 2 and a null
    ''' PeriodoReserva_obrv gives a row where Empresa_obrv is 2 and PeriodoReserva_obrv is null.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objObraReservaInfo As ObraReservaInfo)
        MyBase.AddNew()
        ' A null is written explicitly rather than skipped, so the new row's null state follows
        ' the source column by column.
        If objObraReservaInfo.IsColumnNull(ColumnNames.Empresa_obrv) Then
            Me.SetColumnNull(ColumnNames.Empresa_obrv)
        Else
            ' Goes through the Overridable property, so a subclass override of Empresa_obrv also
            ' applies when copying from an info object.
            Me.Empresa_obrv = objObraReservaInfo.Empresa_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.Obra_obrv) Then
            Me.SetColumnNull(ColumnNames.Obra_obrv)
        Else
            Me.Obra_obrv = objObraReservaInfo.Obra_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.PeriodoReserva_obrv) Then
            Me.SetColumnNull(ColumnNames.PeriodoReserva_obrv)
        Else
            Me.PeriodoReserva_obrv = objObraReservaInfo.PeriodoReserva_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.FilaDeReserva_obrv) Then
            Me.SetColumnNull(ColumnNames.FilaDeReserva_obrv)
        Else
            Me.FilaDeReserva_obrv = objObraReservaInfo.FilaDeReserva_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.NumReservaConsec_obrv) Then
            Me.SetColumnNull(ColumnNames.NumReservaConsec_obrv)
        Else
            Me.NumReservaConsec_obrv = objObraReservaInfo.NumReservaConsec_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.TempoNovaReserva_obrv) Then
            Me.SetColumnNull(ColumnNames.TempoNovaReserva_obrv)
        Else
            Me.TempoNovaReserva_obrv = objObraReservaInfo.TempoNovaReserva_obrv
        End If
        ' Double columns are copied the same way. A null source value never becomes 0 here.
        If objObraReservaInfo.IsColumnNull(ColumnNames.PorcMaxDescProposta_obrv) Then
            Me.SetColumnNull(ColumnNames.PorcMaxDescProposta_obrv)
        Else
            Me.PorcMaxDescProposta_obrv = objObraReservaInfo.PorcMaxDescProposta_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.PorcOportunidade_obrv) Then
            Me.SetColumnNull(ColumnNames.PorcOportunidade_obrv)
        Else
            Me.PorcOportunidade_obrv = objObraReservaInfo.PorcOportunidade_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.PorcEntrega_obrv) Then
            Me.SetColumnNull(ColumnNames.PorcEntrega_obrv)
        Else
            Me.PorcEntrega_obrv = objObraReservaInfo.PorcEntrega_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.PorcMaxDifVPL_obrv) Then
            Me.SetColumnNull(ColumnNames.PorcMaxDifVPL_obrv)
        Else
            Me.PorcMaxDifVPL_obrv = objObraReservaInfo.PorcMaxDifVPL_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.MultiReserva_obrv) Then
            Me.SetColumnNull(ColumnNames.MultiReserva_obrv)
        Else
            Me.MultiReserva_obrv = objObraReservaInfo.MultiReserva_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.NumMaxReservaAtiva_obrv) Then
            Me.SetColumnNull(ColumnNames.NumMaxReservaAtiva_obrv)
        Else
            Me.NumMaxReservaAtiva_obrv = objObraReservaInfo.NumMaxReservaAtiva_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.CAPEntradaReceb_obrv) Then
            Me.SetColumnNull(ColumnNames.CAPEntradaReceb_obrv)
        Else
            Me.CAPEntradaReceb_obrv = objObraReservaInfo.CAPEntradaReceb_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.CodCategFinanEntReceb_obrv) Then
            Me.SetColumnNull(ColumnNames.CodCategFinanEntReceb_obrv)
        Else
            Me.CodCategFinanEntReceb_obrv = objObraReservaInfo.CodCategFinanEntReceb_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.CodHistPadraoEntReceb_obrv) Then
            Me.SetColumnNull(ColumnNames.CodHistPadraoEntReceb_obrv)
        Else
            Me.CodHistPadraoEntReceb_obrv = objObraReservaInfo.CodHistPadraoEntReceb_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.CAPSaidaReceb_obrv) Then
            Me.SetColumnNull(ColumnNames.CAPSaidaReceb_obrv)
        Else
            Me.CAPSaidaReceb_obrv = objObraReservaInfo.CAPSaidaReceb_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.CodCategFinanSaiReceb_obrv) Then
            Me.SetColumnNull(ColumnNames.CodCategFinanSaiReceb_obrv)
        Else
            Me.CodCategFinanSaiReceb_obrv = objObraReservaInfo.CodCategFinanSaiReceb_obrv
        End If
        If objObraReservaInfo.IsColumnNull(ColumnNames.CodHistPadraoSaiReceb_obrv) Then
            Me.SetColumnNull(ColumnNames.CodHistPadraoSaiReceb_obrv)
        Else
            Me.CodHistPadraoSaiReceb_obrv = objObraReservaInfo.CodHistPadraoSaiReceb_obrv
        End If
    End Sub

    ''' <summary>
    ''' Only narrows the argument type to ObraReservaInfo. The work is done by the base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objObraReservaInfo As ObraReservaInfo)
        MyBase.Insert(objObraReservaInfo)
    End Sub

    ''' <summary>
    ''' Same narrowing for the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objObraReservaInfo As ObraReservaInfo)
        MyBase.Alter(objObraReservaInfo)
    End Sub

    ''' <summary>
    ''' Same narrowing for the base Delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objObraReservaInfo As ObraReservaInfo)
        MyBase.Delete(objObraReservaInfo)
    End Sub

    ''' <summary>
    ''' Copies the current row into a new ObraReservaInfo. If there are no rows or the position is
    ''' past the last row, the info is returned untouched. Within the row, null columns are skipped,
    ''' so those members keep the initial state of a new ObraReservaInfo, which AddNew(info) reads
    ''' through the info's own IsColumnNull.
    ''' </summary>
    Public Function GetInfoData() As ObraReservaInfo
        Dim objObraReservaInfo As ObraReservaInfo = New ObraReservaInfo
        ' RowCount = 0 is tested first with OrElse, so EOF is not checked on an empty entity.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' Each column is tested for null before the typed getter runs, so the getter is only
            ' called on columns that hold a value.
            If Not Me.IsColumnNull(ColumnNames.Empresa_obrv) Then objObraReservaInfo.Empresa_obrv = Me.Empresa_obrv
            If Not Me.IsColumnNull(ColumnNames.Obra_obrv) Then objObraReservaInfo.Obra_obrv = Me.Obra_obrv
            If Not Me.IsColumnNull(ColumnNames.PeriodoReserva_obrv) Then objObraReservaInfo.PeriodoReserva_obrv = Me.PeriodoReserva_obrv
            If Not Me.IsColumnNull(ColumnNames.FilaDeReserva_obrv) Then objObraReservaInfo.FilaDeReserva_obrv = Me.FilaDeReserva_obrv
            If Not Me.IsColumnNull(ColumnNames.NumReservaConsec_obrv) Then objObraReservaInfo.NumReservaConsec_obrv = Me.NumReservaConsec_obrv
            If Not Me.IsColumnNull(ColumnNames.TempoNovaReserva_obrv) Then objObraReservaInfo.TempoNovaReserva_obrv = Me.TempoNovaReserva_obrv
            If Not Me.IsColumnNull(ColumnNames.PorcMaxDescProposta_obrv) Then objObraReservaInfo.PorcMaxDescProposta_obrv = Me.PorcMaxDescProposta_obrv
            If Not Me.IsColumnNull(ColumnNames.PorcOportunidade_obrv) Then objObraReservaInfo.PorcOportunidade_obrv = Me.PorcOportunidade_obrv
            If Not Me.IsColumnNull(ColumnNames.PorcEntrega_obrv) Then objObraReservaInfo.PorcEntrega_obrv = Me.PorcEntrega_obrv
            If Not Me.IsColumnNull(ColumnNames.PorcMaxDifVPL_obrv) Then objObraReservaInfo.PorcMaxDifVPL_obrv = Me.PorcMaxDifVPL_obrv
            If Not Me.IsColumnNull(ColumnNames.MultiReserva_obrv) Then objObraReservaInfo.MultiReserva_obrv = Me.MultiReserva_obrv
            If Not Me.IsColumnNull(ColumnNames.NumMaxReservaAtiva_obrv) Then objObraReservaInfo.NumMaxReservaAtiva_obrv = Me.NumMaxReservaAtiva_obrv
            If Not Me.IsColumnNull(ColumnNames.CAPEntradaReceb_obrv) Then objObraReservaInfo.CAPEntradaReceb_obrv = Me.CAPEntradaReceb_obrv
            If Not Me.IsColumnNull(ColumnNames.CodCategFinanEntReceb_obrv) Then objObraReservaInfo.CodCategFinanEntReceb_obrv = Me.CodCategFinanEntReceb_obrv
            If Not Me.IsColumnNull(ColumnNames.CodHistPadraoEntReceb_obrv) Then objObraReservaInfo.CodHistPadraoEntReceb_obrv = Me.CodHistPadraoEntReceb_obrv
            If Not Me.IsColumnNull(ColumnNames.CAPSaidaReceb_obrv) Then objObraReservaInfo.CAPSaidaReceb_obrv = Me.CAPSaidaReceb_obrv
            If Not Me.IsColumnNull(ColumnNames.CodCategFinanSaiReceb_obrv) Then objObraReservaInfo.CodCategFinanSaiReceb_obrv = Me.CodCategFinanSaiReceb_obrv
            If Not Me.IsColumnNull(ColumnNames.CodHistPadraoSaiReceb_obrv) Then objObraReservaInfo.CodHistPadraoSaiReceb_obrv = Me.CodHistPadraoSaiReceb_obrv
        End If
        ' Returned in every case, so callers always get a non-Nothing object even when nothing was
        ' copied.
        Return objObraReservaInfo
    End Function

End Class
