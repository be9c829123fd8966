' Maps the FechaApur table onto a row-by-row entity. Typed properties read and write the current
' row through GetField, and the s_ properties expose the same columns as text, with an empty
' string standing for a database null. Queries are built through WhereClause, AggregateClause and
' JoinClause. Each registers conditions with the entity's Query and caches one object per column
' until it is reset. CreateParameters fixes the column list and order shared by the INSERT and the
' UPDATE, while LoadByPrimaryKey and the DELETE use only the three columns from
' GetPrimaryKeyFields. The business methods validate a FechaApurInfo before AddNew, Insert or
' Alter, and copy between that object and the current row with per-column null handling.
#Region "Usings"
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Imports UAUADODB
#End Region

''' <summary>
''' Data access for the FechaApur table, whose key is Empresa_fa, Mes_fa and TipoApur_fa. It is
''' used through the concrete FechaApur class.
''' </summary>
Public MustInherit Class _FechaApur
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each slot is passed with its column name to GetField by
    ''' the typed properties.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' QuerySource serves as the table name in LoadAll, LoadByPrimaryKey, the INSERT and DELETE
    ''' text, and where-parameter registration.
    ''' </summary>
    Public Sub New()
        ' Every statement built here takes the table name from this value. LoadAll concatenates it
        ' without brackets, while LoadByPrimaryKey, the INSERT and the DELETE wrap it in square
        ' brackets. The TearOffJoinParameter properties do not read it.
        Me.QuerySource = "FechaApur"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Typed equality filters on this entity's columns. Each property registers its condition
    ''' with the entity's query under QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Only the entity is kept, not its Query. Each property therefore reads entity.Query at
        ''' the moment it registers a condition, and follows whatever query the entity holds then.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause on first read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' A single tear-off serves all 25 cached properties of this clause. It holds
                ' nothing but the back-reference, so sharing it ties no column to another.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Uncached builders behind the WhereClause properties. Each property pairs a ColumnNames
        ''' constant with the matching Parameters definition, fixes the operand at Equal, and
        ''' registers the condition before handing it back.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning WhereClause so that its private _entity field can be reached. A
            ''' nested class may read private members of the class that contains it.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read builds a new WhereParameter and registers it with the query. Reading
            ''' this property twice therefore adds two conditions on Empresa_fa. That is the way
            ''' to put two conditions on one column, such as the two ends of a range.
            ''' </summary>
            Public ReadOnly Property Empresa_fa() As WhereParameter
                Get
                    ' The column name and the parameter come from two places, ColumnNames and
                    ' Parameters. A renamed column must change in both, or the condition would
                    ' name one column while binding a parameter declared for another.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_fa, Parameters.Empresa_fa, WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, that is, "FechaApur".
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Registration has already happened when this returns, so a caller that
                    ' ignores the result still gets an Empresa_fa filter in the query.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality condition on the DateTime key column Mes_fa. As with the other tear-off
            ''' properties, a second read registers a second condition instead of reusing the first.
            ''' </summary>
            Public ReadOnly Property Mes_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_fa, Parameters.Mes_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on the TinyInt key column TipoApur_fa. Its parameter comes from
            ''' Parameters.TipoApur_fa, declared with size 0.
            ''' </summary>
            Public ReadOnly Property TipoApur_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoApur_fa, Parameters.TipoApur_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Status_fa is a SmallInt column outside the key. Its condition is built the same way
            ''' as the key columns' conditions.
            ''' </summary>
            Public ReadOnly Property Status_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_fa, Parameters.Status_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on Quem_fa, whose parameter is VarChar of size 8. Reading this twice puts
            ''' two independent Quem_fa conditions into the query.
            ''' </summary>
            Public ReadOnly Property Quem_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Quem_fa, Parameters.Quem_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on the Double column OutDebDI_fa. It is bound through the adDouble
            ''' parameter built with 18 and 6, not through a SqlDbType.
            ''' </summary>
            Public ReadOnly Property OutDebDI_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.OutDebDI_fa, Parameters.OutDebDI_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EstCreDI_fa uses the same adDouble parameter form as OutDebDI_fa; only the name
            ''' differs.
            ''' </summary>
            Public ReadOnly Property EstCreDI_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EstCreDI_fa, Parameters.EstCreDI_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on OutCreCI_fa, another Double column with an adDouble parameter.
            ''' </summary>
            Public ReadOnly Property OutCreCI_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.OutCreCI_fa, Parameters.OutCreCI_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on EstDebCI_fa. Like the other Double columns, its parameter comes from
            ''' the DataTypeEnum overload of CriaADODBAParameter.
            ''' </summary>
            Public ReadOnly Property EstDebCI_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EstDebCI_fa, Parameters.EstDebCI_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on DeducAp_fa, a Double column registered under QuerySource like the rest.
            ''' </summary>
            Public ReadOnly Property DeducAp_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DeducAp_fa, Parameters.DeducAp_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on SaldoTrans_fa, a Double column with the adDouble parameter form.
            ''' </summary>
            Public ReadOnly Property SaldoTrans_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SaldoTrans_fa, Parameters.SaldoTrans_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on NumRec_fa, a VarChar column of size 10.
            ''' </summary>
            Public ReadOnly Property NumRec_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRec_fa, Parameters.NumRec_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on DataRec_fa, a DateTime column outside the key, with a size-0 DateTime
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property DataRec_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRec_fa, Parameters.DataRec_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on VlOrgRec_fa, a Double column declared through the adDouble overload.
            ''' </summary>
            Public ReadOnly Property VlOrgRec_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.VlOrgRec_fa, Parameters.VlOrgRec_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on DataEntInf_fa. It is one of four DateTime columns, together with
            ''' Mes_fa, DataRec_fa and DataVenc_fa.
            ''' </summary>
            Public ReadOnly Property DataEntInf_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEntInf_fa, Parameters.DataEntInf_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on LocalEntInf_fa, a VarChar column of size 100.
            ''' </summary>
            Public ReadOnly Property LocalEntInf_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.LocalEntInf_fa, Parameters.LocalEntInf_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on CodigoObrigacao_fa, the shortest text column at VarChar size 3.
            ''' </summary>
            Public ReadOnly Property CodigoObrigacao_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoObrigacao_fa, Parameters.CodigoObrigacao_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on DataVenc_fa, a DateTime column with a size-0 parameter.
            ''' </summary>
            Public ReadOnly Property DataVenc_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVenc_fa, Parameters.DataVenc_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on NumCimp_fa, the one column bound as SqlDbType.Int.
            ''' </summary>
            Public ReadOnly Property NumCimp_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCimp_fa, Parameters.NumCimp_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on NumeroProcesso_fa, a VarChar column of size 15.
            ''' </summary>
            Public ReadOnly Property NumeroProcesso_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroProcesso_fa, Parameters.NumeroProcesso_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on IndicadorOrigemProc_fa, a TinyInt column held as a Byte by its typed
            ''' property.
            ''' </summary>
            Public ReadOnly Property IndicadorOrigemProc_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndicadorOrigemProc_fa, Parameters.IndicadorOrigemProc_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on DescrProcesso_fa, a VarChar column of size 255.
            ''' </summary>
            Public ReadOnly Property DescrProcesso_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrProcesso_fa, Parameters.DescrProcesso_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on DescrCompl_fa, a VarChar column of size 500.
            ''' </summary>
            Public ReadOnly Property DescrCompl_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrCompl_fa, Parameters.DescrCompl_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on OutDebDoc_fa, a Double column with the adDouble parameter form.
            ''' </summary>
            Public ReadOnly Property OutDebDoc_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.OutDebDoc_fa, Parameters.OutDebDoc_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on OutCreDoc_fa, the last of the 25 columns in the order CreateParameters
            ''' uses.
            ''' </summary>
            Public ReadOnly Property OutCreDoc_fa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.OutCreDoc_fa, Parameters.OutCreDoc_fa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Assigned only by the constructor. Every condition built here therefore goes to the
            ''' entity of the WhereClause that created this tear-off.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers one condition through TearOff and caches it. Later reads
        ''' return the same object and add nothing, so repeated reads filter on Empresa_fa only
        ''' once.
        ''' </summary>
        Public ReadOnly Property Empresa_fa() As WhereParameter
            Get
                If _Empresa_fa_W Is Nothing Then
                    _Empresa_fa_W = TearOff.Empresa_fa
                End If
                Return _Empresa_fa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Mes_fa_W. A range on Mes_fa needs two conditions, which only TearOff.Mes_fa
        ''' can supply, because this property yields one condition until reset.
        ''' </summary>
        Public ReadOnly Property Mes_fa() As WhereParameter
            Get
                If _Mes_fa_W Is Nothing Then
                    _Mes_fa_W = TearOff.Mes_fa
                End If
                Return _Mes_fa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _TipoApur_fa_W. Together with Empresa_fa and Mes_fa, it lets a caller filter
        ''' on the full three-column key.
        ''' </summary>
        Public ReadOnly Property TipoApur_fa() As WhereParameter
            Get
                If _TipoApur_fa_W Is Nothing Then
                    _TipoApur_fa_W = TearOff.TipoApur_fa
                End If
                Return _TipoApur_fa_W
            End Get
        End Property

        ''' <summary>
        ''' Status_fa filter, registered on the first read and returned unchanged until
        ''' WhereClauseReset clears _Status_fa_W.
        ''' </summary>
        Public ReadOnly Property Status_fa() As WhereParameter
            Get
                If _Status_fa_W Is Nothing Then
                    _Status_fa_W = TearOff.Status_fa
                End If
                Return _Status_fa_W
            End Get
        End Property

        ''' <summary>
        ''' Quem_fa filter. Later reads return the same object held in _Quem_fa_W and add nothing to
        ''' the query.
        ''' </summary>
        Public ReadOnly Property Quem_fa() As WhereParameter
            Get
                If _Quem_fa_W Is Nothing Then
                    _Quem_fa_W = TearOff.Quem_fa
                End If
                Return _Quem_fa_W
            End Get
        End Property

        ''' <summary>
        ''' OutDebDI_fa filter, cached so that repeated reads in one query do not stack equal
        ''' conditions.
        ''' </summary>
        Public ReadOnly Property OutDebDI_fa() As WhereParameter
            Get
                If _OutDebDI_fa_W Is Nothing Then
                    _OutDebDI_fa_W = TearOff.OutDebDI_fa
                End If
                Return _OutDebDI_fa_W
            End Get
        End Property

        ''' <summary>
        ''' EstCreDI_fa filter, kept in _EstCreDI_fa_W from the first read until the reset.
        ''' </summary>
        Public ReadOnly Property EstCreDI_fa() As WhereParameter
            Get
                If _EstCreDI_fa_W Is Nothing Then
                    _EstCreDI_fa_W = TearOff.EstCreDI_fa
                End If
                Return _EstCreDI_fa_W
            End Get
        End Property

        ''' <summary>
        ''' OutCreCI_fa filter. The first read goes through TearOff.OutCreCI_fa, which does the
        ''' registration.
        ''' </summary>
        Public ReadOnly Property OutCreCI_fa() As WhereParameter
            Get
                If _OutCreCI_fa_W Is Nothing Then
                    _OutCreCI_fa_W = TearOff.OutCreCI_fa
                End If
                Return _OutCreCI_fa_W
            End Get
        End Property

        ''' <summary>
        ''' EstDebCI_fa filter, cached like the others in its own _W field.
        ''' </summary>
        Public ReadOnly Property EstDebCI_fa() As WhereParameter
            Get
                If _EstDebCI_fa_W Is Nothing Then
                    _EstDebCI_fa_W = TearOff.EstDebCI_fa
                End If
                Return _EstDebCI_fa_W
            End Get
        End Property

        ''' <summary>
        ''' DeducAp_fa filter. Only a reset makes the next read register a new one.
        ''' </summary>
        Public ReadOnly Property DeducAp_fa() As WhereParameter
            Get
                If _DeducAp_fa_W Is Nothing Then
                    _DeducAp_fa_W = TearOff.DeducAp_fa
                End If
                Return _DeducAp_fa_W
            End Get
        End Property

        ''' <summary>
        ''' SaldoTrans_fa filter, created once through the tear-off and then reused.
        ''' </summary>
        Public ReadOnly Property SaldoTrans_fa() As WhereParameter
            Get
                If _SaldoTrans_fa_W Is Nothing Then
                    _SaldoTrans_fa_W = TearOff.SaldoTrans_fa
                End If
                Return _SaldoTrans_fa_W
            End Get
        End Property

        ''' <summary>
        ''' NumRec_fa filter, registered once per reset cycle.
        ''' </summary>
        Public ReadOnly Property NumRec_fa() As WhereParameter
            Get
                If _NumRec_fa_W Is Nothing Then
                    _NumRec_fa_W = TearOff.NumRec_fa
                End If
                Return _NumRec_fa_W
            End Get
        End Property

        ''' <summary>
        ''' DataRec_fa filter. For a date range on this column, use TearOff.DataRec_fa twice
        ''' instead.
        ''' </summary>
        Public ReadOnly Property DataRec_fa() As WhereParameter
            Get
                If _DataRec_fa_W Is Nothing Then
                    _DataRec_fa_W = TearOff.DataRec_fa
                End If
                Return _DataRec_fa_W
            End Get
        End Property

        ''' <summary>
        ''' VlOrgRec_fa filter, cached in _VlOrgRec_fa_W.
        ''' </summary>
        Public ReadOnly Property VlOrgRec_fa() As WhereParameter
            Get
                If _VlOrgRec_fa_W Is Nothing Then
                    _VlOrgRec_fa_W = TearOff.VlOrgRec_fa
                End If
                Return _VlOrgRec_fa_W
            End Get
        End Property

        ''' <summary>
        ''' DataEntInf_fa filter. Same one-condition rule as the other DateTime columns.
        ''' </summary>
        Public ReadOnly Property DataEntInf_fa() As WhereParameter
            Get
                If _DataEntInf_fa_W Is Nothing Then
                    _DataEntInf_fa_W = TearOff.DataEntInf_fa
                End If
                Return _DataEntInf_fa_W
            End Get
        End Property

        ''' <summary>
        ''' LocalEntInf_fa filter, cached after its first registration.
        ''' </summary>
        Public ReadOnly Property LocalEntInf_fa() As WhereParameter
            Get
                If _LocalEntInf_fa_W Is Nothing Then
                    _LocalEntInf_fa_W = TearOff.LocalEntInf_fa
                End If
                Return _LocalEntInf_fa_W
            End Get
        End Property

        ''' <summary>
        ''' CodigoObrigacao_fa filter. Later reads return the cached object without touching the
        ''' query.
        ''' </summary>
        Public ReadOnly Property CodigoObrigacao_fa() As WhereParameter
            Get
                If _CodigoObrigacao_fa_W Is Nothing Then
                    _CodigoObrigacao_fa_W = TearOff.CodigoObrigacao_fa
                End If
                Return _CodigoObrigacao_fa_W
            End Get
        End Property

        ''' <summary>
        ''' DataVenc_fa filter, registered on the first read only.
        ''' </summary>
        Public ReadOnly Property DataVenc_fa() As WhereParameter
            Get
                If _DataVenc_fa_W Is Nothing Then
                    _DataVenc_fa_W = TearOff.DataVenc_fa
                End If
                Return _DataVenc_fa_W
            End Get
        End Property

        ''' <summary>
        ''' NumCimp_fa filter, cached in _NumCimp_fa_W until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumCimp_fa() As WhereParameter
            Get
                If _NumCimp_fa_W Is Nothing Then
                    _NumCimp_fa_W = TearOff.NumCimp_fa
                End If
                Return _NumCimp_fa_W
            End Get
        End Property

        ''' <summary>
        ''' NumeroProcesso_fa filter, one registration per reset cycle.
        ''' </summary>
        Public ReadOnly Property NumeroProcesso_fa() As WhereParameter
            Get
                If _NumeroProcesso_fa_W Is Nothing Then
                    _NumeroProcesso_fa_W = TearOff.NumeroProcesso_fa
                End If
                Return _NumeroProcesso_fa_W
            End Get
        End Property

        ''' <summary>
        ''' IndicadorOrigemProc_fa filter, held in _IndicadorOrigemProc_fa_W after the first read.
        ''' </summary>
        Public ReadOnly Property IndicadorOrigemProc_fa() As WhereParameter
            Get
                If _IndicadorOrigemProc_fa_W Is Nothing Then
                    _IndicadorOrigemProc_fa_W = TearOff.IndicadorOrigemProc_fa
                End If
                Return _IndicadorOrigemProc_fa_W
            End Get
        End Property

        ''' <summary>
        ''' DescrProcesso_fa filter, cached like the other text columns.
        ''' </summary>
        Public ReadOnly Property DescrProcesso_fa() As WhereParameter
            Get
                If _DescrProcesso_fa_W Is Nothing Then
                    _DescrProcesso_fa_W = TearOff.DescrProcesso_fa
                End If
                Return _DescrProcesso_fa_W
            End Get
        End Property

        ''' <summary>
        ''' DescrCompl_fa filter. The first read registers it and later reads reuse it.
        ''' </summary>
        Public ReadOnly Property DescrCompl_fa() As WhereParameter
            Get
                If _DescrCompl_fa_W Is Nothing Then
                    _DescrCompl_fa_W = TearOff.DescrCompl_fa
                End If
                Return _DescrCompl_fa_W
            End Get
        End Property

        ''' <summary>
        ''' OutDebDoc_fa filter, cached in _OutDebDoc_fa_W.
        ''' </summary>
        Public ReadOnly Property OutDebDoc_fa() As WhereParameter
            Get
                If _OutDebDoc_fa_W Is Nothing Then
                    _OutDebDoc_fa_W = TearOff.OutDebDoc_fa
                End If
                Return _OutDebDoc_fa_W
            End Get
        End Property

        ''' <summary>
        ''' OutCreDoc_fa filter, the last cached property. Its cache is the last one cleared in
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property OutCreDoc_fa() As WhereParameter
            Get
                If _OutCreDoc_fa_W Is Nothing Then
                    _OutCreDoc_fa_W = TearOff.OutCreDoc_fa
                End If
                Return _OutCreDoc_fa_W
            End Get
        End Property

        ''' <summary>
        ''' Both halves of the reset are needed. Flushing only the query would leave the cached
        ''' properties returning parameters the query no longer holds, so reusing them would add
        ''' no condition. Clearing only the cache would leave the old conditions in the query,
        ''' and the next property read would add duplicates.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' One assignment per cached property, 25 in all. A column added to the class needs its
            ' cache cleared here too, or its property would keep returning a condition the flush
            ' has removed.
            _Empresa_fa_W = Nothing
            _Mes_fa_W = Nothing
            _TipoApur_fa_W = Nothing
            _Status_fa_W = Nothing
            _Quem_fa_W = Nothing
            _OutDebDI_fa_W = Nothing
            _EstCreDI_fa_W = Nothing
            _OutCreCI_fa_W = Nothing
            _EstDebCI_fa_W = Nothing
            _DeducAp_fa_W = Nothing
            _SaldoTrans_fa_W = Nothing
            _NumRec_fa_W = Nothing
            _DataRec_fa_W = Nothing
            _VlOrgRec_fa_W = Nothing
            _DataEntInf_fa_W = Nothing
            _LocalEntInf_fa_W = Nothing
            _CodigoObrigacao_fa_W = Nothing
            _DataVenc_fa_W = Nothing
            _NumCimp_fa_W = Nothing
            _NumeroProcesso_fa_W = Nothing
            _IndicadorOrigemProc_fa_W = Nothing
            _DescrProcesso_fa_W = Nothing
            _DescrCompl_fa_W = Nothing
            _OutDebDoc_fa_W = Nothing
            _OutCreDoc_fa_W = Nothing

            ' This removes every where parameter from the query, including any added through
            ' TearOff, not only the cached ones.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' A _W field stays Nothing until its property is first read and returns to Nothing in
        ''' WhereClauseReset. A non-Nothing value marks a condition this clause has already
        ''' registered.
        ''' </summary>
        Private _Empresa_fa_W As WhereParameter = Nothing
        Private _Mes_fa_W As WhereParameter = Nothing
        Private _TipoApur_fa_W As WhereParameter = Nothing
        Private _Status_fa_W As WhereParameter = Nothing
        Private _Quem_fa_W As WhereParameter = Nothing
        Private _OutDebDI_fa_W As WhereParameter = Nothing
        Private _EstCreDI_fa_W As WhereParameter = Nothing
        Private _OutCreCI_fa_W As WhereParameter = Nothing
        Private _EstDebCI_fa_W As WhereParameter = Nothing
        Private _DeducAp_fa_W As WhereParameter = Nothing
        Private _SaldoTrans_fa_W As WhereParameter = Nothing
        Private _NumRec_fa_W As WhereParameter = Nothing
        Private _DataRec_fa_W As WhereParameter = Nothing
        Private _VlOrgRec_fa_W As WhereParameter = Nothing
        Private _DataEntInf_fa_W As WhereParameter = Nothing
        Private _LocalEntInf_fa_W As WhereParameter = Nothing
        Private _CodigoObrigacao_fa_W As WhereParameter = Nothing
        Private _DataVenc_fa_W As WhereParameter = Nothing
        Private _NumCimp_fa_W As WhereParameter = Nothing
        Private _NumeroProcesso_fa_W As WhereParameter = Nothing
        Private _IndicadorOrigemProc_fa_W As WhereParameter = Nothing
        Private _DescrProcesso_fa_W As WhereParameter = Nothing
        Private _DescrCompl_fa_W As WhereParameter = Nothing
        Private _OutDebDoc_fa_W As WhereParameter = Nothing
        Private _OutCreDoc_fa_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose query receives every condition built by this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Stays Nothing until TearOff is first read. WhereClauseReset leaves it in place, since it
        ''' carries no per-column state.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

    End Class

    ''' <summary>
    ''' One WhereClause per entity instance, created on first read.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is built against Me, so its caches last as long as this entity.
            ' Conditions cached for an earlier query stay in effect until WhereClauseReset runs.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    ''' <summary>
    ''' Assigned only inside Where, so one entity never swaps its clause for another.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Typed aggregate parameters on this entity's columns, with the same caching rules as
    ''' WhereClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' As with WhereClause, only the entity is kept, and its Query is read each time an
        ''' aggregate is registered.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Created on first read and shared by all 25 cached aggregate properties of this
                ' clause.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Uncached builders for aggregates. Each property pairs the column name with its
        ''' parameter, constructs an AggregateParameter without an operand, and registers it before
        ''' returning it.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the owning AggregateClause so that its private _entity can be reached from
            ''' this nested class.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read creates and registers a new AggregateParameter, so two reads add two
            ''' aggregates on the same column.
            ''' </summary>
            Public ReadOnly Property Empresa_fa() As AggregateParameter
                Get
                    ' AddAggregateParameter receives only the parameter; unlike the where
                    ' registration, no QuerySource argument is passed.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_fa, Parameters.Empresa_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mes_fa() As AggregateParameter
                Get
                    ' Aggregate on the DateTime key column Mes_fa. A second read adds a second
                    ' aggregate.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_fa, Parameters.Mes_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoApur_fa() As AggregateParameter
                Get
                    ' Aggregate on the TinyInt key column TipoApur_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoApur_fa, Parameters.TipoApur_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_fa() As AggregateParameter
                Get
                    ' Aggregate on the SmallInt column Status_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_fa, Parameters.Status_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Quem_fa() As AggregateParameter
                Get
                    ' Aggregate on Quem_fa, a VarChar column of size 8.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_fa, Parameters.Quem_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OutDebDI_fa() As AggregateParameter
                Get
                    ' Aggregate on the Double column OutDebDI_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OutDebDI_fa, Parameters.OutDebDI_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EstCreDI_fa() As AggregateParameter
                Get
                    ' Aggregate on the Double column EstCreDI_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EstCreDI_fa, Parameters.EstCreDI_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OutCreCI_fa() As AggregateParameter
                Get
                    ' Aggregate on the Double column OutCreCI_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OutCreCI_fa, Parameters.OutCreCI_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EstDebCI_fa() As AggregateParameter
                Get
                    ' Aggregate on the Double column EstDebCI_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EstDebCI_fa, Parameters.EstDebCI_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeducAp_fa() As AggregateParameter
                Get
                    ' Aggregate on the Double column DeducAp_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DeducAp_fa, Parameters.DeducAp_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SaldoTrans_fa() As AggregateParameter
                Get
                    ' Aggregate on the Double column SaldoTrans_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SaldoTrans_fa, Parameters.SaldoTrans_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRec_fa() As AggregateParameter
                Get
                    ' Aggregate on NumRec_fa, a VarChar column of size 10.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRec_fa, Parameters.NumRec_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRec_fa() As AggregateParameter
                Get
                    ' Aggregate on the DateTime column DataRec_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRec_fa, Parameters.DataRec_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlOrgRec_fa() As AggregateParameter
                Get
                    ' Aggregate on the Double column VlOrgRec_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VlOrgRec_fa, Parameters.VlOrgRec_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEntInf_fa() As AggregateParameter
                Get
                    ' Aggregate on the DateTime column DataEntInf_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEntInf_fa, Parameters.DataEntInf_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LocalEntInf_fa() As AggregateParameter
                Get
                    ' Aggregate on LocalEntInf_fa, a VarChar column of size 100.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LocalEntInf_fa, Parameters.LocalEntInf_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoObrigacao_fa() As AggregateParameter
                Get
                    ' Aggregate on CodigoObrigacao_fa, a VarChar column of size 3.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoObrigacao_fa, Parameters.CodigoObrigacao_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVenc_fa() As AggregateParameter
                Get
                    ' Aggregate on the DateTime column DataVenc_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVenc_fa, Parameters.DataVenc_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimp_fa() As AggregateParameter
                Get
                    ' Aggregate on NumCimp_fa, the Int column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCimp_fa, Parameters.NumCimp_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroProcesso_fa() As AggregateParameter
                Get
                    ' Aggregate on NumeroProcesso_fa, a VarChar column of size 15.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumeroProcesso_fa, Parameters.NumeroProcesso_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndicadorOrigemProc_fa() As AggregateParameter
                Get
                    ' Aggregate on the TinyInt column IndicadorOrigemProc_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndicadorOrigemProc_fa, Parameters.IndicadorOrigemProc_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrProcesso_fa() As AggregateParameter
                Get
                    ' Aggregate on DescrProcesso_fa, a VarChar column of size 255.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrProcesso_fa, Parameters.DescrProcesso_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrCompl_fa() As AggregateParameter
                Get
                    ' Aggregate on DescrCompl_fa, a VarChar column of size 500.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrCompl_fa, Parameters.DescrCompl_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OutDebDoc_fa() As AggregateParameter
                Get
                    ' Aggregate on the Double column OutDebDoc_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OutDebDoc_fa, Parameters.OutDebDoc_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OutCreDoc_fa() As AggregateParameter
                Get
                    ' Aggregate on the Double column OutCreDoc_fa.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OutCreDoc_fa, Parameters.OutCreDoc_fa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set only by the constructor, so every aggregate built here reaches the query of the
            ''' same entity.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers one aggregate through TearOff and caches it. Later reads
        ''' return the same object and add nothing.
        ''' </summary>
        Public ReadOnly Property Empresa_fa() As AggregateParameter
            Get
                If _Empresa_fa_W Is Nothing Then
                    _Empresa_fa_W = TearOff.Empresa_fa
                End If
                Return _Empresa_fa_W
            End Get
        End Property

        ''' <summary>
        ''' Mes_fa aggregate, cached in _Mes_fa_W. To get two aggregates on Mes_fa, read
        ''' TearOff.Mes_fa twice.
        ''' </summary>
        Public ReadOnly Property Mes_fa() As AggregateParameter
            Get
                If _Mes_fa_W Is Nothing Then
                    _Mes_fa_W = TearOff.Mes_fa
                End If
                Return _Mes_fa_W
            End Get
        End Property

        ''' <summary>
        ''' TipoApur_fa aggregate, registered on the first read only.
        ''' </summary>
        Public ReadOnly Property TipoApur_fa() As AggregateParameter
            Get
                If _TipoApur_fa_W Is Nothing Then
                    _TipoApur_fa_W = TearOff.TipoApur_fa
                End If
                Return _TipoApur_fa_W
            End Get
        End Property

        ''' <summary>
        ''' Status_fa aggregate, reused until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Status_fa() As AggregateParameter
            Get
                If _Status_fa_W Is Nothing Then
                    _Status_fa_W = TearOff.Status_fa
                End If
                Return _Status_fa_W
            End Get
        End Property

        ''' <summary>
        ''' Quem_fa aggregate, held in _Quem_fa_W.
        ''' </summary>
        Public ReadOnly Property Quem_fa() As AggregateParameter
            Get
                If _Quem_fa_W Is Nothing Then
                    _Quem_fa_W = TearOff.Quem_fa
                End If
                Return _Quem_fa_W
            End Get
        End Property

        ''' <summary>
        ''' OutDebDI_fa aggregate, one registration per reset cycle.
        ''' </summary>
        Public ReadOnly Property OutDebDI_fa() As AggregateParameter
            Get
                If _OutDebDI_fa_W Is Nothing Then
                    _OutDebDI_fa_W = TearOff.OutDebDI_fa
                End If
                Return _OutDebDI_fa_W
            End Get
        End Property

        ''' <summary>
        ''' EstCreDI_fa aggregate, cached after the first read.
        ''' </summary>
        Public ReadOnly Property EstCreDI_fa() As AggregateParameter
            Get
                If _EstCreDI_fa_W Is Nothing Then
                    _EstCreDI_fa_W = TearOff.EstCreDI_fa
                End If
                Return _EstCreDI_fa_W
            End Get
        End Property

        ''' <summary>
        ''' OutCreCI_fa aggregate. Later reads add nothing to the query.
        ''' </summary>
        Public ReadOnly Property OutCreCI_fa() As AggregateParameter
            Get
                If _OutCreCI_fa_W Is Nothing Then
                    _OutCreCI_fa_W = TearOff.OutCreCI_fa
                End If
                Return _OutCreCI_fa_W
            End Get
        End Property

        ''' <summary>
        ''' EstDebCI_fa aggregate, cached in _EstDebCI_fa_W.
        ''' </summary>
        Public ReadOnly Property EstDebCI_fa() As AggregateParameter
            Get
                If _EstDebCI_fa_W Is Nothing Then
                    _EstDebCI_fa_W = TearOff.EstDebCI_fa
                End If
                Return _EstDebCI_fa_W
            End Get
        End Property

        ''' <summary>
        ''' DeducAp_fa aggregate, registered once through the tear-off.
        ''' </summary>
        Public ReadOnly Property DeducAp_fa() As AggregateParameter
            Get
                If _DeducAp_fa_W Is Nothing Then
                    _DeducAp_fa_W = TearOff.DeducAp_fa
                End If
                Return _DeducAp_fa_W
            End Get
        End Property

        ''' <summary>
        ''' SaldoTrans_fa aggregate, reused until reset.
        ''' </summary>
        Public ReadOnly Property SaldoTrans_fa() As AggregateParameter
            Get
                If _SaldoTrans_fa_W Is Nothing Then
                    _SaldoTrans_fa_W = TearOff.SaldoTrans_fa
                End If
                Return _SaldoTrans_fa_W
            End Get
        End Property

        ''' <summary>
        ''' NumRec_fa aggregate, cached in _NumRec_fa_W.
        ''' </summary>
        Public ReadOnly Property NumRec_fa() As AggregateParameter
            Get
                If _NumRec_fa_W Is Nothing Then
                    _NumRec_fa_W = TearOff.NumRec_fa
                End If
                Return _NumRec_fa_W
            End Get
        End Property

        ''' <summary>
        ''' DataRec_fa aggregate, registered on the first read only.
        ''' </summary>
        Public ReadOnly Property DataRec_fa() As AggregateParameter
            Get
                If _DataRec_fa_W Is Nothing Then
                    _DataRec_fa_W = TearOff.DataRec_fa
                End If
                Return _DataRec_fa_W
            End Get
        End Property

        ''' <summary>
        ''' VlOrgRec_fa aggregate, one per reset cycle.
        ''' </summary>
        Public ReadOnly Property VlOrgRec_fa() As AggregateParameter
            Get
                If _VlOrgRec_fa_W Is Nothing Then
                    _VlOrgRec_fa_W = TearOff.VlOrgRec_fa
                End If
                Return _VlOrgRec_fa_W
            End Get
        End Property

        ''' <summary>
        ''' DataEntInf_fa aggregate, held in _DataEntInf_fa_W.
        ''' </summary>
        Public ReadOnly Property DataEntInf_fa() As AggregateParameter
            Get
                If _DataEntInf_fa_W Is Nothing Then
                    _DataEntInf_fa_W = TearOff.DataEntInf_fa
                End If
                Return _DataEntInf_fa_W
            End Get
        End Property

        ''' <summary>
        ''' LocalEntInf_fa aggregate, cached after its first registration.
        ''' </summary>
        Public ReadOnly Property LocalEntInf_fa() As AggregateParameter
            Get
                If _LocalEntInf_fa_W Is Nothing Then
                    _LocalEntInf_fa_W = TearOff.LocalEntInf_fa
                End If
                Return _LocalEntInf_fa_W
            End Get
        End Property

        ''' <summary>
        ''' CodigoObrigacao_fa aggregate, reused until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property CodigoObrigacao_fa() As AggregateParameter
            Get
                If _CodigoObrigacao_fa_W Is Nothing Then
                    _CodigoObrigacao_fa_W = TearOff.CodigoObrigacao_fa
                End If
                Return _CodigoObrigacao_fa_W
            End Get
        End Property

        ''' <summary>
        ''' DataVenc_fa aggregate, cached in _DataVenc_fa_W.
        ''' </summary>
        Public ReadOnly Property DataVenc_fa() As AggregateParameter
            Get
                If _DataVenc_fa_W Is Nothing Then
                    _DataVenc_fa_W = TearOff.DataVenc_fa
                End If
                Return _DataVenc_fa_W
            End Get
        End Property

        ''' <summary>
        ''' NumCimp_fa aggregate, registered once through the tear-off.
        ''' </summary>
        Public ReadOnly Property NumCimp_fa() As AggregateParameter
            Get
                If _NumCimp_fa_W Is Nothing Then
                    _NumCimp_fa_W = TearOff.NumCimp_fa
                End If
                Return _NumCimp_fa_W
            End Get
        End Property

        ''' <summary>
        ''' NumeroProcesso_fa aggregate, one per reset cycle.
        ''' </summary>
        Public ReadOnly Property NumeroProcesso_fa() As AggregateParameter
            Get
                If _NumeroProcesso_fa_W Is Nothing Then
                    _NumeroProcesso_fa_W = TearOff.NumeroProcesso_fa
                End If
                Return _NumeroProcesso_fa_W
            End Get
        End Property

        ''' <summary>
        ''' IndicadorOrigemProc_fa aggregate, held in _IndicadorOrigemProc_fa_W.
        ''' </summary>
        Public ReadOnly Property IndicadorOrigemProc_fa() As AggregateParameter
            Get
                If _IndicadorOrigemProc_fa_W Is Nothing Then
                    _IndicadorOrigemProc_fa_W = TearOff.IndicadorOrigemProc_fa
                End If
                Return _IndicadorOrigemProc_fa_W
            End Get
        End Property

        ''' <summary>
        ''' DescrProcesso_fa aggregate, cached after the first read.
        ''' </summary>
        Public ReadOnly Property DescrProcesso_fa() As AggregateParameter
            Get
                If _DescrProcesso_fa_W Is Nothing Then
                    _DescrProcesso_fa_W = TearOff.DescrProcesso_fa
                End If
                Return _DescrProcesso_fa_W
            End Get
        End Property

        ''' <summary>
        ''' DescrCompl_fa aggregate, reused until reset.
        ''' </summary>
        Public ReadOnly Property DescrCompl_fa() As AggregateParameter
            Get
                If _DescrCompl_fa_W Is Nothing Then
                    _DescrCompl_fa_W = TearOff.DescrCompl_fa
                End If
                Return _DescrCompl_fa_W
            End Get
        End Property

        ''' <summary>
        ''' OutDebDoc_fa aggregate, cached in _OutDebDoc_fa_W.
        ''' </summary>
        Public ReadOnly Property OutDebDoc_fa() As AggregateParameter
            Get
                If _OutDebDoc_fa_W Is Nothing Then
                    _OutDebDoc_fa_W = TearOff.OutDebDoc_fa
                End If
                Return _OutDebDoc_fa_W
            End Get
        End Property

        ''' <summary>
        ''' OutCreDoc_fa aggregate, the last of the 25 cached aggregate properties.
        ''' </summary>
        Public ReadOnly Property OutCreDoc_fa() As AggregateParameter
            Get
                If _OutCreDoc_fa_W Is Nothing Then
                    _OutCreDoc_fa_W = TearOff.OutCreDoc_fa
                End If
                Return _OutCreDoc_fa_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregates and flushes them from the query. Both steps are needed,
        ''' for the same reason as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Clears all 25 aggregate caches. Any new cached aggregate property needs its field
            ' cleared here as well.
            _Empresa_fa_W = Nothing
            _Mes_fa_W = Nothing
            _TipoApur_fa_W = Nothing
            _Status_fa_W = Nothing
            _Quem_fa_W = Nothing
            _OutDebDI_fa_W = Nothing
            _EstCreDI_fa_W = Nothing
            _OutCreCI_fa_W = Nothing
            _EstDebCI_fa_W = Nothing
            _DeducAp_fa_W = Nothing
            _SaldoTrans_fa_W = Nothing
            _NumRec_fa_W = Nothing
            _DataRec_fa_W = Nothing
            _VlOrgRec_fa_W = Nothing
            _DataEntInf_fa_W = Nothing
            _LocalEntInf_fa_W = Nothing
            _CodigoObrigacao_fa_W = Nothing
            _DataVenc_fa_W = Nothing
            _NumCimp_fa_W = Nothing
            _NumeroProcesso_fa_W = Nothing
            _IndicadorOrigemProc_fa_W = Nothing
            _DescrProcesso_fa_W = Nothing
            _DescrCompl_fa_W = Nothing
            _OutDebDoc_fa_W = Nothing
            _OutCreDoc_fa_W = Nothing

            ' Runs after the caches are cleared and reaches the query through _entity.Query, the
            ' same path the tear-off used to register the aggregates.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' These fields share their names with the WhereClause caches, but they live in a separate
        ''' class and hold AggregateParameter objects. Resetting one clause does not touch the
        ''' other.
        ''' </summary>
        Private _Empresa_fa_W As AggregateParameter = Nothing
        Private _Mes_fa_W As AggregateParameter = Nothing
        Private _TipoApur_fa_W As AggregateParameter = Nothing
        Private _Status_fa_W As AggregateParameter = Nothing
        Private _Quem_fa_W As AggregateParameter = Nothing
        Private _OutDebDI_fa_W As AggregateParameter = Nothing
        Private _EstCreDI_fa_W As AggregateParameter = Nothing
        Private _OutCreCI_fa_W As AggregateParameter = Nothing
        Private _EstDebCI_fa_W As AggregateParameter = Nothing
        Private _DeducAp_fa_W As AggregateParameter = Nothing
        Private _SaldoTrans_fa_W As AggregateParameter = Nothing
        Private _NumRec_fa_W As AggregateParameter = Nothing
        Private _DataRec_fa_W As AggregateParameter = Nothing
        Private _VlOrgRec_fa_W As AggregateParameter = Nothing
        Private _DataEntInf_fa_W As AggregateParameter = Nothing
        Private _LocalEntInf_fa_W As AggregateParameter = Nothing
        Private _CodigoObrigacao_fa_W As AggregateParameter = Nothing
        Private _DataVenc_fa_W As AggregateParameter = Nothing
        Private _NumCimp_fa_W As AggregateParameter = Nothing
        Private _NumeroProcesso_fa_W As AggregateParameter = Nothing
        Private _IndicadorOrigemProc_fa_W As AggregateParameter = Nothing
        Private _DescrProcesso_fa_W As AggregateParameter = Nothing
        Private _DescrCompl_fa_W As AggregateParameter = Nothing
        Private _OutDebDoc_fa_W As AggregateParameter = Nothing
        Private _OutCreDoc_fa_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The entity whose query receives every aggregate this clause builds.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Stays Nothing until TearOff is first read and survives AggregateClauseReset.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

    End Class

    ''' <summary>
    ''' One AggregateClause per entity instance, created on first read.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Built against Me, so the aggregate caches last as long as this entity.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    ''' <summary>
    ''' Assigned only inside Aggregate, so the clause is never replaced for this entity.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

#End Region

#Region "Fields Collection"

    ''' <summary>
    ''' One Field per column, all starting as Nothing. Only this entity reaches it, through the
    ''' fields member.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Slot for Empresa_fa. Both Empresa_fa and s_Empresa_fa pass it to GetField, so the typed
        ''' and text views share one slot.
        ''' </summary>
        Public Property Empresa_fa() As Field
            Get
                Return _Empresa_fa
            End Get
            Set
                _Empresa_fa = value
            End Set
        End Property
        Private _Empresa_fa As Field

        ''' <summary>
        ''' Slot for Mes_fa, shared by Mes_fa and s_Mes_fa.
        ''' </summary>
        Public Property Mes_fa() As Field
            Get
                Return _Mes_fa
            End Get
            Set
                _Mes_fa = value
            End Set
        End Property
        Private _Mes_fa As Field

        ''' <summary>
        ''' Slot for TipoApur_fa, used by both its typed and its text property.
        ''' </summary>
        Public Property TipoApur_fa() As Field
            Get
                Return _TipoApur_fa
            End Get
            Set
                _TipoApur_fa = value
            End Set
        End Property
        Private _TipoApur_fa As Field

        ''' <summary>
        ''' Slot for Status_fa, passed to GetField together with its column name.
        ''' </summary>
        Public Property Status_fa() As Field
            Get
                Return _Status_fa
            End Get
            Set
                _Status_fa = value
            End Set
        End Property
        Private _Status_fa As Field

        ''' <summary>
        ''' Slot for Quem_fa, shared by the String property and s_Quem_fa.
        ''' </summary>
        Public Property Quem_fa() As Field
            Get
                Return _Quem_fa
            End Get
            Set
                _Quem_fa = value
            End Set
        End Property
        Private _Quem_fa As Field

        ''' <summary>
        ''' Slot for OutDebDI_fa, read by the Double property and its text form.
        ''' </summary>
        Public Property OutDebDI_fa() As Field
            Get
                Return _OutDebDI_fa
            End Get
            Set
                _OutDebDI_fa = value
            End Set
        End Property
        Private _OutDebDI_fa As Field

        ''' <summary>
        ''' Slot for EstCreDI_fa.
        ''' </summary>
        Public Property EstCreDI_fa() As Field
            Get
                Return _EstCreDI_fa
            End Get
            Set
                _EstCreDI_fa = value
            End Set
        End Property
        Private _EstCreDI_fa As Field

        ''' <summary>
        ''' Slot for OutCreCI_fa.
        ''' </summary>
        Public Property OutCreCI_fa() As Field
            Get
                Return _OutCreCI_fa
            End Get
            Set
                _OutCreCI_fa = value
            End Set
        End Property
        Private _OutCreCI_fa As Field

        ''' <summary>
        ''' Slot for EstDebCI_fa.
        ''' </summary>
        Public Property EstDebCI_fa() As Field
            Get
                Return _EstDebCI_fa
            End Get
            Set
                _EstDebCI_fa = value
            End Set
        End Property
        Private _EstDebCI_fa As Field

        ''' <summary>
        ''' Slot for DeducAp_fa.
        ''' </summary>
        Public Property DeducAp_fa() As Field
            Get
                Return _DeducAp_fa
            End Get
            Set
                _DeducAp_fa = value
            End Set
        End Property
        Private _DeducAp_fa As Field

        ''' <summary>
        ''' Slot for SaldoTrans_fa.
        ''' </summary>
        Public Property SaldoTrans_fa() As Field
            Get
                Return _SaldoTrans_fa
            End Get
            Set
                _SaldoTrans_fa = value
            End Set
        End Property
        Private _SaldoTrans_fa As Field

        ''' <summary>
        ''' Slot for NumRec_fa, shared by the String property and s_NumRec_fa.
        ''' </summary>
        Public Property NumRec_fa() As Field
            Get
                Return _NumRec_fa
            End Get
            Set
                _NumRec_fa = value
            End Set
        End Property
        Private _NumRec_fa As Field

        ''' <summary>
        ''' Slot for DataRec_fa, shared by the DateTime property and s_DataRec_fa.
        ''' </summary>
        Public Property DataRec_fa() As Field
            Get
                Return _DataRec_fa
            End Get
            Set
                _DataRec_fa = value
            End Set
        End Property
        Private _DataRec_fa As Field

        ''' <summary>
        ''' Slot for VlOrgRec_fa.
        ''' </summary>
        Public Property VlOrgRec_fa() As Field
            Get
                Return _VlOrgRec_fa
            End Get
            Set
                _VlOrgRec_fa = value
            End Set
        End Property
        Private _VlOrgRec_fa As Field

        ''' <summary>
        ''' Slot for DataEntInf_fa.
        ''' </summary>
        Public Property DataEntInf_fa() As Field
            Get
                Return _DataEntInf_fa
            End Get
            Set
                _DataEntInf_fa = value
            End Set
        End Property
        Private _DataEntInf_fa As Field

        ''' <summary>
        ''' Slot for LocalEntInf_fa.
        ''' </summary>
        Public Property LocalEntInf_fa() As Field
            Get
                Return _LocalEntInf_fa
            End Get
            Set
                _LocalEntInf_fa = value
            End Set
        End Property
        Private _LocalEntInf_fa As Field

        ''' <summary>
        ''' Slot for CodigoObrigacao_fa.
        ''' </summary>
        Public Property CodigoObrigacao_fa() As Field
            Get
                Return _CodigoObrigacao_fa
            End Get
            Set
                _CodigoObrigacao_fa = value
            End Set
        End Property
        Private _CodigoObrigacao_fa As Field

        ''' <summary>
        ''' Slot for DataVenc_fa.
        ''' </summary>
        Public Property DataVenc_fa() As Field
            Get
                Return _DataVenc_fa
            End Get
            Set
                _DataVenc_fa = value
            End Set
        End Property
        Private _DataVenc_fa As Field

        ''' <summary>
        ''' Slot for NumCimp_fa, the Integer column.
        ''' </summary>
        Public Property NumCimp_fa() As Field
            Get
                Return _NumCimp_fa
            End Get
            Set
                _NumCimp_fa = value
            End Set
        End Property
        Private _NumCimp_fa As Field

        ''' <summary>
        ''' Slot for NumeroProcesso_fa.
        ''' </summary>
        Public Property NumeroProcesso_fa() As Field
            Get
                Return _NumeroProcesso_fa
            End Get
            Set
                _NumeroProcesso_fa = value
            End Set
        End Property
        Private _NumeroProcesso_fa As Field

        ''' <summary>
        ''' Slot for IndicadorOrigemProc_fa, the second Byte column.
        ''' </summary>
        Public Property IndicadorOrigemProc_fa() As Field
            Get
                Return _IndicadorOrigemProc_fa
            End Get
            Set
                _IndicadorOrigemProc_fa = value
            End Set
        End Property
        Private _IndicadorOrigemProc_fa As Field

        ''' <summary>
        ''' Slot for DescrProcesso_fa.
        ''' </summary>
        Public Property DescrProcesso_fa() As Field
            Get
                Return _DescrProcesso_fa
            End Get
            Set
                _DescrProcesso_fa = value
            End Set
        End Property
        Private _DescrProcesso_fa As Field

        ''' <summary>
        ''' Slot for DescrCompl_fa.
        ''' </summary>
        Public Property DescrCompl_fa() As Field
            Get
                Return _DescrCompl_fa
            End Get
            Set
                _DescrCompl_fa = value
            End Set
        End Property
        Private _DescrCompl_fa As Field

        ''' <summary>
        ''' Slot for OutDebDoc_fa.
        ''' </summary>
        Public Property OutDebDoc_fa() As Field
            Get
                Return _OutDebDoc_fa
            End Get
            Set
                _OutDebDoc_fa = value
            End Set
        End Property
        Private _OutDebDoc_fa As Field

        ''' <summary>
        ''' Slot for OutCreDoc_fa, the last column slot.
        ''' </summary>
        Public Property OutCreDoc_fa() As Field
            Get
                Return _OutCreDoc_fa
            End Get
            Set
                _OutCreDoc_fa = value
            End Set
        End Property
        Private _OutCreDoc_fa As Field


    End Class
#End Region

#Region "String Property Getters and Setters"

    ''' <summary>
    ''' The text form maps an empty string to a database null and back. All s_ properties follow
    ''' this pattern, with the conversion chosen by the column type.
    ''' </summary>
    Public Overridable Property s_Empresa_fa As String
        Get
            ' A null column reads back as String.Empty. For the string columns, this means a
            ' null and a stored empty string look the same through the s_ properties.
            If Me.IsColumnNull(ColumnNames.Empresa_fa) Then
                Return String.Empty
            Else
                ' GetField receives both the slot and the column name, and GetShortAsString then
                ' turns the stored value into text. This branch is reached only when the column is
                ' not null.
                Return Me.GetShortAsString(MyBase.GetField(Me.fields.Empresa_fa, ColumnNames.Empresa_fa))
            End If
        End Get
        Set
            ' VB string "=" treats Nothing as equal to String.Empty, so assigning Nothing also
            ' stores a null.
            If String.Empty = value Then
                ' A null here is what a later read of s_Empresa_fa turns back into an empty
                ' string. Nothing on this path goes through the typed Empresa_fa setter.
                Me.SetColumnNull(ColumnNames.Empresa_fa)
            Else
                ' A non-empty value goes through SetShortAsString and then the typed
                ' Empresa_fa setter. Any parse failure comes from that conversion.
                Me.Empresa_fa = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mes_fa is part of the primary key. Setting it to an empty string makes the key column
    ''' null.
    ''' </summary>
    Public Overridable Property s_Mes_fa As String
        Get
            ' The null test comes first, so GetDateTimeAsString is never handed a null Mes_fa.
            If Me.IsColumnNull(ColumnNames.Mes_fa) Then
                Return String.Empty
            Else
                ' The text produced here is what SetDateTimeAsString must accept for a
                ' read-then-write round trip to give back the same value.
                Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.Mes_fa, ColumnNames.Mes_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Mes_fa)
            Else
                ' The text goes through SetDateTimeAsString and then the Overridable Mes_fa
                ' setter, so an override of Mes_fa in a subclass also sees text writes.
                Me.Mes_fa = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Part of the primary key and stored as a Byte, so only values from 0 to 255 fit the
    ''' TinyInt parameter.
    ''' </summary>
    Public Overridable Property s_TipoApur_fa As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoApur_fa) Then
                Return String.Empty
            Else
                ' GetByteAsString turns the stored Byte into text for a non-null TipoApur_fa.
                Return Me.GetByteAsString(MyBase.GetField(Me.fields.TipoApur_fa, ColumnNames.TipoApur_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoApur_fa)
            Else
                ' SetByteAsString converts the text before the Byte setter runs. Text outside the
                ' Byte range fails there, not in the database.
                Me.TipoApur_fa = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_fa As String
        Get
            ' A null Status_fa reads as an empty string, so callers cannot tell it apart from a
            ' value that was never set.
            If Me.IsColumnNull(ColumnNames.Status_fa) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(MyBase.GetField(Me.fields.Status_fa, ColumnNames.Status_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Status_fa)
            Else
                ' The converted value reaches the Overridable Status_fa setter, so a subclass
                ' override applies here too.
                Me.Status_fa = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Passes text through unchanged apart from the empty-to-null mapping. The column's
    ''' parameter is declared VarChar of size 8.
    ''' </summary>
    Public Overridable Property s_Quem_fa As String
        Get
            If Me.IsColumnNull(ColumnNames.Quem_fa) Then
                Return String.Empty
            Else
                ' GetStringAsString passes the stored text through for a non-null Quem_fa.
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.Quem_fa, ColumnNames.Quem_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Quem_fa)
            Else
                ' No length check runs here against the parameter size of 8.
                Me.Quem_fa = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Converts through GetDoubleAsString and SetDoubleAsString. The same pair serves every
    ''' Double column of this entity.
    ''' </summary>
    Public Overridable Property s_OutDebDI_fa As String
        Get
            If Me.IsColumnNull(ColumnNames.OutDebDI_fa) Then
                Return String.Empty
            Else
                ' Reached only for a non-null OutDebDI_fa. The text format is set by
                ' GetDoubleAsString.
                Return Me.GetDoubleAsString(MyBase.GetField(Me.fields.OutDebDI_fa, ColumnNames.OutDebDI_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.OutDebDI_fa)
            Else
                ' SetDoubleAsString converts the text before the Overridable OutDebDI_fa setter
                ' runs.
                Me.OutDebDI_fa = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_EstCreDI_fa As String
        Get
            ' Same null-to-empty rule as the other Double columns.
            If Me.IsColumnNull(ColumnNames.EstCreDI_fa) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(MyBase.GetField(Me.fields.EstCreDI_fa, ColumnNames.EstCreDI_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EstCreDI_fa)
            Else
                ' The converted Double goes through the Overridable EstCreDI_fa setter.
                Me.EstCreDI_fa = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_OutCreCI_fa As String
        Get
            ' A null OutCreCI_fa reads as an empty string.
            If Me.IsColumnNull(ColumnNames.OutCreCI_fa) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(MyBase.GetField(Me.fields.OutCreCI_fa, ColumnNames.OutCreCI_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.OutCreCI_fa)
            Else
                ' The text is converted with SetDoubleAsString, then stored through the typed
                ' setter.
                Me.OutCreCI_fa = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_EstDebCI_fa As String
        Get
            ' The null check guards GetDoubleAsString for EstDebCI_fa.
            If Me.IsColumnNull(ColumnNames.EstDebCI_fa) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(MyBase.GetField(Me.fields.EstDebCI_fa, ColumnNames.EstDebCI_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EstDebCI_fa)
            Else
                ' Non-empty text for EstDebCI_fa is converted and stored through the typed setter.
                Me.EstDebCI_fa = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DeducAp_fa As String
        Get
            ' DeducAp_fa follows the Double pattern: null reads as an empty string.
            If Me.IsColumnNull(ColumnNames.DeducAp_fa) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(MyBase.GetField(Me.fields.DeducAp_fa, ColumnNames.DeducAp_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DeducAp_fa)
            Else
                ' The converted value is stored through the Overridable DeducAp_fa setter.
                Me.DeducAp_fa = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_SaldoTrans_fa As String
        Get
            ' SaldoTrans_fa reads as an empty string when null.
            If Me.IsColumnNull(ColumnNames.SaldoTrans_fa) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(MyBase.GetField(Me.fields.SaldoTrans_fa, ColumnNames.SaldoTrans_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.SaldoTrans_fa)
            Else
                ' Non-empty text is converted by SetDoubleAsString and stored through
                ' SaldoTrans_fa.
                Me.SaldoTrans_fa = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumRec_fa As String
        Get
            ' A null NumRec_fa and a stored empty NumRec_fa both read back as an empty string
            ' here.
            If Me.IsColumnNull(ColumnNames.NumRec_fa) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.NumRec_fa, ColumnNames.NumRec_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumRec_fa)
            Else
                ' Writing an empty string stores a null, so an empty NumRec_fa cannot be stored
                ' through this property.
                Me.NumRec_fa = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataRec_fa As String
        Get
            ' The null test keeps GetDateTimeAsString away from a null DataRec_fa.
            If Me.IsColumnNull(ColumnNames.DataRec_fa) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.DataRec_fa, ColumnNames.DataRec_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataRec_fa)
            Else
                ' Text for DataRec_fa goes through SetDateTimeAsString, the same converter Mes_fa
                ' uses.
                Me.DataRec_fa = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_VlOrgRec_fa As String
        Get
            ' VlOrgRec_fa reads as an empty string when null.
            If Me.IsColumnNull(ColumnNames.VlOrgRec_fa) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(MyBase.GetField(Me.fields.VlOrgRec_fa, ColumnNames.VlOrgRec_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.VlOrgRec_fa)
            Else
                ' Non-empty text is converted to Double and stored through VlOrgRec_fa.
                Me.VlOrgRec_fa = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataEntInf_fa As String
        Get
            ' DataEntInf_fa reads as an empty string when null.
            If Me.IsColumnNull(ColumnNames.DataEntInf_fa) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.DataEntInf_fa, ColumnNames.DataEntInf_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataEntInf_fa)
            Else
                ' Text for DataEntInf_fa is converted by SetDateTimeAsString.
                Me.DataEntInf_fa = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_LocalEntInf_fa As String
        Get
            ' A null LocalEntInf_fa and an empty one look the same through this property.
            If Me.IsColumnNull(ColumnNames.LocalEntInf_fa) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.LocalEntInf_fa, ColumnNames.LocalEntInf_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.LocalEntInf_fa)
            Else
                ' No check runs here against the size-100 parameter of LocalEntInf_fa.
                Me.LocalEntInf_fa = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodigoObrigacao_fa As String
        Get
            ' A null CodigoObrigacao_fa reads as an empty string.
            If Me.IsColumnNull(ColumnNames.CodigoObrigacao_fa) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.CodigoObrigacao_fa, ColumnNames.CodigoObrigacao_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodigoObrigacao_fa)
            Else
                ' Non-empty text is passed through SetStringAsString to the typed setter.
                Me.CodigoObrigacao_fa = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataVenc_fa As String
        Get
            ' DataVenc_fa reads as an empty string when null.
            If Me.IsColumnNull(ColumnNames.DataVenc_fa) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.DataVenc_fa, ColumnNames.DataVenc_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataVenc_fa)
            Else
                ' Text for DataVenc_fa goes through SetDateTimeAsString before the typed setter.
                Me.DataVenc_fa = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Converts through the Integer helpers. NumCimp_fa is the only Int column.
    ''' </summary>
    Public Overridable Property s_NumCimp_fa As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCimp_fa) Then
                Return String.Empty
            Else
                ' GetIntegerAsString formats the stored Integer for a non-null NumCimp_fa.
                Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumCimp_fa, ColumnNames.NumCimp_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumCimp_fa)
            Else
                ' SetIntegerAsString converts the text before the Overridable NumCimp_fa setter
                ' runs.
                Me.NumCimp_fa = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumeroProcesso_fa As String
        Get
            ' A null NumeroProcesso_fa reads as an empty string.
            If Me.IsColumnNull(ColumnNames.NumeroProcesso_fa) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.NumeroProcesso_fa, ColumnNames.NumeroProcesso_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumeroProcesso_fa)
            Else
                ' Non-empty text is passed through SetStringAsString to NumeroProcesso_fa.
                Me.NumeroProcesso_fa = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as a Byte, like TipoApur_fa, so only 0 to 255 fits the TinyInt parameter.
    ''' </summary>
    Public Overridable Property s_IndicadorOrigemProc_fa As String
        Get
            If Me.IsColumnNull(ColumnNames.IndicadorOrigemProc_fa) Then
                Return String.Empty
            Else
                ' GetByteAsString is the same converter TipoApur_fa uses.
                Return Me.GetByteAsString(MyBase.GetField(Me.fields.IndicadorOrigemProc_fa, ColumnNames.IndicadorOrigemProc_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.IndicadorOrigemProc_fa)
            Else
                ' SetByteAsString converts the text before the Byte setter stores it.
                Me.IndicadorOrigemProc_fa = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescrProcesso_fa As String
        Get
            ' A null DescrProcesso_fa reads as an empty string.
            If Me.IsColumnNull(ColumnNames.DescrProcesso_fa) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.DescrProcesso_fa, ColumnNames.DescrProcesso_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DescrProcesso_fa)
            Else
                ' Non-empty text goes to the Overridable DescrProcesso_fa setter.
                Me.DescrProcesso_fa = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescrCompl_fa As String
        Get
            ' A null DescrCompl_fa and an empty one are indistinguishable here.
            If Me.IsColumnNull(ColumnNames.DescrCompl_fa) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.DescrCompl_fa, ColumnNames.DescrCompl_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DescrCompl_fa)
            Else
                ' Non-empty text goes through SetStringAsString to DescrCompl_fa.
                Me.DescrCompl_fa = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_OutDebDoc_fa As String
        Get
            ' OutDebDoc_fa reads as an empty string when null.
            If Me.IsColumnNull(ColumnNames.OutDebDoc_fa) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(MyBase.GetField(Me.fields.OutDebDoc_fa, ColumnNames.OutDebDoc_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.OutDebDoc_fa)
            Else
                ' Text for OutDebDoc_fa is converted by SetDoubleAsString.
                Me.OutDebDoc_fa = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_OutCreDoc_fa As String
        Get
            ' OutCreDoc_fa reads as an empty string when null.
            If Me.IsColumnNull(ColumnNames.OutCreDoc_fa) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(MyBase.GetField(Me.fields.OutCreDoc_fa, ColumnNames.OutCreDoc_fa))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.OutCreDoc_fa)
            Else
                ' Text for OutCreDoc_fa is converted and stored through the typed setter.
                Me.OutCreDoc_fa = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Quick Access Methods"

    ''' <summary>
    ''' Adds an empty row through the base class. The overload taking a FechaApurInfo is the one
    ''' that fills the row and avoids duplicate keys.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        ' No ValidaDados runs on this path, so the new row's Mes_fa can stay unset until the
        ' caller assigns it.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters and no filter.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Nothing is passed as the parameter list because the SELECT has no placeholders.
        Dim parameters As ListDictionary = Nothing

        ' No WHERE clause, so the whole table is loaded; the filters in Where are not applied
        ' here.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' Loads at most the row whose three key columns equal the arguments. The argument types
    ''' Int16, DateTime and Byte match the SmallInt, DateTime and TinyInt key parameters.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_fa As Int16, ByVal Mes_fa As DateTime, ByVal TipoApur_fa As Byte) As Boolean

        ' A ListDictionary keeps its insertion order. Adding Empresa_fa, Mes_fa and
        ' TipoApur_fa in this order matches the order of GetPrimaryKeyFields and of the key
        ' parameters in GetDeleteCommand.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim where As String = ""
        ' Each entry is keyed by the Parameter definition, not by a name string, and carries the
        ' Int16 argument as its value.
        parameters.Add(_FechaApur.Parameters.Empresa_fa, Empresa_fa)
        ' The DateTime argument is stored as given, including its time of day.
        parameters.Add(_FechaApur.Parameters.Mes_fa, Mes_fa)
        ' The Byte argument completes the three-part key. A missing entry would leave the
        ' declarations and the WHERE text out of step.
        parameters.Add(_FechaApur.Parameters.TipoApur_fa, TipoApur_fa)


        ' The parameter declarations come first in the text, followed by the SELECT. The same
        ' ListDictionary also carries the values to LoadFromSql, so the declarations and the
        ' values come from one source and always agree in count and order.
        Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The SQL text ends in "WHERE " at this point, because where is still an empty string.
        ' The key clause is assigned to where only on the next line and then appended at the
        ' return. If the assignment moved above this line, the clause would be concatenated
        ' here and again at the return, so the key test would appear twice.
        sqlAccess &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
        where = MyBase.GetWherePrimaryKey()


        ' sqlAccess already ends with "WHERE ", and where now holds the key clause from
        ' GetWherePrimaryKey. Together they make one complete statement, preceded by the
        ' parameter declarations built above.
        Return MyBase.LoadFromSql(sqlAccess + where, parameters, CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "Query Functions"

    ''' <summary>
    ''' Cache for ColumnNamesCOM. It stays Nothing until that function is first called.
    ''' </summary>
    Private su As FechaApurColumnNames

    ''' <summary>
    ''' Creates one FechaApurColumnNames on first call and returns that instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As FechaApurColumnNames
        ' An entity whose ColumnNamesCOM is never called never builds the object.
        If su Is Nothing Then
            su = New FechaApurColumnNames
        End If
        ' Later calls return the same instance, so COM callers share one names object per entity.
        Return su
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Every property calls CriaADODBAParameter again on each read instead of holding one
    ''' instance. Each name is "@" plus the column name, which GetInsertCommand and
    ''' AddJoinCondition rely on when they strip the "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_fa As Parameter
            Get
                ' Size 0 is passed for the fixed-width numeric and date types.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_fa", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Key parameter, DateTime with size 0. LoadByPrimaryKey, GetDeleteCommand and
        ''' CreateParameters each read it, and each read calls CriaADODBAParameter again.
        ''' </summary>
        Public Shared ReadOnly Property Mes_fa As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Mes_fa", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Key parameter, TinyInt with size 0, matching the Byte argument of LoadByPrimaryKey.
        ''' </summary>
        Public Shared ReadOnly Property TipoApur_fa As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoApur_fa", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt like Empresa_fa, but outside the key, so only CreateParameters sends it.
        ''' </summary>
        Public Shared ReadOnly Property Status_fa As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_fa", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Quem_fa As Parameter
            Get
                ' Size 8. Other text columns use 10, 100, 3, 15, 255 and 500.
                Return UAUADODBUtil.CriaADODBAParameter("@Quem_fa", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property OutDebDI_fa As Parameter
            Get
                ' The Double columns use the DataTypeEnum.adDouble overload with 18 and 6. The
                ' other columns pass a SqlDbType and a size.
                Return UAUADODBUtil.CriaADODBAParameter("@OutDebDI_fa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Same adDouble form and arguments as OutDebDI_fa.
        ''' </summary>
        Public Shared ReadOnly Property EstCreDI_fa As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EstCreDI_fa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Same adDouble form and arguments as the other Double columns.
        ''' </summary>
        Public Shared ReadOnly Property OutCreCI_fa As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OutCreCI_fa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' adDouble with 18 and 6, like every Double column here.
        ''' </summary>
        Public Shared ReadOnly Property EstDebCI_fa As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EstDebCI_fa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' adDouble with 18 and 6.
        ''' </summary>
        Public Shared ReadOnly Property DeducAp_fa As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeducAp_fa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' adDouble with 18 and 6.
        ''' </summary>
        Public Shared ReadOnly Property SaldoTrans_fa As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SaldoTrans_fa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumRec_fa As Parameter
            Get
                ' Size 10.
                Return UAUADODBUtil.CriaADODBAParameter("@NumRec_fa", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property DataRec_fa As Parameter
            Get
                ' DateTime with size 0, the same declaration as the Mes_fa key parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@DataRec_fa", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VlOrgRec_fa As Parameter
            Get
                ' adDouble with 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@VlOrgRec_fa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DataEntInf_fa As Parameter
            Get
                ' DateTime with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DataEntInf_fa", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property LocalEntInf_fa As Parameter
            Get
                ' Size 100.
                Return UAUADODBUtil.CriaADODBAParameter("@LocalEntInf_fa", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoObrigacao_fa As Parameter
            Get
                ' Size 3.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoObrigacao_fa", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property DataVenc_fa As Parameter
            Get
                ' DateTime with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DataVenc_fa", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimp_fa As Parameter
            Get
                ' The only SqlDbType.Int parameter, matching the Integer typed property
                ' NumCimp_fa.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimp_fa", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroProcesso_fa As Parameter
            Get
                ' Size 15.
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroProcesso_fa", SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property IndicadorOrigemProc_fa As Parameter
            Get
                ' TinyInt with size 0, the same declaration as the TipoApur_fa key parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@IndicadorOrigemProc_fa", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DescrProcesso_fa As Parameter
            Get
                ' Size 255.
                Return UAUADODBUtil.CriaADODBAParameter("@DescrProcesso_fa", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property DescrCompl_fa As Parameter
            Get
                ' Size 500, the largest text column of this entity.
                Return UAUADODBUtil.CriaADODBAParameter("@DescrCompl_fa", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property OutDebDoc_fa As Parameter
            Get
                ' adDouble with 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@OutDebDoc_fa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OutCreDoc_fa As Parameter
            Get
                ' adDouble with 18 and 6, the last parameter CreateParameters appends.
                Return UAUADODBUtil.CriaADODBAParameter("@OutCreDoc_fa", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' COM-visible copy of the ColumnNames constants, because ColumnNames is marked
    ''' ComVisible(False). Each property must return the same text as the constant of the same
    ''' name.
    ''' </summary>
    <ComClass()> _
    Public Class FechaApurColumnNames

        ''' <summary>
        ''' COM creation needs a public parameterless constructor.
        ''' </summary>
        Public Sub New()
            ' Calls the base constructor explicitly. There is nothing else to set up, since every
            ' property returns a literal.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Must return the same text as ColumnNames.Empresa_fa.
        ''' </summary>
        Public ReadOnly Property Empresa_fa() As String
            Get
                Return "Empresa_fa"
            End Get
        End Property

        ''' <summary>
        ''' Must match ColumnNames.Mes_fa.
        ''' </summary>
        Public ReadOnly Property Mes_fa() As String
            Get
                Return "Mes_fa"
            End Get
        End Property

        ''' <summary>
        ''' Must match ColumnNames.TipoApur_fa.
        ''' </summary>
        Public ReadOnly Property TipoApur_fa() As String
            Get
                Return "TipoApur_fa"
            End Get
        End Property

        ''' <summary>
        ''' Must match ColumnNames.Status_fa.
        ''' </summary>
        Public ReadOnly Property Status_fa() As String
            Get
                Return "Status_fa"
            End Get
        End Property

        ''' <summary>
        ''' Must match ColumnNames.Quem_fa.
        ''' </summary>
        Public ReadOnly Property Quem_fa() As String
            Get
                Return "Quem_fa"
            End Get
        End Property

        ''' <summary>
        ''' Must match ColumnNames.OutDebDI_fa.
        ''' </summary>
        Public ReadOnly Property OutDebDI_fa() As String
            Get
                Return "OutDebDI_fa"
            End Get
        End Property

        Public ReadOnly Property EstCreDI_fa() As String
            Get
                Return "EstCreDI_fa"
            End Get
        End Property

        Public ReadOnly Property OutCreCI_fa() As String
            Get
                Return "OutCreCI_fa"
            End Get
        End Property

        Public ReadOnly Property EstDebCI_fa() As String
            Get
                Return "EstDebCI_fa"
            End Get
        End Property

        Public ReadOnly Property DeducAp_fa() As String
            Get
                Return "DeducAp_fa"
            End Get
        End Property

        Public ReadOnly Property SaldoTrans_fa() As String
            Get
                Return "SaldoTrans_fa"
            End Get
        End Property

        ''' <summary>
        ''' Must match ColumnNames.NumRec_fa.
        ''' </summary>
        Public ReadOnly Property NumRec_fa() As String
            Get
                Return "NumRec_fa"
            End Get
        End Property

        ''' <summary>
        ''' Must match ColumnNames.DataRec_fa.
        ''' </summary>
        Public ReadOnly Property DataRec_fa() As String
            Get
                Return "DataRec_fa"
            End Get
        End Property

        Public ReadOnly Property VlOrgRec_fa() As String
            Get
                Return "VlOrgRec_fa"
            End Get
        End Property

        Public ReadOnly Property DataEntInf_fa() As String
            Get
                Return "DataEntInf_fa"
            End Get
        End Property

        Public ReadOnly Property LocalEntInf_fa() As String
            Get
                Return "LocalEntInf_fa"
            End Get
        End Property

        Public ReadOnly Property CodigoObrigacao_fa() As String
            Get
                Return "CodigoObrigacao_fa"
            End Get
        End Property

        Public ReadOnly Property DataVenc_fa() As String
            Get
                Return "DataVenc_fa"
            End Get
        End Property

        ''' <summary>
        ''' Must match ColumnNames.NumCimp_fa.
        ''' </summary>
        Public ReadOnly Property NumCimp_fa() As String
            Get
                Return "NumCimp_fa"
            End Get
        End Property

        Public ReadOnly Property NumeroProcesso_fa() As String
            Get
                Return "NumeroProcesso_fa"
            End Get
        End Property

        ''' <summary>
        ''' Must match ColumnNames.IndicadorOrigemProc_fa.
        ''' </summary>
        Public ReadOnly Property IndicadorOrigemProc_fa() As String
            Get
                Return "IndicadorOrigemProc_fa"
            End Get
        End Property

        Public ReadOnly Property DescrProcesso_fa() As String
            Get
                Return "DescrProcesso_fa"
            End Get
        End Property

        Public ReadOnly Property DescrCompl_fa() As String
            Get
                Return "DescrCompl_fa"
            End Get
        End Property

        Public ReadOnly Property OutDebDoc_fa() As String
            Get
                Return "OutDebDoc_fa"
            End Get
        End Property

        ''' <summary>
        ''' Must match ColumnNames.OutCreDoc_fa.
        ''' </summary>
        Public ReadOnly Property OutCreDoc_fa() As String
            Get
                Return "OutCreDoc_fa"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names as constants for .NET callers. They must equal the database columns and the
    ''' parameter names without "@". FechaApurColumnNames repeats them as COM-visible
    ''' properties, so both must change together.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Const values are compiled into the code that uses them, so a change here reaches other
        ''' assemblies only after they are rebuilt.
        ''' </summary>
        Public Const Empresa_fa As String = "Empresa_fa"
        ''' <summary>
        ''' Used by WhereClause, AggregateClause, the join tear-off and the typed properties alike.
        ''' </summary>
        Public Const Mes_fa As String = "Mes_fa"
        ''' <summary>
        ''' Third key column. GetPrimaryKeyFields repeats it as a literal.
        ''' </summary>
        Public Const TipoApur_fa As String = "TipoApur_fa"
        ''' <summary>
        ''' First column outside the key, in the same order CreateParameters appends parameters.
        ''' </summary>
        Public Const Status_fa As String = "Status_fa"
        Public Const Quem_fa As String = "Quem_fa"
        Public Const OutDebDI_fa As String = "OutDebDI_fa"
        Public Const EstCreDI_fa As String = "EstCreDI_fa"
        Public Const OutCreCI_fa As String = "OutCreCI_fa"
        Public Const EstDebCI_fa As String = "EstDebCI_fa"
        Public Const DeducAp_fa As String = "DeducAp_fa"
        Public Const SaldoTrans_fa As String = "SaldoTrans_fa"
        Public Const NumRec_fa As String = "NumRec_fa"
        ''' <summary>
        ''' The order of these constants matches the order in CreateParameters, which makes the two
        ''' lists easy to compare.
        ''' </summary>
        Public Const DataRec_fa As String = "DataRec_fa"
        Public Const VlOrgRec_fa As String = "VlOrgRec_fa"
        Public Const DataEntInf_fa As String = "DataEntInf_fa"
        Public Const LocalEntInf_fa As String = "LocalEntInf_fa"
        Public Const CodigoObrigacao_fa As String = "CodigoObrigacao_fa"
        Public Const DataVenc_fa As String = "DataVenc_fa"
        Public Const NumCimp_fa As String = "NumCimp_fa"
        Public Const NumeroProcesso_fa As String = "NumeroProcesso_fa"
        Public Const IndicadorOrigemProc_fa As String = "IndicadorOrigemProc_fa"
        Public Const DescrProcesso_fa As String = "DescrProcesso_fa"
        Public Const DescrCompl_fa As String = "DescrCompl_fa"
        Public Const OutDebDoc_fa As String = "OutDebDoc_fa"
        ''' <summary>
        ''' Last column. The INSERT column list also ends with it.
        ''' </summary>
        Public Const OutCreDoc_fa As String = "OutCreDoc_fa"
    End Class
#End Region

#Region "Properies"
    ''' <summary>
    ''' Key column. An Int16 holds -32,768 to 32,767, matching the SmallInt parameter.
    ''' </summary>
    Public Overridable Property Empresa_fa As Int16
        Get
            ' GetField picks the value using the slot and the column name, and GetShort reads it
            ' as an Int16.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_fa, ColumnNames.Empresa_fa))
        End Get
        Set
            ' Writes through the same slot that s_Empresa_fa uses, so both properties change one
            ' stored value.
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_fa, ColumnNames.Empresa_fa), value)
        End Set
    End Property

    ''' <summary>
    ''' Key column. ValidaDadosNotNull rejects an unassigned value in an info object, but this
    ''' setter itself has no such check.
    ''' </summary>
    Public Overridable Property Mes_fa As DateTime
        Get
            ' Reads the key column Mes_fa through GetDateTime.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Mes_fa, ColumnNames.Mes_fa))
        End Get
        Set
            ' An unset Date written here is stored as given; only ValidaDadosNotNull treats it as
            ' missing.
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Mes_fa, ColumnNames.Mes_fa), value)
        End Set
    End Property

    ''' <summary>
    ''' Key column. A Byte holds 0 to 255, matching the TinyInt parameter.
    ''' </summary>
    Public Overridable Property TipoApur_fa As Byte
        Get
            ' Reads the key column through GetByte.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoApur_fa, ColumnNames.TipoApur_fa))
        End Get
        Set
            ' The Byte type itself limits the value to 0 to 255 before SetByte runs.
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoApur_fa, ColumnNames.TipoApur_fa), value)
        End Set
    End Property

    ''' <summary>
    ''' An Int16 holds -32,768 to 32,767, matching the SmallInt parameter.
    ''' </summary>
    Public Overridable Property Status_fa As Int16
        Get
            ' Reads Status_fa through GetShort, the same path as Empresa_fa.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Status_fa, ColumnNames.Status_fa))
        End Get
        Set
            ' Writes Status_fa through SetShort.
            MyBase.SetShort(MyBase.GetField(Me.fields.Status_fa, ColumnNames.Status_fa), value)
        End Set
    End Property

    ''' <summary>
    ''' The parameter declares VarChar of size 8 for this column.
    ''' </summary>
    Public Overridable Property Quem_fa As String
        Get
            ' Reads Quem_fa as a String through GetString.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Quem_fa, ColumnNames.Quem_fa))
        End Get
        Set
            ' SetString receives the value as given, with no length check against the size 8.
            MyBase.SetString(MyBase.GetField(Me.fields.Quem_fa, ColumnNames.Quem_fa), value)
        End Set
    End Property

    ''' <summary>
    ''' Read and written as Double. The parameter uses the ADO adDouble type with the arguments
    ''' 18 and 6.
    ''' </summary>
    Public Overridable Property OutDebDI_fa As Double
        Get
            ' Reads the Double column through GetDouble.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.OutDebDI_fa, ColumnNames.OutDebDI_fa))
        End Get
        Set
            ' Writes through SetDouble. The same pair serves all nine Double columns.
            MyBase.SetDouble(MyBase.GetField(Me.fields.OutDebDI_fa, ColumnNames.OutDebDI_fa), value)
        End Set
    End Property

    Public Overridable Property EstCreDI_fa As Double
        Get
            ' GetDouble read for EstCreDI_fa.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.EstCreDI_fa, ColumnNames.EstCreDI_fa))
        End Get
        Set
            ' SetDouble write for EstCreDI_fa.
            MyBase.SetDouble(MyBase.GetField(Me.fields.EstCreDI_fa, ColumnNames.EstCreDI_fa), value)
        End Set
    End Property

    Public Overridable Property OutCreCI_fa As Double
        Get
            ' GetDouble read for OutCreCI_fa.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.OutCreCI_fa, ColumnNames.OutCreCI_fa))
        End Get
        Set
            ' SetDouble write for OutCreCI_fa.
            MyBase.SetDouble(MyBase.GetField(Me.fields.OutCreCI_fa, ColumnNames.OutCreCI_fa), value)
        End Set
    End Property

    Public Overridable Property EstDebCI_fa As Double
        Get
            ' GetDouble read for EstDebCI_fa.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.EstDebCI_fa, ColumnNames.EstDebCI_fa))
        End Get
        Set
            ' SetDouble write for EstDebCI_fa.
            MyBase.SetDouble(MyBase.GetField(Me.fields.EstDebCI_fa, ColumnNames.EstDebCI_fa), value)
        End Set
    End Property

    Public Overridable Property DeducAp_fa As Double
        Get
            ' GetDouble read for DeducAp_fa.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.DeducAp_fa, ColumnNames.DeducAp_fa))
        End Get
        Set
            ' SetDouble write for DeducAp_fa.
            MyBase.SetDouble(MyBase.GetField(Me.fields.DeducAp_fa, ColumnNames.DeducAp_fa), value)
        End Set
    End Property

    Public Overridable Property SaldoTrans_fa As Double
        Get
            ' GetDouble read for SaldoTrans_fa.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.SaldoTrans_fa, ColumnNames.SaldoTrans_fa))
        End Get
        Set
            ' SetDouble write for SaldoTrans_fa.
            MyBase.SetDouble(MyBase.GetField(Me.fields.SaldoTrans_fa, ColumnNames.SaldoTrans_fa), value)
        End Set
    End Property

    Public Overridable Property NumRec_fa As String
        Get
            ' GetString read for NumRec_fa, declared VarChar of size 10.
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumRec_fa, ColumnNames.NumRec_fa))
        End Get
        Set
            ' SetString write for NumRec_fa, with no length check.
            MyBase.SetString(MyBase.GetField(Me.fields.NumRec_fa, ColumnNames.NumRec_fa), value)
        End Set
    End Property

    Public Overridable Property DataRec_fa As DateTime
        Get
            ' GetDateTime read for DataRec_fa.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataRec_fa, ColumnNames.DataRec_fa))
        End Get
        Set
            ' SetDateTime write for DataRec_fa.
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataRec_fa, ColumnNames.DataRec_fa), value)
        End Set
    End Property

    Public Overridable Property VlOrgRec_fa As Double
        Get
            ' GetDouble read for VlOrgRec_fa.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlOrgRec_fa, ColumnNames.VlOrgRec_fa))
        End Get
        Set
            ' SetDouble write for VlOrgRec_fa.
            MyBase.SetDouble(MyBase.GetField(Me.fields.VlOrgRec_fa, ColumnNames.VlOrgRec_fa), value)
        End Set
    End Property

    Public Overridable Property DataEntInf_fa As DateTime
        Get
            ' GetDateTime read for DataEntInf_fa.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataEntInf_fa, ColumnNames.DataEntInf_fa))
        End Get
        Set
            ' SetDateTime write for DataEntInf_fa.
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataEntInf_fa, ColumnNames.DataEntInf_fa), value)
        End Set
    End Property

    Public Overridable Property LocalEntInf_fa As String
        Get
            ' GetString read for LocalEntInf_fa, declared VarChar of size 100.
            Return MyBase.GetString(MyBase.GetField(Me.fields.LocalEntInf_fa, ColumnNames.LocalEntInf_fa))
        End Get
        Set
            ' SetString write for LocalEntInf_fa.
            MyBase.SetString(MyBase.GetField(Me.fields.LocalEntInf_fa, ColumnNames.LocalEntInf_fa), value)
        End Set
    End Property

    Public Overridable Property CodigoObrigacao_fa As String
        Get
            ' GetString read for CodigoObrigacao_fa, declared VarChar of size 3.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoObrigacao_fa, ColumnNames.CodigoObrigacao_fa))
        End Get
        Set
            ' SetString write for CodigoObrigacao_fa.
            MyBase.SetString(MyBase.GetField(Me.fields.CodigoObrigacao_fa, ColumnNames.CodigoObrigacao_fa), value)
        End Set
    End Property

    Public Overridable Property DataVenc_fa As DateTime
        Get
            ' GetDateTime read for DataVenc_fa.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataVenc_fa, ColumnNames.DataVenc_fa))
        End Get
        Set
            ' SetDateTime write for DataVenc_fa.
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataVenc_fa, ColumnNames.DataVenc_fa), value)
        End Set
    End Property

    ''' <summary>
    ''' An Integer holds -2,147,483,648 to 2,147,483,647, matching the Int parameter.
    ''' </summary>
    Public Overridable Property NumCimp_fa As Integer
        Get
            ' GetInteger read, the only Integer column.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCimp_fa, ColumnNames.NumCimp_fa))
        End Get
        Set
            ' SetInteger write for NumCimp_fa.
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCimp_fa, ColumnNames.NumCimp_fa), value)
        End Set
    End Property

    Public Overridable Property NumeroProcesso_fa As String
        Get
            ' GetString read for NumeroProcesso_fa, declared VarChar of size 15.
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumeroProcesso_fa, ColumnNames.NumeroProcesso_fa))
        End Get
        Set
            ' SetString write for NumeroProcesso_fa.
            MyBase.SetString(MyBase.GetField(Me.fields.NumeroProcesso_fa, ColumnNames.NumeroProcesso_fa), value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte holds 0 to 255, matching the TinyInt parameter.
    ''' </summary>
    Public Overridable Property IndicadorOrigemProc_fa As Byte
        Get
            ' GetByte read for IndicadorOrigemProc_fa.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.IndicadorOrigemProc_fa, ColumnNames.IndicadorOrigemProc_fa))
        End Get
        Set
            ' SetByte write, using the same Byte path as TipoApur_fa.
            MyBase.SetByte(MyBase.GetField(Me.fields.IndicadorOrigemProc_fa, ColumnNames.IndicadorOrigemProc_fa), value)
        End Set
    End Property

    Public Overridable Property DescrProcesso_fa As String
        Get
            ' GetString read for DescrProcesso_fa, declared VarChar of size 255.
            Return MyBase.GetString(MyBase.GetField(Me.fields.DescrProcesso_fa, ColumnNames.DescrProcesso_fa))
        End Get
        Set
            ' SetString write for DescrProcesso_fa.
            MyBase.SetString(MyBase.GetField(Me.fields.DescrProcesso_fa, ColumnNames.DescrProcesso_fa), value)
        End Set
    End Property

    Public Overridable Property DescrCompl_fa As String
        Get
            ' GetString read for DescrCompl_fa, declared VarChar of size 500.
            Return MyBase.GetString(MyBase.GetField(Me.fields.DescrCompl_fa, ColumnNames.DescrCompl_fa))
        End Get
        Set
            ' SetString write for DescrCompl_fa.
            MyBase.SetString(MyBase.GetField(Me.fields.DescrCompl_fa, ColumnNames.DescrCompl_fa), value)
        End Set
    End Property

    Public Overridable Property OutDebDoc_fa As Double
        Get
            ' GetDouble read for OutDebDoc_fa.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.OutDebDoc_fa, ColumnNames.OutDebDoc_fa))
        End Get
        Set
            ' SetDouble write for OutDebDoc_fa.
            MyBase.SetDouble(MyBase.GetField(Me.fields.OutDebDoc_fa, ColumnNames.OutDebDoc_fa), value)
        End Set
    End Property

    Public Overridable Property OutCreDoc_fa As Double
        Get
            ' GetDouble read for OutCreDoc_fa.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.OutCreDoc_fa, ColumnNames.OutCreDoc_fa))
        End Get
        Set
            ' SetDouble write for OutCreDoc_fa.
            MyBase.SetDouble(MyBase.GetField(Me.fields.OutCreDoc_fa, ColumnNames.OutCreDoc_fa), value)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Builds a parameterized INSERT over every column listed in CreateParameters, with one "?"
    ''' marker per column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command per call, so parameters appended for one insert do not carry over into the
        ' next.
        Dim command As UAUADODB.Command = New UAUADODB.CommandClass()
        ' Collects the bracketed column list, one entry per parameter.
        Dim cmdText As StringBuilder = New StringBuilder
        ' Collects the positional markers, kept in step with cmdText by the loop.
        Dim values As StringBuilder = New StringBuilder

        ' The SQL is sent as plain text, not as a stored procedure name.
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The loop below reads command.Parameters back, so the parameters must be appended before
        ' it runs.
        Me.CreateParameters(command)

        Dim p As Parameter
        ' Runs in the order CreateParameters appended the parameters. That order becomes the
        ' column order of the INSERT.
        For Each p In command.Parameters
            ' Square brackets wrap each column name as an identifier in the INSERT text.
            cmdText.Append("[")
            ' The column name is the parameter name with every "@" removed. Each parameter in
            ' Parameters must therefore be named "@" plus the exact column name, or the INSERT
            ' names a column that does not exist.
            cmdText.Append(p.Name.Replace("@", ""))
            ' A comma follows every column; the last one is cut off after the loop.
            cmdText.Append("],")

            ' The "?" markers are positional, so each value binds to the parameter at the same
            ' index. The column list and the markers are built in the same loop, which keeps
            ' the nth column paired with the nth marker.
            values.Append("?,")
        Next p

        ' ToString(0, Length - 1) drops the trailing comma that the loop leaves on both
        ' builders. For the first three parameters the result is
        ' "[Empresa_fa],[Mes_fa],[TipoApur_fa]" and "?,?,?". CreateParameters always appends
        ' 25 parameters, so neither builder is empty here; with an empty builder, Length - 1
        ' would be -1 and ToString would throw.
        command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cmdText.ToString(0, cmdText.Length - 1), _
            values.ToString(0, values.Length - 1))

        ' The command carries the parameter definitions and the text. Values are bound to it
        ' elsewhere.
        Return command

    End Function

    ''' <summary>
    ''' Sends all 25 parameters. The UPDATE text is built by the base class from that same
    ''' collection, so its text and its parameters come from one list.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' A new command per call, as in GetInsertCommand.
        Dim command As UAUADODB.Command = New UAUADODB.CommandClass
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Appended before GetSQLUpdate runs, because the UPDATE text is built from
        ' command.Parameters.
        Me.CreateParameters(command)

        ' GetSQLUpdate receives the same 25 parameters the command will send, so the text and the
        ' bindings follow one order.
        command.CommandText = MyBase.GetSQLUpdate(command.Parameters)

        Return command
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended. The WHERE text comes from
    ''' GetWherePrimaryKey, and the parameter declarations are placed ahead of the DELETE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmdText As StringBuilder = New StringBuilder
        Dim command As UAUADODB.Command = New UAUADODB.CommandClass
        ' Sent as text, like the INSERT and UPDATE commands.
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The key parameters are appended in the order GetPrimaryKeyFields lists them.
        command.Parameters.Append(Parameters.Empresa_fa)
        ' Second key parameter, between Empresa_fa and TipoApur_fa as in GetPrimaryKeyFields.
        command.Parameters.Append(Parameters.Mes_fa)
        ' Last key parameter. No non-key parameter is appended for the DELETE.
        command.Parameters.Append(Parameters.TipoApur_fa)

        ' The declarations start the command text. The DELETE is appended after them on the
        ' next line.
        command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(command)
        ' GetWherePrimaryKey is also the source of the WHERE text in LoadByPrimaryKey, so the load
        ' and the delete test the key the same way.
        command.CommandText &= "DELETE FROM [" + Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return command
    End Function

    ''' <summary>
    ''' Appends all 25 parameters, key columns first. Both the INSERT and the UPDATE text are
    ''' built from this list. Adding a column means adding its parameter here, in Parameters and
    ''' in ColumnNames, all with the same name.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Key columns first, in GetPrimaryKeyFields order; the other 22 follow in the order of the
        ' ColumnNames constants.
        cmd.Parameters.Append(Parameters.Empresa_fa)
        cmd.Parameters.Append(Parameters.Mes_fa)
        cmd.Parameters.Append(Parameters.TipoApur_fa)
        ' First non-key parameter. Its position here is its position in the INSERT column list.
        cmd.Parameters.Append(Parameters.Status_fa)
        cmd.Parameters.Append(Parameters.Quem_fa)
        cmd.Parameters.Append(Parameters.OutDebDI_fa)
        cmd.Parameters.Append(Parameters.EstCreDI_fa)
        cmd.Parameters.Append(Parameters.OutCreCI_fa)
        cmd.Parameters.Append(Parameters.EstDebCI_fa)
        cmd.Parameters.Append(Parameters.DeducAp_fa)
        cmd.Parameters.Append(Parameters.SaldoTrans_fa)
        ' Twelfth parameter, so NumRec_fa takes the twelfth "?" of the INSERT.
        cmd.Parameters.Append(Parameters.NumRec_fa)
        cmd.Parameters.Append(Parameters.DataRec_fa)
        cmd.Parameters.Append(Parameters.VlOrgRec_fa)
        cmd.Parameters.Append(Parameters.DataEntInf_fa)
        cmd.Parameters.Append(Parameters.LocalEntInf_fa)
        cmd.Parameters.Append(Parameters.CodigoObrigacao_fa)
        cmd.Parameters.Append(Parameters.DataVenc_fa)
        cmd.Parameters.Append(Parameters.NumCimp_fa)
        cmd.Parameters.Append(Parameters.NumeroProcesso_fa)
        cmd.Parameters.Append(Parameters.IndicadorOrigemProc_fa)
        cmd.Parameters.Append(Parameters.DescrProcesso_fa)
        cmd.Parameters.Append(Parameters.DescrCompl_fa)
        cmd.Parameters.Append(Parameters.OutDebDoc_fa)
        ' Last parameter appended. The INSERT text ends with this column, and 25 parameters are
        ' appended in all.
        cmd.Parameters.Append(Parameters.OutCreDoc_fa)
    End Sub

#Region "Additional Persistence Stuff"
#Region "Primary Key"
    ''' <summary>
    ''' The names are string literals, not ColumnNames constants, so a column rename must update
    ''' them by hand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' These three names must match the key parameters without "@". LoadByPrimaryKey,
        ' GetDeleteCommand and Delete take the same three columns in the same order.
        Return New String() {"Empresa_fa", "Mes_fa", "TipoApur_fa"}
    End Function
#End Region

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward.
    ''' Every call starts again from the first row, so reading rows 0 to n-1 through Item costs
    ''' n(n-1)/2 moves in total. For 100 rows that is 4,950 MoveNext calls.
    ''' </summary>
    Public Sub Item(ByVal [Index] As Integer)
        ' With Index at or beyond RowCount, the cursor steps RowCount - 1 times from the first
        ' row and ends on the last row. For example, with 3 rows, Item(5) and Item(3) both
        ' leave the cursor on the last row.
        If [Index] >= Me.RowCount Then
            ' Rewinds first so the moves below count from the first row, whatever row the cursor
            ' was on before.
            Me.Rewind()
            ' With RowCount 0 or 1, the range 0 To RowCount - 2 is empty and only the rewind
            ' happens. With no rows, Item(0) takes this branch because 0 >= 0.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else

            ' Zero and any negative index both leave the cursor on the first row.
            If [Index] <= 0 Then
                ' No moves are made, so Item(-3) and Item(0) end in the same place.
                Me.Rewind()
            Else
                ' Rewinds as the other branches do, so the result does not depend on the starting
                ' row.
                Me.Rewind()
                ' Index moves from the first row land on row Index. For example, Item(2) makes
                ' two moves and stops on the third row.
                For i As Integer = 0 To [Index] - 1
                    ' Index is less than RowCount on this branch, so the moves stop on an existing
                    ' row.
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The first read creates the proxy and hands it to the query once through SetJoins. Later
    ''' reads return that same instance, so joins added through it accumulate on this entity's
    ''' query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The Is Nothing test makes SetJoins run once per entity. Later reads hand back the
            ' instance it was given.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' Called before any join is added through the new proxy.
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' A ListJoinsParameter with a typed indexer that wraps each found join in a JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias not yet in the list, so callers must test the result
        ''' before using it. Each call wraps the stored JoinParameter in a new JoinClause, so
        ''' the cached conditions of an earlier wrapper are not shared. Duplicates are still
        ''' avoided by the key lookup in TearOffJoinParameter.
        ''' </summary>
        Default Public ReadOnly Property _
        Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so a missing alias gives Nothing instead of reaching
                ' MyBase.Item with an unknown key.
                If Me.Contains(JoinedAlias) Then
                    ' The JoinParameter itself is shared; only the JoinClause wrapper is new on
                    ' each read.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Typed wrapper over one JoinParameter. It caches one join condition per column, as
    ''' WhereClause does for filters.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
        ''' <summary>
        ''' Every member dereferences _joinparameter without a check, so JParameter must not be
        ''' Nothing.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause over the wrapped JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Built over the JoinParameter itself, not over this wrapper, so tear-offs from
                ' different wrappers share the same conditions.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' ColumnName is passed through as given; no ColumnNames check is applied.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes every result column taken from the joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' Affects only the result columns; the join conditions stay in place.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears all conditions of this join, both the bare keys and the alias-qualified ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The conditions are cleared in the JoinParameter first and then in the caches, so no
            ' cached property keeps pointing at a removed condition.
            Me._joinparameter.JoinConditions.Clear()
            ' The 25 cache fields are reset one by one. A new column needs its field added here
            ' too.
            Me._Empresa_fa_J = Nothing
            Me._Mes_fa_J = Nothing
            Me._TipoApur_fa_J = Nothing
            Me._Status_fa_J = Nothing
            Me._Quem_fa_J = Nothing
            Me._OutDebDI_fa_J = Nothing
            Me._EstCreDI_fa_J = Nothing
            Me._OutCreCI_fa_J = Nothing
            Me._EstDebCI_fa_J = Nothing
            Me._DeducAp_fa_J = Nothing
            Me._SaldoTrans_fa_J = Nothing
            Me._NumRec_fa_J = Nothing
            Me._DataRec_fa_J = Nothing
            Me._VlOrgRec_fa_J = Nothing
            Me._DataEntInf_fa_J = Nothing
            Me._LocalEntInf_fa_J = Nothing
            Me._CodigoObrigacao_fa_J = Nothing
            Me._DataVenc_fa_J = Nothing
            Me._NumCimp_fa_J = Nothing
            Me._NumeroProcesso_fa_J = Nothing
            Me._IndicadorOrigemProc_fa_J = Nothing
            Me._DescrProcesso_fa_J = Nothing
            Me._DescrCompl_fa_J = Nothing
            Me._OutDebDoc_fa_J = Nothing
            Me._OutCreDoc_fa_J = Nothing

        End Sub

        ''' <summary>
        ''' Adds a join condition on this joined table for ColumnParameter's column. The key is
        ''' that column, either bare or qualified with the alias of FromJoinClause. Calling it
        ''' again with the same key returns the condition already stored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                         ByVal ColumnParameter As Parameter, _
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal _
                                         ) As JoinCondition
            ' Holds the dictionary key under which the condition is looked up and stored.
            Dim tableColumn As String
            ' A Nothing FromJoinClause picks the bare key, the one the TearOffJoinParameter
            ' properties also use.
            If FromJoinClause Is Nothing Then
                ' With no FromJoinClause, the key is the parameter name without "@". For
                ' example, "@Mes_fa" becomes "Mes_fa", the same key the TearOffJoinParameter
                ' properties use.
                tableColumn = CStr(ColumnParameter.Name).Replace("@", "")
            Else
                ' With a FromJoinClause, the key is qualified by that clause's alias. For
                ' example, alias "ap" and "@Mes_fa" give "[ap].[Mes_fa]".
                tableColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + CStr(ColumnParameter.Name).Replace("@", "") + "]"
            End If

            Dim joincondition As JoinCondition
            ' An existing condition under the same key is returned as it is, and nothing in it
            ' is replaced.
            If Me._joinparameter.JoinConditions.ContainsKey(tableColumn) Then
                ' The existing condition keeps its original parameter and operand; the Operand
                ' argument of this call is ignored.
                joincondition = Me._joinparameter.JoinConditions(tableColumn)
            Else
                ' Unlike the TearOffJoinParameter properties, which pass "FechaApur", this new
                ' condition is created with Nothing in the last argument.
                joincondition = New JoinCondition(tableColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Stored under tableColumn, so a repeat call with the same column and
                ' FromJoinClause finds it.
                Me._joinparameter.AddJoinCondition(joincondition)
            End If

            ' Returns either the stored condition or the new one. Callers receive the same object
            ' on repeat calls with the same key.
            Return joincondition
        End Function


        ''' <summary>
        ''' Cached after the first read. The tear-off also looks the column up by name before
        ''' adding a condition.
        ''' </summary>
        Public ReadOnly Property Empresa_fa() As JoinCondition
            Get
                If _Empresa_fa_J Is Nothing Then
                    _Empresa_fa_J = TearOff.Empresa_fa
                End If
                Return _Empresa_fa_J
            End Get
        End Property

        ''' <summary>
        ''' Mes_fa join condition, cached in _Mes_fa_J. ClearJoinConditions resets it.
        ''' </summary>
        Public ReadOnly Property Mes_fa() As JoinCondition
            Get
                If _Mes_fa_J Is Nothing Then
                    _Mes_fa_J = TearOff.Mes_fa
                End If
                Return _Mes_fa_J
            End Get
        End Property

        ''' <summary>
        ''' TipoApur_fa join condition, cached after the first read.
        ''' </summary>
        Public ReadOnly Property TipoApur_fa() As JoinCondition
            Get
                If _TipoApur_fa_J Is Nothing Then
                    _TipoApur_fa_J = TearOff.TipoApur_fa
                End If
                Return _TipoApur_fa_J
            End Get
        End Property

        ''' <summary>
        ''' Status_fa join condition, cached in _Status_fa_J.
        ''' </summary>
        Public ReadOnly Property Status_fa() As JoinCondition
            Get
                If _Status_fa_J Is Nothing Then
                    _Status_fa_J = TearOff.Status_fa
                End If
                Return _Status_fa_J
            End Get
        End Property

        ''' <summary>
        ''' Quem_fa join condition, cached in _Quem_fa_J.
        ''' </summary>
        Public ReadOnly Property Quem_fa() As JoinCondition
            Get
                If _Quem_fa_J Is Nothing Then
                    _Quem_fa_J = TearOff.Quem_fa
                End If
                Return _Quem_fa_J
            End Get
        End Property

        ''' <summary>
        ''' OutDebDI_fa join condition, cached after the first read.
        ''' </summary>
        Public ReadOnly Property OutDebDI_fa() As JoinCondition
            Get
                If _OutDebDI_fa_J Is Nothing Then
                    _OutDebDI_fa_J = TearOff.OutDebDI_fa
                End If
                Return _OutDebDI_fa_J
            End Get
        End Property

        ''' <summary>
        ''' EstCreDI_fa join condition, cached in _EstCreDI_fa_J.
        ''' </summary>
        Public ReadOnly Property EstCreDI_fa() As JoinCondition
            Get
                If _EstCreDI_fa_J Is Nothing Then
                    _EstCreDI_fa_J = TearOff.EstCreDI_fa
                End If
                Return _EstCreDI_fa_J
            End Get
        End Property

        ''' <summary>
        ''' OutCreCI_fa join condition, cached in _OutCreCI_fa_J.
        ''' </summary>
        Public ReadOnly Property OutCreCI_fa() As JoinCondition
            Get
                If _OutCreCI_fa_J Is Nothing Then
                    _OutCreCI_fa_J = TearOff.OutCreCI_fa
                End If
                Return _OutCreCI_fa_J
            End Get
        End Property

        ''' <summary>
        ''' EstDebCI_fa join condition, cached after the first read.
        ''' </summary>
        Public ReadOnly Property EstDebCI_fa() As JoinCondition
            Get
                If _EstDebCI_fa_J Is Nothing Then
                    _EstDebCI_fa_J = TearOff.EstDebCI_fa
                End If
                Return _EstDebCI_fa_J
            End Get
        End Property

        ''' <summary>
        ''' DeducAp_fa join condition, cached in _DeducAp_fa_J.
        ''' </summary>
        Public ReadOnly Property DeducAp_fa() As JoinCondition
            Get
                If _DeducAp_fa_J Is Nothing Then
                    _DeducAp_fa_J = TearOff.DeducAp_fa
                End If
                Return _DeducAp_fa_J
            End Get
        End Property

        ''' <summary>
        ''' SaldoTrans_fa join condition, cached in _SaldoTrans_fa_J.
        ''' </summary>
        Public ReadOnly Property SaldoTrans_fa() As JoinCondition
            Get
                If _SaldoTrans_fa_J Is Nothing Then
                    _SaldoTrans_fa_J = TearOff.SaldoTrans_fa
                End If
                Return _SaldoTrans_fa_J
            End Get
        End Property

        ''' <summary>
        ''' NumRec_fa join condition, cached after the first read.
        ''' </summary>
        Public ReadOnly Property NumRec_fa() As JoinCondition
            Get
                If _NumRec_fa_J Is Nothing Then
                    _NumRec_fa_J = TearOff.NumRec_fa
                End If
                Return _NumRec_fa_J
            End Get
        End Property

        ''' <summary>
        ''' DataRec_fa join condition, cached in _DataRec_fa_J.
        ''' </summary>
        Public ReadOnly Property DataRec_fa() As JoinCondition
            Get
                If _DataRec_fa_J Is Nothing Then
                    _DataRec_fa_J = TearOff.DataRec_fa
                End If
                Return _DataRec_fa_J
            End Get
        End Property

        ''' <summary>
        ''' VlOrgRec_fa join condition, cached in _VlOrgRec_fa_J.
        ''' </summary>
        Public ReadOnly Property VlOrgRec_fa() As JoinCondition
            Get
                If _VlOrgRec_fa_J Is Nothing Then
                    _VlOrgRec_fa_J = TearOff.VlOrgRec_fa
                End If
                Return _VlOrgRec_fa_J
            End Get
        End Property

        ''' <summary>
        ''' DataEntInf_fa join condition, cached after the first read.
        ''' </summary>
        Public ReadOnly Property DataEntInf_fa() As JoinCondition
            Get
                If _DataEntInf_fa_J Is Nothing Then
                    _DataEntInf_fa_J = TearOff.DataEntInf_fa
                End If
                Return _DataEntInf_fa_J
            End Get
        End Property

        ''' <summary>
        ''' LocalEntInf_fa join condition, cached in _LocalEntInf_fa_J.
        ''' </summary>
        Public ReadOnly Property LocalEntInf_fa() As JoinCondition
            Get
                If _LocalEntInf_fa_J Is Nothing Then
                    _LocalEntInf_fa_J = TearOff.LocalEntInf_fa
                End If
                Return _LocalEntInf_fa_J
            End Get
        End Property

        ''' <summary>
        ''' CodigoObrigacao_fa join condition, cached in _CodigoObrigacao_fa_J.
        ''' </summary>
        Public ReadOnly Property CodigoObrigacao_fa() As JoinCondition
            Get
                If _CodigoObrigacao_fa_J Is Nothing Then
                    _CodigoObrigacao_fa_J = TearOff.CodigoObrigacao_fa
                End If
                Return _CodigoObrigacao_fa_J
            End Get
        End Property

        ''' <summary>
        ''' DataVenc_fa join condition, cached after the first read.
        ''' </summary>
        Public ReadOnly Property DataVenc_fa() As JoinCondition
            Get
                If _DataVenc_fa_J Is Nothing Then
                    _DataVenc_fa_J = TearOff.DataVenc_fa
                End If
                Return _DataVenc_fa_J
            End Get
        End Property

        ''' <summary>
        ''' NumCimp_fa join condition, cached in _NumCimp_fa_J.
        ''' </summary>
        Public ReadOnly Property NumCimp_fa() As JoinCondition
            Get
                If _NumCimp_fa_J Is Nothing Then
                    _NumCimp_fa_J = TearOff.NumCimp_fa
                End If
                Return _NumCimp_fa_J
            End Get
        End Property

        ''' <summary>
        ''' NumeroProcesso_fa join condition, cached in _NumeroProcesso_fa_J.
        ''' </summary>
        Public ReadOnly Property NumeroProcesso_fa() As JoinCondition
            Get
                If _NumeroProcesso_fa_J Is Nothing Then
                    _NumeroProcesso_fa_J = TearOff.NumeroProcesso_fa
                End If
                Return _NumeroProcesso_fa_J
            End Get
        End Property

        ''' <summary>
        ''' IndicadorOrigemProc_fa join condition, cached after the first read.
        ''' </summary>
        Public ReadOnly Property IndicadorOrigemProc_fa() As JoinCondition
            Get
                If _IndicadorOrigemProc_fa_J Is Nothing Then
                    _IndicadorOrigemProc_fa_J = TearOff.IndicadorOrigemProc_fa
                End If
                Return _IndicadorOrigemProc_fa_J
            End Get
        End Property

        ''' <summary>
        ''' DescrProcesso_fa join condition, cached in _DescrProcesso_fa_J.
        ''' </summary>
        Public ReadOnly Property DescrProcesso_fa() As JoinCondition
            Get
                If _DescrProcesso_fa_J Is Nothing Then
                    _DescrProcesso_fa_J = TearOff.DescrProcesso_fa
                End If
                Return _DescrProcesso_fa_J
            End Get
        End Property

        ''' <summary>
        ''' DescrCompl_fa join condition, cached in _DescrCompl_fa_J.
        ''' </summary>
        Public ReadOnly Property DescrCompl_fa() As JoinCondition
            Get
                If _DescrCompl_fa_J Is Nothing Then
                    _DescrCompl_fa_J = TearOff.DescrCompl_fa
                End If
                Return _DescrCompl_fa_J
            End Get
        End Property

        ''' <summary>
        ''' OutDebDoc_fa join condition, cached after the first read.
        ''' </summary>
        Public ReadOnly Property OutDebDoc_fa() As JoinCondition
            Get
                If _OutDebDoc_fa_J Is Nothing Then
                    _OutDebDoc_fa_J = TearOff.OutDebDoc_fa
                End If
                Return _OutDebDoc_fa_J
            End Get
        End Property

        ''' <summary>
        ''' OutCreDoc_fa join condition, cached in _OutCreDoc_fa_J.
        ''' </summary>
        Public ReadOnly Property OutCreDoc_fa() As JoinCondition
            Get
                If _OutCreDoc_fa_J Is Nothing Then
                    _OutCreDoc_fa_J = TearOff.OutCreDoc_fa
                End If
                Return _OutCreDoc_fa_J
            End Get
        End Property


        ''' <summary>
        ''' Per-wrapper caches. A new JoinClause from the JoinsProxy indexer starts with all of them
        ''' Nothing, even over a JoinParameter that already has conditions.
        ''' </summary>
        Private _Empresa_fa_J As JoinCondition = Nothing
        Private _Mes_fa_J As JoinCondition = Nothing
        Private _TipoApur_fa_J As JoinCondition = Nothing
        Private _Status_fa_J As JoinCondition = Nothing
        Private _Quem_fa_J As JoinCondition = Nothing
        Private _OutDebDI_fa_J As JoinCondition = Nothing
        Private _EstCreDI_fa_J As JoinCondition = Nothing
        Private _OutCreCI_fa_J As JoinCondition = Nothing
        Private _EstDebCI_fa_J As JoinCondition = Nothing
        Private _DeducAp_fa_J As JoinCondition = Nothing
        Private _SaldoTrans_fa_J As JoinCondition = Nothing
        Private _NumRec_fa_J As JoinCondition = Nothing
        Private _DataRec_fa_J As JoinCondition = Nothing
        Private _VlOrgRec_fa_J As JoinCondition = Nothing
        Private _DataEntInf_fa_J As JoinCondition = Nothing
        Private _LocalEntInf_fa_J As JoinCondition = Nothing
        Private _CodigoObrigacao_fa_J As JoinCondition = Nothing
        Private _DataVenc_fa_J As JoinCondition = Nothing
        Private _NumCimp_fa_J As JoinCondition = Nothing
        Private _NumeroProcesso_fa_J As JoinCondition = Nothing
        Private _IndicadorOrigemProc_fa_J As JoinCondition = Nothing
        Private _DescrProcesso_fa_J As JoinCondition = Nothing
        Private _DescrCompl_fa_J As JoinCondition = Nothing
        Private _OutDebDoc_fa_J As JoinCondition = Nothing
        Private _OutCreDoc_fa_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped join. It is set only in the constructor and shared with the tear-off.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Lookup-or-create builders keyed on the bare column name, so unlike the where tear-off,
        ''' repeated reads do not add duplicates.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Keeps the JoinParameter directly, not the JoinClause, so the lookups below see every
            ''' condition added to that join.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The lookup key is the bare column name, so repeated reads, even through
            ''' different JoinClause wrappers on the same JoinParameter, return the one existing
            ''' condition. AddJoinCondition with a FromJoinClause uses "[alias].[column]" as the
            ''' key, so a qualified condition and this bare one can exist side by side for the
            ''' same column.
            ''' </summary>
            Public ReadOnly Property Empresa_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup uses ColumnNames.Empresa_fa, the same text AddJoinCondition
                    ' derives from "@Empresa_fa" when no FromJoinClause is given.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_fa) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_fa)
                    Else
                        ' The table name "FechaApur" is written here as a literal, apart from
                        ' QuerySource. Renaming the table means changing both this literal and
                        ' the constructor.
                        where = New JoinCondition(ColumnNames.Empresa_fa, Parameters.Empresa_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        ' Added under the bare column name, so the next read finds it through
                        ' ContainsKey.
                        _clause.AddJoinCondition(where)
                    End If
                    ' Returns either the stored condition or the one just added.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Mes_fa join condition, found by its bare name or created with Equal and the table
            ''' literal.
            ''' </summary>
            Public ReadOnly Property Mes_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Mes_fa) Then
                        where = _clause.JoinConditions(ColumnNames.Mes_fa)
                    Else
                        where = New JoinCondition(ColumnNames.Mes_fa, Parameters.Mes_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoApur_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property TipoApur_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoApur_fa) Then
                        where = _clause.JoinConditions(ColumnNames.TipoApur_fa)
                    Else
                        where = New JoinCondition(ColumnNames.TipoApur_fa, Parameters.TipoApur_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Status_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property Status_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Status_fa) Then
                        where = _clause.JoinConditions(ColumnNames.Status_fa)
                    Else
                        where = New JoinCondition(ColumnNames.Status_fa, Parameters.Status_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Quem_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property Quem_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Quem_fa) Then
                        where = _clause.JoinConditions(ColumnNames.Quem_fa)
                    Else
                        where = New JoinCondition(ColumnNames.Quem_fa, Parameters.Quem_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' OutDebDI_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property OutDebDI_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.OutDebDI_fa) Then
                        where = _clause.JoinConditions(ColumnNames.OutDebDI_fa)
                    Else
                        where = New JoinCondition(ColumnNames.OutDebDI_fa, Parameters.OutDebDI_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EstCreDI_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property EstCreDI_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EstCreDI_fa) Then
                        where = _clause.JoinConditions(ColumnNames.EstCreDI_fa)
                    Else
                        where = New JoinCondition(ColumnNames.EstCreDI_fa, Parameters.EstCreDI_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' OutCreCI_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property OutCreCI_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.OutCreCI_fa) Then
                        where = _clause.JoinConditions(ColumnNames.OutCreCI_fa)
                    Else
                        where = New JoinCondition(ColumnNames.OutCreCI_fa, Parameters.OutCreCI_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EstDebCI_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property EstDebCI_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EstDebCI_fa) Then
                        where = _clause.JoinConditions(ColumnNames.EstDebCI_fa)
                    Else
                        where = New JoinCondition(ColumnNames.EstDebCI_fa, Parameters.EstDebCI_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DeducAp_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property DeducAp_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DeducAp_fa) Then
                        where = _clause.JoinConditions(ColumnNames.DeducAp_fa)
                    Else
                        where = New JoinCondition(ColumnNames.DeducAp_fa, Parameters.DeducAp_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' SaldoTrans_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property SaldoTrans_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.SaldoTrans_fa) Then
                        where = _clause.JoinConditions(ColumnNames.SaldoTrans_fa)
                    Else
                        where = New JoinCondition(ColumnNames.SaldoTrans_fa, Parameters.SaldoTrans_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumRec_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property NumRec_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumRec_fa) Then
                        where = _clause.JoinConditions(ColumnNames.NumRec_fa)
                    Else
                        where = New JoinCondition(ColumnNames.NumRec_fa, Parameters.NumRec_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataRec_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property DataRec_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataRec_fa) Then
                        where = _clause.JoinConditions(ColumnNames.DataRec_fa)
                    Else
                        where = New JoinCondition(ColumnNames.DataRec_fa, Parameters.DataRec_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlOrgRec_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property VlOrgRec_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.VlOrgRec_fa) Then
                        where = _clause.JoinConditions(ColumnNames.VlOrgRec_fa)
                    Else
                        where = New JoinCondition(ColumnNames.VlOrgRec_fa, Parameters.VlOrgRec_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataEntInf_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property DataEntInf_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataEntInf_fa) Then
                        where = _clause.JoinConditions(ColumnNames.DataEntInf_fa)
                    Else
                        where = New JoinCondition(ColumnNames.DataEntInf_fa, Parameters.DataEntInf_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' LocalEntInf_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property LocalEntInf_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.LocalEntInf_fa) Then
                        where = _clause.JoinConditions(ColumnNames.LocalEntInf_fa)
                    Else
                        where = New JoinCondition(ColumnNames.LocalEntInf_fa, Parameters.LocalEntInf_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodigoObrigacao_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property CodigoObrigacao_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodigoObrigacao_fa) Then
                        where = _clause.JoinConditions(ColumnNames.CodigoObrigacao_fa)
                    Else
                        where = New JoinCondition(ColumnNames.CodigoObrigacao_fa, Parameters.CodigoObrigacao_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataVenc_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property DataVenc_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataVenc_fa) Then
                        where = _clause.JoinConditions(ColumnNames.DataVenc_fa)
                    Else
                        where = New JoinCondition(ColumnNames.DataVenc_fa, Parameters.DataVenc_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumCimp_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property NumCimp_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCimp_fa) Then
                        where = _clause.JoinConditions(ColumnNames.NumCimp_fa)
                    Else
                        where = New JoinCondition(ColumnNames.NumCimp_fa, Parameters.NumCimp_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumeroProcesso_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property NumeroProcesso_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumeroProcesso_fa) Then
                        where = _clause.JoinConditions(ColumnNames.NumeroProcesso_fa)
                    Else
                        where = New JoinCondition(ColumnNames.NumeroProcesso_fa, Parameters.NumeroProcesso_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' IndicadorOrigemProc_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property IndicadorOrigemProc_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.IndicadorOrigemProc_fa) Then
                        where = _clause.JoinConditions(ColumnNames.IndicadorOrigemProc_fa)
                    Else
                        where = New JoinCondition(ColumnNames.IndicadorOrigemProc_fa, Parameters.IndicadorOrigemProc_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DescrProcesso_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property DescrProcesso_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DescrProcesso_fa) Then
                        where = _clause.JoinConditions(ColumnNames.DescrProcesso_fa)
                    Else
                        where = New JoinCondition(ColumnNames.DescrProcesso_fa, Parameters.DescrProcesso_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DescrCompl_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property DescrCompl_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DescrCompl_fa) Then
                        where = _clause.JoinConditions(ColumnNames.DescrCompl_fa)
                    Else
                        where = New JoinCondition(ColumnNames.DescrCompl_fa, Parameters.DescrCompl_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' OutDebDoc_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property OutDebDoc_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.OutDebDoc_fa) Then
                        where = _clause.JoinConditions(ColumnNames.OutDebDoc_fa)
                    Else
                        where = New JoinCondition(ColumnNames.OutDebDoc_fa, Parameters.OutDebDoc_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' OutCreDoc_fa join condition, looked up before one is created.
            ''' </summary>
            Public ReadOnly Property OutCreDoc_fa() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.OutCreDoc_fa) Then
                        where = _clause.JoinConditions(ColumnNames.OutCreDoc_fa)
                    Else
                        where = New JoinCondition(ColumnNames.OutCreDoc_fa, Parameters.OutCreDoc_fa, "", WhereParameter.Operand.Equal, False, Nothing, _
                            "FechaApur")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The join whose JoinConditions dictionary every property here reads and adds to.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
    End Class
#End Region

#Region "Business Methods"

    ''' <summary>
    ''' Runs before AddNew, Insert and Alter touch any data, so an invalid info object fails
    ''' before anything changes.
    ''' </summary>
    Private Sub ValidaDados(ByVal objFechaApurInfo As FechaApurInfo)
        ' ValidaDados is the single entry point, so a check added to ValidaDadosNotNull reaches
        ' AddNew, Insert and Alter at once.
        Try
            ValidaDadosNotNull(objFechaApurInfo)
        Catch ex As Exception
            ' Throw with no operand rethrows the same exception with its original stack trace.
            ' This Try therefore changes nothing about what callers receive, and the same
            ' holds for the other Try blocks in this region.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_fa As Int16, ByVal Mes_fa As DateTime, ByVal TipoApur_fa As Byte)
    End Sub

    ''' <summary>
    ''' Collects the names of the columns that fail its checks into one string and throws once, so a
    ''' single exception lists all of them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objFechaApurInfo As FechaApurInfo)
        ' Starts empty. Each failed check appends a column name and a comma.
        Dim strNotNull As String = ""
        Try

            ' Mes_fa counts as missing when it equals the midnight-only literal, the value an
            ' unassigned Date holds. A FechaApurInfo whose Mes_fa was never set yields
            ' "Mes_fa," and the exception below. A zero Empresa_fa or TipoApur_fa is not
            ' rejected here.
            If objFechaApurInfo.Mes_fa = CDate("#12:00:00 AM#") Then strNotNull += "Mes_fa,"

            ' An empty list means every check passed and the method returns normally.
            If (strNotNull <> "") Then
                ' The second argument is the list of missing columns, each followed by a
                ' comma. For example, "Mes_fa,".
                Throw New ExceptionValoresInvalidos("", strNotNull)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into the loaded recordset as an insert-or-overwrite. If rows are
    ''' loaded and one already has the same key, that row is overwritten in place. Otherwise a
    ''' new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objFechaApurInfo As FechaApurInfo)
        ' Validation comes before any lookup or row change, so an invalid info object leaves the
        ' cursor and the rows as they were.
        Try
            ValidaDados(objFechaApurInfo)
            ' With no rows loaded, the key lookup is skipped and a new row is always added.
            If Me.RowCount <> 0 Then
                'Verifica se o registro já existe
                Me.FindByPrimaryKey(objFechaApurInfo)
                ' A key that is not found leaves the cursor at EOF, so a row is added. A key
                ' that is found leaves the cursor on that row, and the assignments below
                ' overwrite it.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()

                End If
            Else
                ' With nothing loaded, FindByPrimaryKey is not called, so a key that exists only
                ' in the database is not detected here.
                MyBase.AddNew()
            End If

            'IsDbNull se não tiver nada no banco de dados.

            Me.Empresa_fa = objFechaApurInfo.Empresa_fa
            ' The key columns are copied without a null check. ValidaDados has already
            ' rejected an unset Mes_fa.
            Me.Mes_fa = objFechaApurInfo.Mes_fa
            ' The three key columns are written before the optional ones. On an overwritten row,
            ' they receive the values they already had.
            Me.TipoApur_fa = objFechaApurInfo.TipoApur_fa


            ' A null in the source is carried over as a null here, instead of the type's
            ' default value such as 0 or an empty string.
            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.Status_fa) Then
                ' The column name comes from the info object's ColumnNames. It must equal this
                ' entity's name for SetColumnNull to clear the right column.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.Status_fa)
            Else
                Me.Status_fa = objFechaApurInfo.Status_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.Quem_fa) Then
                ' A null Quem_fa in the info object stays null in the row.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.Quem_fa)
            Else
                Me.Quem_fa = objFechaApurInfo.Quem_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.OutDebDI_fa) Then
                ' A null OutDebDI_fa in the source clears the column here instead of writing 0.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.OutDebDI_fa)
            Else
                Me.OutDebDI_fa = objFechaApurInfo.OutDebDI_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.EstCreDI_fa) Then
                ' Null EstCreDI_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.EstCreDI_fa)
            Else
                Me.EstCreDI_fa = objFechaApurInfo.EstCreDI_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.OutCreCI_fa) Then
                ' Null OutCreCI_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.OutCreCI_fa)
            Else
                Me.OutCreCI_fa = objFechaApurInfo.OutCreCI_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.EstDebCI_fa) Then
                ' Null EstDebCI_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.EstDebCI_fa)
            Else
                Me.EstDebCI_fa = objFechaApurInfo.EstDebCI_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.DeducAp_fa) Then
                ' Null DeducAp_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.DeducAp_fa)
            Else
                Me.DeducAp_fa = objFechaApurInfo.DeducAp_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.SaldoTrans_fa) Then
                ' Null SaldoTrans_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.SaldoTrans_fa)
            Else
                Me.SaldoTrans_fa = objFechaApurInfo.SaldoTrans_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.NumRec_fa) Then
                ' Null NumRec_fa is carried over as a null, not as an empty string.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.NumRec_fa)
            Else
                Me.NumRec_fa = objFechaApurInfo.NumRec_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.DataRec_fa) Then
                ' Null DataRec_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.DataRec_fa)
            Else
                Me.DataRec_fa = objFechaApurInfo.DataRec_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.VlOrgRec_fa) Then
                ' Null VlOrgRec_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.VlOrgRec_fa)
            Else
                Me.VlOrgRec_fa = objFechaApurInfo.VlOrgRec_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.DataEntInf_fa) Then
                ' Null DataEntInf_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.DataEntInf_fa)
            Else
                Me.DataEntInf_fa = objFechaApurInfo.DataEntInf_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.LocalEntInf_fa) Then
                ' Null LocalEntInf_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.LocalEntInf_fa)
            Else
                Me.LocalEntInf_fa = objFechaApurInfo.LocalEntInf_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.CodigoObrigacao_fa) Then
                ' Null CodigoObrigacao_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.CodigoObrigacao_fa)
            Else
                Me.CodigoObrigacao_fa = objFechaApurInfo.CodigoObrigacao_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.DataVenc_fa) Then
                ' Null DataVenc_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.DataVenc_fa)
            Else
                Me.DataVenc_fa = objFechaApurInfo.DataVenc_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.NumCimp_fa) Then
                ' Null NumCimp_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.NumCimp_fa)
            Else
                Me.NumCimp_fa = objFechaApurInfo.NumCimp_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.NumeroProcesso_fa) Then
                ' Null NumeroProcesso_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.NumeroProcesso_fa)
            Else
                Me.NumeroProcesso_fa = objFechaApurInfo.NumeroProcesso_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.IndicadorOrigemProc_fa) Then
                ' Null IndicadorOrigemProc_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.IndicadorOrigemProc_fa)
            Else
                Me.IndicadorOrigemProc_fa = objFechaApurInfo.IndicadorOrigemProc_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.DescrProcesso_fa) Then
                ' Null DescrProcesso_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.DescrProcesso_fa)
            Else
                Me.DescrProcesso_fa = objFechaApurInfo.DescrProcesso_fa
            End If

            If objFechaApurInfo.IsColumnNull(objFechaApurInfo.ColumnNames.DescrCompl_fa) Then
                ' Null DescrCompl_fa is carried over as a null.
                Me.SetColumnNull(objFechaApurInfo.ColumnNames.DescrCompl_fa)
            Else
                Me.DescrCompl_fa = objFechaApurInfo.DescrCompl_fa
            End If

            ' These two columns are copied without the IsColumnNull test that the columns
            ' above get.
            Me.OutDebDoc_fa = objFechaApurInfo.OutDebDoc_fa
            Me.OutCreDoc_fa = objFechaApurInfo.OutCreDoc_fa
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(ByVal objFechaApurInfo As FechaApurInfo)
        Try
            ' Validation runs before the base insert, so an unset Mes_fa raises
            ' ExceptionValoresInvalidos and nothing is inserted.
            ValidaDados(objFechaApurInfo)
            ' MyBase.Insert receives the info object itself; how it writes the row is decided
            ' there.
            MyBase.Insert(objFechaApurInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as Insert. The info object is validated first and passed to the base class
    ''' only if it passes.
    ''' </summary>
    Public Sub Alter(ByVal objFechaApurInfo As FechaApurInfo)
        Try
            ' Runs before the base Alter, so an unset Mes_fa stops the update before it starts.
            ValidaDados(objFechaApurInfo)
            ' The validated info object is handed on unchanged.
            MyBase.Alter(objFechaApurInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that holds only the three key columns and delegates to the
    ''' overload below. Every non-key column stays at its default.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_fa As Int16, ByVal Mes_fa As DateTime, ByVal TipoApur_fa As Byte)
        Try
            ValidaDELETE(Empresa_fa, Mes_fa, TipoApur_fa)
            ' Only the key is set. The overload below reads just these three columns before
            ' passing the object to MyBase.Delete.
            Dim objFechaApurInfo As New FechaApurInfo
            objFechaApurInfo.Empresa_fa = Empresa_fa
            objFechaApurInfo.Mes_fa = Mes_fa
            objFechaApurInfo.TipoApur_fa = TipoApur_fa
            ' The argument's type selects the FechaApurInfo overload, so this does not recurse
            ' into itself.
            Delete(objFechaApurInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the same key from the loaded
    ''' recordset. If the base Delete throws, the local recordset is left untouched.
    ''' </summary>
    Public Sub Delete(ByVal objFechaApurInfo As FechaApurInfo)
        Dim obj As New FechaApur
        Try
            ValidaDELETE(objFechaApurInfo.Empresa_fa, objFechaApurInfo.Mes_fa, objFechaApurInfo.TipoApur_fa)
            ' The base Delete runs first. The loaded rows are touched only after it returns
            ' without throwing.
            MyBase.Delete(objFechaApurInfo)
            ' Nothing is loaded, so there is no local row to remove.
            If Me.RowCount <> 0 Then
                'Verifica se o registro já existe
                Me.ArmazenarPosicaoEFiltro()

                ' The key is copied into a separate info object for the lookup.
                ' FindByPrimaryKey runs between saving and restoring the position and filter,
                ' so its cursor move does not leak out to the caller.
                Dim objFechaApurInfoChave As New FechaApurInfo
                objFechaApurInfoChave.Empresa_fa = objFechaApurInfo.Empresa_fa
                objFechaApurInfoChave.Mes_fa = objFechaApurInfo.Mes_fa
                objFechaApurInfoChave.TipoApur_fa = objFechaApurInfo.TipoApur_fa
                ' FindByPrimaryKey gets an object holding only the key, so no other column of the
                ' caller's object takes part in the lookup.
                Me.FindByPrimaryKey(objFechaApurInfoChave)

                ' A key that is not among the loaded rows leaves the recordset unchanged.
                If Not Me.DefaultView.EOF Then
                    ' Only the current row, the one found by key, is deleted from the view,
                    ' and the change is accepted for that row alone.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepts the change for the current row only, so pending changes on other
                    ' loaded rows stay pending.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Puts back the cursor position and filter saved before the lookup, so the
                ' caller's view is as it was apart from the removed row.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object from the current row. With no current row it returns a new info
    ''' object with every property at its default.
    ''' </summary>
    Public Function GetInfoData() As FechaApurInfo
        ' Created up front, so a caller always gets an object, even when no row is current.
        Dim objFechaApurInfo As New FechaApurInfo
        ' EOF or BOF is true when the recordset has no current row.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            ' The key columns are copied first and without a null test.
            objFechaApurInfo.Empresa_fa = Me.Empresa_fa
            objFechaApurInfo.Mes_fa = Me.Mes_fa
            objFechaApurInfo.TipoApur_fa = Me.TipoApur_fa

            ' For a null column the info property is left unassigned, so it keeps the info
            ' object's default value.
            If Not Me.IsColumnNull("Status_fa") Then
                ' Column names here are string literals, not ColumnNames constants, so they must
                ' be kept equal to those constants by hand.
                objFechaApurInfo.Status_fa = Me.Status_fa
            End If

            If Not Me.IsColumnNull("Quem_fa") Then
                ' A null Quem_fa leaves the info property unassigned.
                objFechaApurInfo.Quem_fa = Me.Quem_fa
            End If

            If Not Me.IsColumnNull("OutDebDI_fa") Then
                ' A null OutDebDI_fa leaves the info property at its default.
                objFechaApurInfo.OutDebDI_fa = Me.OutDebDI_fa
            End If

            If Not Me.IsColumnNull("EstCreDI_fa") Then
                ' A null EstCreDI_fa leaves the info property at its default.
                objFechaApurInfo.EstCreDI_fa = Me.EstCreDI_fa
            End If

            If Not Me.IsColumnNull("OutCreCI_fa") Then
                ' A null OutCreCI_fa leaves the info property at its default.
                objFechaApurInfo.OutCreCI_fa = Me.OutCreCI_fa
            End If

            If Not Me.IsColumnNull("EstDebCI_fa") Then
                ' A null EstDebCI_fa leaves the info property at its default.
                objFechaApurInfo.EstDebCI_fa = Me.EstDebCI_fa
            End If

            If Not Me.IsColumnNull("DeducAp_fa") Then
                ' A null DeducAp_fa leaves the info property at its default.
                objFechaApurInfo.DeducAp_fa = Me.DeducAp_fa
            End If

            If Not Me.IsColumnNull("SaldoTrans_fa") Then
                ' A null SaldoTrans_fa leaves the info property at its default.
                objFechaApurInfo.SaldoTrans_fa = Me.SaldoTrans_fa
            End If

            If Not Me.IsColumnNull("NumRec_fa") Then
                ' A null NumRec_fa leaves the info property unassigned.
                objFechaApurInfo.NumRec_fa = Me.NumRec_fa
            End If

            If Not Me.IsColumnNull("DataRec_fa") Then
                ' A null DataRec_fa leaves the info property at its default.
                objFechaApurInfo.DataRec_fa = Me.DataRec_fa
            End If

            If Not Me.IsColumnNull("VlOrgRec_fa") Then
                ' A null VlOrgRec_fa leaves the info property at its default.
                objFechaApurInfo.VlOrgRec_fa = Me.VlOrgRec_fa
            End If

            If Not Me.IsColumnNull("DataEntInf_fa") Then
                ' A null DataEntInf_fa leaves the info property at its default.
                objFechaApurInfo.DataEntInf_fa = Me.DataEntInf_fa
            End If

            If Not Me.IsColumnNull("LocalEntInf_fa") Then
                ' A null LocalEntInf_fa leaves the info property unassigned.
                objFechaApurInfo.LocalEntInf_fa = Me.LocalEntInf_fa
            End If

            If Not Me.IsColumnNull("CodigoObrigacao_fa") Then
                ' A null CodigoObrigacao_fa leaves the info property unassigned.
                objFechaApurInfo.CodigoObrigacao_fa = Me.CodigoObrigacao_fa
            End If

            If Not Me.IsColumnNull("DataVenc_fa") Then
                ' A null DataVenc_fa leaves the info property at its default.
                objFechaApurInfo.DataVenc_fa = Me.DataVenc_fa
            End If

            If Not Me.IsColumnNull("NumCimp_fa") Then
                ' A null NumCimp_fa leaves the info property at its default.
                objFechaApurInfo.NumCimp_fa = Me.NumCimp_fa
            End If

            If Not Me.IsColumnNull("NumeroProcesso_fa") Then
                ' A null NumeroProcesso_fa leaves the info property unassigned.
                objFechaApurInfo.NumeroProcesso_fa = Me.NumeroProcesso_fa
            End If

            If Not Me.IsColumnNull("IndicadorOrigemProc_fa") Then
                ' A null IndicadorOrigemProc_fa leaves the info property at its default.
                objFechaApurInfo.IndicadorOrigemProc_fa = Me.IndicadorOrigemProc_fa
            End If

            If Not Me.IsColumnNull("DescrProcesso_fa") Then
                ' A null DescrProcesso_fa leaves the info property unassigned.
                objFechaApurInfo.DescrProcesso_fa = Me.DescrProcesso_fa
            End If

            If Not Me.IsColumnNull("DescrCompl_fa") Then
                ' A null DescrCompl_fa leaves the info property unassigned.
                objFechaApurInfo.DescrCompl_fa = Me.DescrCompl_fa
            End If

            ' These two columns are copied without an IsColumnNull test, unlike the columns
            ' above.
            objFechaApurInfo.OutDebDoc_fa = Me.OutDebDoc_fa
            objFechaApurInfo.OutCreDoc_fa = Me.OutCreDoc_fa
        End If
        ' With no current row, the object returned has only its defaults.
        Return objFechaApurInfo
    End Function

#End Region

End Class
