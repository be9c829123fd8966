' Describes the ten columns of the PropostaComissaoParcelamento table to the entity's dynamic
' query layer. Names appear three times: as constants, as COM-visible properties and as
' "@"-prefixed ADO parameters. Builder classes for where, aggregate and join conditions use them.
' Each builder holds its target (the entity, or one join entry) and a lazily created tear-off. The
' tear-off pairs a ColumnNames constant with a Parameters value and registers the result, and the
' cached properties on the outer builder call it once per column until a reset. Where conditions
' go to the entity's Query under its QuerySource, aggregates go to the Query with no table, and
' join conditions go into a JoinParameter's dictionary keyed by column text; JoinsProxy is the
' join list and wraps each alias lookup in a fresh JoinClause.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _PropostaComissaoParcelamento
    Inherits SqlClientEntity


#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access instead of holding one object.
    ''' Names are "@" plus the column name. The insert command and AddJoinCondition strip "@" to
    ''' recover the column, so both parts must be renamed together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' This name also feeds every WhereParameter, AggregateParameter and JoinCondition built
        ''' for the column. A typo here would reach all three builders, while ColumnNames would
        ''' still show the correct name.
        ''' </summary>
        Public Shared ReadOnly Property NumProp_pcp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProp_pcp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Integer and tinyint parameters here all pass 0 as the third argument. Only TipoPar_pcp
        ''' passes a nonzero size there, so a new string column should copy that form rather than
        ''' this one.
        ''' </summary>
        Public Shared ReadOnly Property NumPcs_pcp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPcs_pcp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' SqlDbType.Int is a 32-bit signed integer, so this parameter cannot carry a value above
        ''' 2,147,483,647 or below -2,147,483,648.
        ''' </summary>
        Public Shared ReadOnly Property NumParcel_pcp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcel_pcp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' This call uses the ADO DataTypeEnum instead of SqlDbType and passes two more arguments,
        ''' 18 and 6. It therefore calls the four-argument form of CriaADODBAParameter, unlike the
        ''' three-argument calls around it.
        ''' </summary>
        Public Shared ReadOnly Property PorcentRec_pcp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentRec_pcp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Both percentage columns use the same type and the same 18 and 6 arguments. A change to
        ''' how percentages are sent should touch both properties together.
        ''' </summary>
        Public Shared ReadOnly Property PorcentParcCom_pcp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentParcCom_pcp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' SQL Server tinyint holds 0 to 255, so a value such as 256 or -1 does not fit this
        ''' parameter's type.
        ''' </summary>
        Public Shared ReadOnly Property FormaLiberacao_pcp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FormaLiberacao_pcp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' This is a separate column from NumParcel_pcp despite the similar name. In every builder
        ''' below the two have their own constants, cache fields and join keys, so they never share
        ''' a condition.
        ''' </summary>
        Public Shared ReadOnly Property NumParcelaProposta_pcp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcelaProposta_pcp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' TipoPar_pcp is the only one of the ten parameters with a string type.
        ''' </summary>
        Public Shared ReadOnly Property TipoPar_pcp() As Parameter
            Get
                ' Sent as VarChar with size 3.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_pcp", SqlDbType.VarChar, 3)
            End Get
        End Property

        ''' <summary>
        ''' Like the other Int columns, this passes 0 as the size argument.
        ''' </summary>
        Public Shared ReadOnly Property CodigoStatusEscritura_pcp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoStatusEscritura_pcp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' This has the same tinyint range as FormaLiberacao_pcp: 0 to 255.
        ''' </summary>
        Public Shared ReadOnly Property ParcelamentoAut_pcp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ParcelamentoAut_pcp", SqlDbType.TinyInt, 0)
            End Get
        End Property


    End Class
#End Region

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It is Nothing until the first call.
    ''' </summary>
    Private alo As _PropostaComissaoParcelamento.PropostaComissaoParcelamentoColumnNames

    ''' <summary>
    ''' The ComClass attribute exposes these instance properties to COM clients. ColumnNames
    ''' below holds the same strings as constants and is hidden from COM. These two lists and
    ''' the Parameters names must stay identical.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class PropostaComissaoParcelamentoColumnNames

        ''' <summary>
        ''' Each getter returns a fixed literal and has no backing field. COM clients read these
        ''' through an instance, because a ComClass exposes public instance members, not the
        ''' constants in ColumnNames.
        ''' </summary>
        Public ReadOnly Property NumProp_pcp() As String
            Get
                Return "NumProp_pcp"
            End Get
        End Property

        Public ReadOnly Property NumPcs_pcp() As String
            Get
                Return "NumPcs_pcp"
            End Get
        End Property

        Public ReadOnly Property NumParcel_pcp() As String
            Get
                Return "NumParcel_pcp"
            End Get
        End Property

        Public ReadOnly Property PorcentRec_pcp() As String
            Get
                Return "PorcentRec_pcp"
            End Get
        End Property

        Public ReadOnly Property PorcentParcCom_pcp() As String
            Get
                Return "PorcentParcCom_pcp"
            End Get
        End Property

        Public ReadOnly Property FormaLiberacao_pcp() As String
            Get
                Return "FormaLiberacao_pcp"
            End Get
        End Property

        Public ReadOnly Property NumParcelaProposta_pcp() As String
            Get
                Return "NumParcelaProposta_pcp"
            End Get
        End Property

        Public ReadOnly Property TipoPar_pcp() As String
            Get
                Return "TipoPar_pcp"
            End Get
        End Property

        Public ReadOnly Property CodigoStatusEscritura_pcp() As String
            Get
                Return "CodigoStatusEscritura_pcp"
            End Get
        End Property

        Public ReadOnly Property ParcelamentoAut_pcp() As String
            Get
                Return "ParcelamentoAut_pcp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants equal the column names used in SQL and as join keys. A column rename has
    ''' to change these, PropostaComissaoParcelamentoColumnNames and the Parameters names
    ''' together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Const values are copied into every assembly compiled against them. After one of these
        ''' strings changes, referencing code must be rebuilt, or it keeps using the old text.
        ''' </summary>
        Public Const NumProp_pcp As String = "NumProp_pcp"
        Public Const NumPcs_pcp As String = "NumPcs_pcp"
        Public Const NumParcel_pcp As String = "NumParcel_pcp"
        Public Const PorcentRec_pcp As String = "PorcentRec_pcp"
        Public Const PorcentParcCom_pcp As String = "PorcentParcCom_pcp"
        Public Const FormaLiberacao_pcp As String = "FormaLiberacao_pcp"
        Public Const NumParcelaProposta_pcp As String = "NumParcelaProposta_pcp"
        Public Const TipoPar_pcp As String = "TipoPar_pcp"
        Public Const CodigoStatusEscritura_pcp As String = "CodigoStatusEscritura_pcp"
        Public Const ParcelamentoAut_pcp As String = "ParcelamentoAut_pcp"

    End Class

    ''' <summary>
    ''' One slot per column, all Nothing when the entity is created.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each slot holds a UAUADODB.Field object, not a column value. A slot still left Nothing
        ''' must be checked before any of its members are read.
        ''' </summary>
        Public Property NumProp_pcp() As UAUADODB.Field
        Public Property NumPcs_pcp() As UAUADODB.Field
        Public Property NumParcel_pcp() As UAUADODB.Field
        Public Property PorcentRec_pcp() As UAUADODB.Field
        Public Property PorcentParcCom_pcp() As UAUADODB.Field
        Public Property FormaLiberacao_pcp() As UAUADODB.Field
        Public Property NumParcelaProposta_pcp() As UAUADODB.Field
        Public Property TipoPar_pcp() As UAUADODB.Field
        Public Property CodigoStatusEscritura_pcp() As UAUADODB.Field
        Public Property ParcelamentoAut_pcp() As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds equality conditions on this table for the entity's dynamic query. Properties on
    ''' the clause itself cache one WhereParameter per column, while TearOff properties always
    ''' add a new one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The tear-off keeps only a reference back to this clause and no per-column state.
        ''' WhereClauseReset therefore leaves it in place, and the same instance keeps working after
        ''' a reset.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off reads the outer clause's private _entity on every property read, so its
            ''' conditions go to the entity given to that clause's constructor.
            ''' </summary>
            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read creates a new WhereParameter and registers it with the query under
            ''' QuerySource. Reading the same TearOff property twice therefore adds two
            ''' conditions on the column. The operand starts as Equal.
            ''' </summary>
            Public ReadOnly Property NumProp_pcp() As WhereParameter
                Get
                    ' The column text comes from ColumnNames and the parameter from Parameters.
                    ' Both must name the same column, or the condition's name and its parameter
                    ' would disagree.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProp_pcp, Parameters.NumProp_pcp, WhereParameter.Operand.Equal)
                    ' QuerySource is evaluated on each call, so each condition is registered with
                    ' the value QuerySource has at that moment.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcs_pcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPcs_pcp, Parameters.NumPcs_pcp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcel_pcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcel_pcp, Parameters.NumParcel_pcp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentRec_pcp() As WhereParameter
                Get
                    ' The operand starts as Equal, so a double parameter needs an exact
                    ' floating-point match. A computed 0.1 + 0.2 in double arithmetic does not
                    ' equal 0.3.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentRec_pcp, Parameters.PorcentRec_pcp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentParcCom_pcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentParcCom_pcp, Parameters.PorcentParcCom_pcp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FormaLiberacao_pcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FormaLiberacao_pcp, Parameters.FormaLiberacao_pcp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcelaProposta_pcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcelaProposta_pcp, Parameters.NumParcelaProposta_pcp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_pcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_pcp, Parameters.TipoPar_pcp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoStatusEscritura_pcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoStatusEscritura_pcp, Parameters.CodigoStatusEscritura_pcp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParcelamentoAut_pcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ParcelamentoAut_pcp, Parameters.ParcelamentoAut_pcp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The outer clause; its entity's query receives the conditions.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' This clears both the cached parameters and the query's where list. Clearing only the
        ''' cache would leave the old conditions in the query. Flushing only the query would
        ''' leave cached parameters that are no longer registered and would not be added again
        ''' on the next read.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' After the cache fields are set to Nothing, the next read of NumProp_pcp goes through
            ' TearOff again. Reading it twice after a reset therefore adds one new condition: the
            ' first read registers it and the second returns it from the cache.
            Me._NumProp_pcp_W = Nothing

            Me._NumPcs_pcp_W = Nothing

            Me._NumParcel_pcp_W = Nothing

            Me._PorcentRec_pcp_W = Nothing

            Me._PorcentParcCom_pcp_W = Nothing

            Me._FormaLiberacao_pcp_W = Nothing

            Me._NumParcelaProposta_pcp_W = Nothing

            Me._TipoPar_pcp_W = Nothing

            Me._CodigoStatusEscritura_pcp_W = Nothing

            Me._ParcelamentoAut_pcp_W = Nothing

            ' Conditions added directly through TearOff never enter the cache fields, so this
            ' flush is the only step in the method that removes them.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The first read registers the condition through TearOff. Later reads return the same
        ''' object, so one condition per column exists until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumProp_pcp() As WhereParameter
            Get
                ' The Nothing test is the only guard, with no separate flag. Setting the field
                ' back to Nothing is enough to make the next read build and register a new
                ' condition.
                If _NumProp_pcp_W Is Nothing Then
                    _NumProp_pcp_W = TearOff.NumProp_pcp
                End If
                Return _NumProp_pcp_W
            End Get
        End Property

        Public ReadOnly Property NumPcs_pcp() As WhereParameter
            Get
                If _NumPcs_pcp_W Is Nothing Then
                    _NumPcs_pcp_W = TearOff.NumPcs_pcp
                End If
                Return _NumPcs_pcp_W
            End Get
        End Property

        Public ReadOnly Property NumParcel_pcp() As WhereParameter
            Get
                If _NumParcel_pcp_W Is Nothing Then
                    _NumParcel_pcp_W = TearOff.NumParcel_pcp
                End If
                Return _NumParcel_pcp_W
            End Get
        End Property

        Public ReadOnly Property PorcentRec_pcp() As WhereParameter
            Get
                ' For example, reading PorcentRec_pcp, then TearOff.PorcentRec_pcp, then
                ' PorcentRec_pcp again leaves two PorcentRec_pcp conditions in the query. One is
                ' the cached condition, returned twice, and the other is the tear-off's.
                If _PorcentRec_pcp_W Is Nothing Then
                    _PorcentRec_pcp_W = TearOff.PorcentRec_pcp
                End If
                Return _PorcentRec_pcp_W
            End Get
        End Property

        Public ReadOnly Property PorcentParcCom_pcp() As WhereParameter
            Get
                If _PorcentParcCom_pcp_W Is Nothing Then
                    _PorcentParcCom_pcp_W = TearOff.PorcentParcCom_pcp
                End If
                Return _PorcentParcCom_pcp_W
            End Get
        End Property

        Public ReadOnly Property FormaLiberacao_pcp() As WhereParameter
            Get
                If _FormaLiberacao_pcp_W Is Nothing Then
                    _FormaLiberacao_pcp_W = TearOff.FormaLiberacao_pcp
                End If
                Return _FormaLiberacao_pcp_W
            End Get
        End Property

        Public ReadOnly Property NumParcelaProposta_pcp() As WhereParameter
            Get
                If _NumParcelaProposta_pcp_W Is Nothing Then
                    _NumParcelaProposta_pcp_W = TearOff.NumParcelaProposta_pcp
                End If
                Return _NumParcelaProposta_pcp_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_pcp() As WhereParameter
            Get
                If _TipoPar_pcp_W Is Nothing Then
                    _TipoPar_pcp_W = TearOff.TipoPar_pcp
                End If
                Return _TipoPar_pcp_W
            End Get
        End Property

        Public ReadOnly Property CodigoStatusEscritura_pcp() As WhereParameter
            Get
                If _CodigoStatusEscritura_pcp_W Is Nothing Then
                    _CodigoStatusEscritura_pcp_W = TearOff.CodigoStatusEscritura_pcp
                End If
                Return _CodigoStatusEscritura_pcp_W
            End Get
        End Property

        Public ReadOnly Property ParcelamentoAut_pcp() As WhereParameter
            Get
                If _ParcelamentoAut_pcp_W Is Nothing Then
                    _ParcelamentoAut_pcp_W = TearOff.ParcelamentoAut_pcp
                End If
                Return _ParcelamentoAut_pcp_W
            End Get
        End Property

        ''' <summary>
        ''' There is one cache field per column, matched by name to the properties above. A new
        ''' column needs a field, a cached property, a tear-off property and a line in
        ''' WhereClauseReset, or its condition survives resets in the cache.
        ''' </summary>
        Private _NumProp_pcp_W As WhereParameter = Nothing

        Private _NumPcs_pcp_W As WhereParameter = Nothing

        Private _NumParcel_pcp_W As WhereParameter = Nothing

        Private _PorcentRec_pcp_W As WhereParameter = Nothing

        Private _PorcentParcCom_pcp_W As WhereParameter = Nothing

        Private _FormaLiberacao_pcp_W As WhereParameter = Nothing

        Private _NumParcelaProposta_pcp_W As WhereParameter = Nothing

        Private _TipoPar_pcp_W As WhereParameter = Nothing

        Private _CodigoStatusEscritura_pcp_W As WhereParameter = Nothing

        Private _ParcelamentoAut_pcp_W As WhereParameter = Nothing


        ''' <summary>
        ''' The entity whose Query and QuerySource every condition goes to.
        ''' </summary>
        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The entity is fixed at construction, and every tear-off read and every reset reaches the
        ''' query through it. A clause never moves its conditions to another entity.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Follows the same pattern as WhereClause, for aggregate columns. A cached property adds
    ''' its column once; a TearOff property adds one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' As in WhereClause, this is created on first use and kept. It holds no
                    ' per-column state, so AggregateClauseReset does not need to clear it.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The only state kept is this back-reference. Each property read goes through it to
            ''' the entity's Query.
            ''' </summary>
            Public Sub New(clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProp_pcp() As AggregateParameter
                Get
                    ' The aggregate is built from just the column name and the parameter. There is
                    ' no operand argument like the one WhereParameter takes.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProp_pcp, Parameters.NumProp_pcp)
                    ' Unlike where conditions, aggregates are added to the query without the
                    ' table name.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcs_pcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPcs_pcp, Parameters.NumPcs_pcp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcel_pcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcel_pcp, Parameters.NumParcel_pcp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentRec_pcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentRec_pcp, Parameters.PorcentRec_pcp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentParcCom_pcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentParcCom_pcp, Parameters.PorcentParcCom_pcp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FormaLiberacao_pcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FormaLiberacao_pcp, Parameters.FormaLiberacao_pcp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcelaProposta_pcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcelaProposta_pcp, Parameters.NumParcelaProposta_pcp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_pcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_pcp, Parameters.TipoPar_pcp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoStatusEscritura_pcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoStatusEscritura_pcp, Parameters.CodigoStatusEscritura_pcp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParcelamentoAut_pcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParcelamentoAut_pcp, Parameters.ParcelamentoAut_pcp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Same rule as WhereClauseReset: the cache and the query's aggregate list are cleared
        ''' together, so the next read registers the column again.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' These fields belong to AggregateClause, not WhereClause, even though the names
            ' match. Clearing them here does not affect the where cache.
            Me._NumProp_pcp_W = Nothing

            Me._NumPcs_pcp_W = Nothing

            Me._NumParcel_pcp_W = Nothing

            Me._PorcentRec_pcp_W = Nothing

            Me._PorcentParcCom_pcp_W = Nothing

            Me._FormaLiberacao_pcp_W = Nothing

            Me._NumParcelaProposta_pcp_W = Nothing

            Me._TipoPar_pcp_W = Nothing

            Me._CodigoStatusEscritura_pcp_W = Nothing

            Me._ParcelamentoAut_pcp_W = Nothing

            ' Only the aggregate flush is called here. Where conditions are cleared by
            ' WhereClauseReset, not by this method.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Cached: only the first read adds the aggregate to the query.
        ''' </summary>
        Public ReadOnly Property NumProp_pcp() As AggregateParameter
            Get
                If _NumProp_pcp_W Is Nothing Then
                    _NumProp_pcp_W = TearOff.NumProp_pcp
                End If
                Return _NumProp_pcp_W
            End Get
        End Property

        Public ReadOnly Property NumPcs_pcp() As AggregateParameter
            Get
                If _NumPcs_pcp_W Is Nothing Then
                    _NumPcs_pcp_W = TearOff.NumPcs_pcp
                End If
                Return _NumPcs_pcp_W
            End Get
        End Property

        Public ReadOnly Property NumParcel_pcp() As AggregateParameter
            Get
                If _NumParcel_pcp_W Is Nothing Then
                    _NumParcel_pcp_W = TearOff.NumParcel_pcp
                End If
                Return _NumParcel_pcp_W
            End Get
        End Property

        Public ReadOnly Property PorcentRec_pcp() As AggregateParameter
            Get
                ' For example, after AggregateClauseReset two reads of PorcentRec_pcp add exactly
                ' one aggregate. After a second reset the list is flushed, and the next read adds
                ' one again.
                If _PorcentRec_pcp_W Is Nothing Then
                    _PorcentRec_pcp_W = TearOff.PorcentRec_pcp
                End If
                Return _PorcentRec_pcp_W
            End Get
        End Property

        Public ReadOnly Property PorcentParcCom_pcp() As AggregateParameter
            Get
                If _PorcentParcCom_pcp_W Is Nothing Then
                    _PorcentParcCom_pcp_W = TearOff.PorcentParcCom_pcp
                End If
                Return _PorcentParcCom_pcp_W
            End Get
        End Property

        Public ReadOnly Property FormaLiberacao_pcp() As AggregateParameter
            Get
                If _FormaLiberacao_pcp_W Is Nothing Then
                    _FormaLiberacao_pcp_W = TearOff.FormaLiberacao_pcp
                End If
                Return _FormaLiberacao_pcp_W
            End Get
        End Property

        Public ReadOnly Property NumParcelaProposta_pcp() As AggregateParameter
            Get
                If _NumParcelaProposta_pcp_W Is Nothing Then
                    _NumParcelaProposta_pcp_W = TearOff.NumParcelaProposta_pcp
                End If
                Return _NumParcelaProposta_pcp_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_pcp() As AggregateParameter
            Get
                If _TipoPar_pcp_W Is Nothing Then
                    _TipoPar_pcp_W = TearOff.TipoPar_pcp
                End If
                Return _TipoPar_pcp_W
            End Get
        End Property

        Public ReadOnly Property CodigoStatusEscritura_pcp() As AggregateParameter
            Get
                If _CodigoStatusEscritura_pcp_W Is Nothing Then
                    _CodigoStatusEscritura_pcp_W = TearOff.CodigoStatusEscritura_pcp
                End If
                Return _CodigoStatusEscritura_pcp_W
            End Get
        End Property

        Public ReadOnly Property ParcelamentoAut_pcp() As AggregateParameter
            Get
                If _ParcelamentoAut_pcp_W Is Nothing Then
                    _ParcelamentoAut_pcp_W = TearOff.ParcelamentoAut_pcp
                End If
                Return _ParcelamentoAut_pcp_W
            End Get
        End Property

        ''' <summary>
        ''' The cache fields start as Nothing, which makes the first read of each cached property
        ''' register its aggregate.
        ''' </summary>
        Private _NumProp_pcp_W As AggregateParameter = Nothing

        Private _NumPcs_pcp_W As AggregateParameter = Nothing

        Private _NumParcel_pcp_W As AggregateParameter = Nothing

        Private _PorcentRec_pcp_W As AggregateParameter = Nothing

        Private _PorcentParcCom_pcp_W As AggregateParameter = Nothing

        Private _FormaLiberacao_pcp_W As AggregateParameter = Nothing

        Private _NumParcelaProposta_pcp_W As AggregateParameter = Nothing

        Private _TipoPar_pcp_W As AggregateParameter = Nothing

        Private _CodigoStatusEscritura_pcp_W As AggregateParameter = Nothing

        Private _ParcelamentoAut_pcp_W As AggregateParameter = Nothing


        ''' <summary>
        ''' This entity's Query receives the aggregates. Unlike WhereClause, this class never reads
        ''' the entity's QuerySource.
        ''' </summary>
        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list. Conditions are kept in that
    ''' JoinParameter, not in this wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is built on the wrapped JoinParameter, so its conditions
                    ' land in that parameter's JoinConditions.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The tear-off takes the JoinParameter itself, not a JoinClause. It works directly on
            ''' that join entry's dictionary and cannot see the wrapper's cache fields.
            ''' </summary>
            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProp_pcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Join conditions are keyed by column name. If the column already has a
                    ' condition, that one is returned instead of adding a second. Repeated
                    ' reads therefore yield the same condition, even through new JoinClause
                    ' wrappers for the same alias.
                    If Me._clause.JoinConditions.ContainsKey("NumProp_pcp") Then
                        ' This indexes by the key that ContainsKey has just confirmed, so the
                        ' lookup finds the stored condition.
                        where = Me._clause.JoinConditions("NumProp_pcp")
                    Else
                        ' The table name is a literal here. It must match the QuerySource set
                        ' in the entity constructor.
                        where = New JoinCondition("NumProp_pcp", Parameters.NumProp_pcp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissaoParcelamento")
                        ' Keep the ContainsKey literal, the indexer literal and the first
                        ' constructor argument identical. The reuse rule depends on the stored key
                        ' matching the text this property looks up.
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcs_pcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumPcs_pcp") Then
                        where = Me._clause.JoinConditions("NumPcs_pcp")
                    Else
                        where = New JoinCondition("NumPcs_pcp", Parameters.NumPcs_pcp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissaoParcelamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcel_pcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The column literals here are written out instead of taken from ColumnNames.
                    ' A rename must edit three literals in each join property, plus the table
                    ' literal if the table changes.
                    If Me._clause.JoinConditions.ContainsKey("NumParcel_pcp") Then
                        where = Me._clause.JoinConditions("NumParcel_pcp")
                    Else
                        where = New JoinCondition("NumParcel_pcp", Parameters.NumParcel_pcp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissaoParcelamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentRec_pcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Equal is applied only when the condition is first created. A condition found
                    ' by key keeps the operand it already has.
                    If Me._clause.JoinConditions.ContainsKey("PorcentRec_pcp") Then
                        where = Me._clause.JoinConditions("PorcentRec_pcp")
                    Else
                        where = New JoinCondition("PorcentRec_pcp", Parameters.PorcentRec_pcp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissaoParcelamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentParcCom_pcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PorcentParcCom_pcp") Then
                        where = Me._clause.JoinConditions("PorcentParcCom_pcp")
                    Else
                        where = New JoinCondition("PorcentParcCom_pcp", Parameters.PorcentParcCom_pcp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissaoParcelamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property FormaLiberacao_pcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("FormaLiberacao_pcp") Then
                        where = Me._clause.JoinConditions("FormaLiberacao_pcp")
                    Else
                        where = New JoinCondition("FormaLiberacao_pcp", Parameters.FormaLiberacao_pcp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissaoParcelamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcelaProposta_pcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumParcelaProposta_pcp") Then
                        where = Me._clause.JoinConditions("NumParcelaProposta_pcp")
                    Else
                        ' The table literal is the same in all ten join properties. Changing the
                        ' table name means changing it in each of them.
                        where = New JoinCondition("NumParcelaProposta_pcp", Parameters.NumParcelaProposta_pcp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissaoParcelamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_pcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoPar_pcp") Then
                        where = Me._clause.JoinConditions("TipoPar_pcp")
                    Else
                        where = New JoinCondition("TipoPar_pcp", Parameters.TipoPar_pcp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissaoParcelamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoStatusEscritura_pcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodigoStatusEscritura_pcp") Then
                        where = Me._clause.JoinConditions("CodigoStatusEscritura_pcp")
                    Else
                        where = New JoinCondition("CodigoStatusEscritura_pcp", Parameters.CodigoStatusEscritura_pcp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissaoParcelamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ParcelamentoAut_pcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ParcelamentoAut_pcp") Then
                        where = Me._clause.JoinConditions("ParcelamentoAut_pcp")
                    Else
                        ' A new column needs a matching property in this tear-off, a cache field
                        ' and property on JoinClause, and a line in ClearJoinConditions.
                        where = New JoinCondition("ParcelamentoAut_pcp", Parameters.ParcelamentoAut_pcp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissaoParcelamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Adds a column from the joined table to the result; ClearResultColumn removes all of
        ''' them.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            ' The name is passed through unchanged. Unlike AddJoinCondition, nothing strips "@",
            ' so pass a ColumnNames constant here rather than a Parameter name.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' This works on the wrapped JoinParameter, so it clears result columns added through
            ' any JoinClause over that same entry.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This empties the wrapped JoinParameter's dictionary, removing conditions added through
        ''' TearOff and through AddJoinCondition alike. The cache fields are cleared too; otherwise
        ''' a cached property would return a condition no longer in the dictionary. The tear-off
        ''' reads the dictionary on every access, so it needs no reset.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumProp_pcp_J = Nothing
            _NumPcs_pcp_J = Nothing
            _NumParcel_pcp_J = Nothing
            _PorcentRec_pcp_J = Nothing
            _PorcentParcCom_pcp_J = Nothing
            _FormaLiberacao_pcp_J = Nothing
            _NumParcelaProposta_pcp_J = Nothing
            _TipoPar_pcp_J = Nothing
            _CodigoStatusEscritura_pcp_J = Nothing
            _ParcelamentoAut_pcp_J = Nothing
        End Sub

        ''' <summary>
        ''' For example, with FromJoinClause aliased "p" and Parameters.NumProp_pcp, sqlAccess
        ''' is "[p].[NumProp_pcp]". With FromJoinClause Nothing it is just "NumProp_pcp". That
        ''' is the same key the NumProp_pcp property uses, so both reach the same condition.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim sqlAccess As String

            ' With no FromJoinClause the key is the bare column name. AddJoinCondition(Nothing,
            ' Parameters.TipoPar_pcp) therefore returns the same condition as the TipoPar_pcp
            ' property.
            If FromJoinClause Is Nothing Then
                ' Replace removes every "@" in the name, not only a leading one. Each name in
                ' Parameters contains exactly one.
                sqlAccess = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias comes from FromJoinClause's own JoinParameter, not from this one. For
                ' example, a clause aliased "c" with TipoPar_pcp gives "[c].[TipoPar_pcp]", which
                ' differs from the key "TipoPar_pcp", so both conditions can exist side by side.
                sqlAccess = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim where As JoinCondition
            ' When the key already exists, the stored condition is returned unchanged, with
            ' the operand it was created with. The Operand argument only applies when a new
            ' condition is created.
            If Me._joinparameter.JoinConditions.ContainsKey(sqlAccess) Then
                where = Me._joinparameter.JoinConditions(sqlAccess)
            Else
                ' No table name is passed here, unlike the per-column properties, which pass
                ' the table literal.
                where = New JoinCondition(sqlAccess, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
            End If

            ' The result is the stored condition when the key was found, or the new one just
            ' added, so callers always get a condition that is in the dictionary.
            Return where
        End Function

        ''' <summary>
        ''' The condition is cached on this wrapper only. JoinsProxy builds a new wrapper on
        ''' every lookup, so this cache starts empty again. The key lookup in TearOff then
        ''' returns the stored condition.
        ''' </summary>
        Public ReadOnly Property NumProp_pcp() As JoinCondition
            Get
                If _NumProp_pcp_J Is Nothing Then
                    _NumProp_pcp_J = TearOff.NumProp_pcp
                End If
                Return _NumProp_pcp_J
            End Get
        End Property


        Public ReadOnly Property NumPcs_pcp() As JoinCondition
            Get
                If _NumPcs_pcp_J Is Nothing Then
                    ' A condition cached here stays on this wrapper only. If another wrapper
                    ' clears the same join entry, this field keeps its old object until this
                    ' wrapper's own ClearJoinConditions runs.
                    _NumPcs_pcp_J = TearOff.NumPcs_pcp
                End If
                Return _NumPcs_pcp_J
            End Get
        End Property


        Public ReadOnly Property NumParcel_pcp() As JoinCondition
            Get
                If _NumParcel_pcp_J Is Nothing Then
                    _NumParcel_pcp_J = TearOff.NumParcel_pcp
                End If
                Return _NumParcel_pcp_J
            End Get
        End Property


        Public ReadOnly Property PorcentRec_pcp() As JoinCondition
            Get
                If _PorcentRec_pcp_J Is Nothing Then
                    ' For example, reading Joins("p").PorcentRec_pcp twice builds two wrappers.
                    ' The first creates and stores the condition; the second starts with an empty
                    ' cache, goes to TearOff, finds "PorcentRec_pcp" and returns that same object.
                    _PorcentRec_pcp_J = TearOff.PorcentRec_pcp
                End If
                Return _PorcentRec_pcp_J
            End Get
        End Property


        Public ReadOnly Property PorcentParcCom_pcp() As JoinCondition
            Get
                If _PorcentParcCom_pcp_J Is Nothing Then
                    _PorcentParcCom_pcp_J = TearOff.PorcentParcCom_pcp
                End If
                Return _PorcentParcCom_pcp_J
            End Get
        End Property


        Public ReadOnly Property FormaLiberacao_pcp() As JoinCondition
            Get
                If _FormaLiberacao_pcp_J Is Nothing Then
                    _FormaLiberacao_pcp_J = TearOff.FormaLiberacao_pcp
                End If
                Return _FormaLiberacao_pcp_J
            End Get
        End Property


        Public ReadOnly Property NumParcelaProposta_pcp() As JoinCondition
            Get
                If _NumParcelaProposta_pcp_J Is Nothing Then
                    _NumParcelaProposta_pcp_J = TearOff.NumParcelaProposta_pcp
                End If
                Return _NumParcelaProposta_pcp_J
            End Get
        End Property


        Public ReadOnly Property TipoPar_pcp() As JoinCondition
            Get
                If _TipoPar_pcp_J Is Nothing Then
                    _TipoPar_pcp_J = TearOff.TipoPar_pcp
                End If
                Return _TipoPar_pcp_J
            End Get
        End Property


        Public ReadOnly Property CodigoStatusEscritura_pcp() As JoinCondition
            Get
                If _CodigoStatusEscritura_pcp_J Is Nothing Then
                    _CodigoStatusEscritura_pcp_J = TearOff.CodigoStatusEscritura_pcp
                End If
                Return _CodigoStatusEscritura_pcp_J
            End Get
        End Property


        Public ReadOnly Property ParcelamentoAut_pcp() As JoinCondition
            Get
                If _ParcelamentoAut_pcp_J Is Nothing Then
                    _ParcelamentoAut_pcp_J = TearOff.ParcelamentoAut_pcp
                End If
                Return _ParcelamentoAut_pcp_J
            End Get
        End Property


        ''' <summary>
        ''' These are reset only by ClearJoinConditions. Since JoinsProxy builds short-lived
        ''' wrappers, they matter mainly when one wrapper is kept in a variable and read several
        ''' times.
        ''' </summary>
        Private _NumProp_pcp_J As JoinCondition = Nothing

        Private _NumPcs_pcp_J As JoinCondition = Nothing

        Private _NumParcel_pcp_J As JoinCondition = Nothing

        Private _PorcentRec_pcp_J As JoinCondition = Nothing

        Private _PorcentParcCom_pcp_J As JoinCondition = Nothing

        Private _FormaLiberacao_pcp_J As JoinCondition = Nothing

        Private _NumParcelaProposta_pcp_J As JoinCondition = Nothing

        Private _TipoPar_pcp_J As JoinCondition = Nothing

        Private _CodigoStatusEscritura_pcp_J As JoinCondition = Nothing

        Private _ParcelamentoAut_pcp_J As JoinCondition = Nothing


        ''' <summary>
        ''' JParameter is the join entry this clause reads and writes. TearOff uses it for every
        ''' per-column condition.
        ''' </summary>
        Public Sub New(JParameter As JoinParameter)

            ' Nothing is accepted without a check. It fails later with a NullReferenceException on
            ' the first member that reaches the join entry, such as AddResultColumn or a TearOff
            ' property.
            Me._joinparameter = JParameter

        End Sub
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' This is the join list for the entity. The entity's Joins property hands it to the query
    ''' when it is first read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias not in the list. Otherwise it wraps the stored
        ''' JoinParameter in a new JoinClause on every call.
        ''' </summary>
        Public Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' The alias is checked first, so a missing alias returns Nothing instead of
                ' reaching the base indexer. Callers must test the result: Joins("x").NumProp_pcp
                ' throws NullReferenceException when "x" is absent.
                If Not Contains(JoinedAlias) Then
                    Return Nothing
                Else
                    ' MyBase is required here. This Default property hides the base Item by name,
                    ' so calling Item(JoinedAlias) without it would call this property again.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

            End Get
        End Property
    End Class

End Class
