' Maps the Saida table onto a recordset entity. Typed and string accessors read and write the
' current row, the Parameters class fixes each column's SQL type and size, and the insert, update
' and delete commands are built from those parameters. Where, Aggregate and Joins are created on
' first read; their per-column properties register conditions on the entity's Query and cache them
' until a reset clears the caches and the query list together. AddNew, Insert and Alter validate a
' SaidaInfo before calling the base class; Delete calls the base class and then keeps the loaded
' rows in step; GetInfoData copies the current row back out. The key is Empresa_sai followed by
' NumSai_sai, and loading, deleting and GetPrimaryKeyFields all use that order.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB

''' <summary>
''' Represents a record of the 'Saida' table.
''' </summary>
Public MustInherit Class _Saida
    Inherits SqlClientEntity
#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions per column. Each column property caches the WhereParameter it got
    ''' from TearOff. Repeated reads return that one object and register it with the query only
    ''' once.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause
#Region "TearOff's class"
        ''' <summary>
        ''' Every property read here creates a new WhereParameter with operand Equal and adds it to
        ''' the query. Use these directly only when one column needs more than one condition; the
        ''' cached properties of WhereClause add at most one per column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter
            ''' <summary>
            ''' Keeps the owning WhereClause. Each property reaches the query through
            ''' _clause._entity, so the tear-off stores no conditions of its own.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Empresa_sai is the first key column and is bound through its SmallInt parameter.
            ''' Reading this property twice puts two Equal conditions on the column into the query.
            ''' </summary>
            Public ReadOnly Property Empresa_sai() As WhereParameter
                Get
                    ' The column name and the parameter both come from members named Empresa_sai,
                    ' so ColumnNames and Parameters must describe the same column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_sai, Parameters.Empresa_sai, WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, which the constructor sets to
                    ' "Saida".
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumSai_sai is the second key column and uses an Int parameter. Every read gives a
            ''' separate condition, even when one is already registered for the column.
            ''' </summary>
            Public ReadOnly Property NumSai_sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSai_sai, Parameters.NumSai_sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Obra_sai uses a VarChar parameter of size 5. It is one of the four columns
            ''' ValidaDadosNotNull checks.
            ''' </summary>
            Public ReadOnly Property Obra_sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_sai, Parameters.Obra_sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Ins_sai uses a VarChar parameter of size 10 and is also checked by
            ''' ValidaDadosNotNull.
            ''' </summary>
            Public ReadOnly Property Ins_sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_sai, Parameters.Ins_sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumProc_sai uses an Int parameter. AddNew copies this column without a null check.
            ''' </summary>
            Public ReadOnly Property NumProc_sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_sai, Parameters.NumProc_sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The constant for NumRequisicao_Sai ends in "_Sai" with a capital S, so the condition
            ''' uses that exact spelling.
            ''' </summary>
            Public ReadOnly Property NumRequisicao_Sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRequisicao_Sai, Parameters.NumRequisicao_Sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumOC_sai uses an Int parameter. AddNew and GetInfoData treat it as nullable.
            ''' </summary>
            Public ReadOnly Property NumOC_sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOC_sai, Parameters.NumOC_sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumCot_sai uses an Int parameter and is also on the nullable path in AddNew and
            ''' GetInfoData.
            ''' </summary>
            Public ReadOnly Property NumCot_sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_sai, Parameters.NumCot_sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ControlaEst_sai is bound as TinyInt, which pairs with the Byte typed property.
            ''' </summary>
            Public ReadOnly Property ControlaEst_sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ControlaEst_sai, Parameters.ControlaEst_sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Qtde_sai is bound through the adDouble overload with 18 and 6 as its numeric
            ''' arguments, not through a SqlDbType.
            ''' </summary>
            Public ReadOnly Property Qtde_sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_sai, Parameters.Qtde_sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValPrecoUnit_sai takes the same adDouble overload and arguments as Qtde_sai.
            ''' </summary>
            Public ReadOnly Property ValPrecoUnit_sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValPrecoUnit_sai, Parameters.ValPrecoUnit_sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_sai is bound as DateTime. It is the only date column, and ValidaDadosNotNull
            ''' checks it.
            ''' </summary>
            Public ReadOnly Property DataCad_sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_sai, Parameters.DataCad_sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrCad_sai uses a VarChar parameter of size 8 and is the last column
            ''' ValidaDadosNotNull checks.
            ''' </summary>
            Public ReadOnly Property UsrCad_sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_sai, Parameters.UsrCad_sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DocFiscal_sai uses a VarChar parameter of size 20. Null in the info object stays
            ''' null through AddNew.
            ''' </summary>
            Public ReadOnly Property DocFiscal_sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DocFiscal_sai, Parameters.DocFiscal_sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Cap_Sai uses a VarChar parameter of size 30, and its constant uses the capital
            ''' "_Sai" suffix.
            ''' </summary>
            Public ReadOnly Property Cap_Sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_Sai, Parameters.Cap_Sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' HistLanc_Sai uses a VarChar parameter of size 500, the widest string parameter of
            ''' this table.
            ''' </summary>
            Public ReadOnly Property HistLanc_Sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_Sai, Parameters.HistLanc_Sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodLocArm_Sai uses a VarChar parameter of size 10 and is nullable in AddNew and
            ''' GetInfoData.
            ''' </summary>
            Public ReadOnly Property CodLocArm_Sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodLocArm_Sai, Parameters.CodLocArm_Sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ProdUnid_Sai uses an Int parameter and is nullable in AddNew and GetInfoData.
            ''' </summary>
            Public ReadOnly Property ProdUnid_Sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdUnid_Sai, Parameters.ProdUnid_Sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumPerUnid_Sai uses an Int parameter and is copied only when not null.
            ''' </summary>
            Public ReadOnly Property NumPerUnid_Sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPerUnid_Sai, Parameters.NumPerUnid_Sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodUn_Sai uses a VarChar parameter of size 5, the same size as Obra_sai.
            ''' </summary>
            Public ReadOnly Property CodUn_Sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodUn_Sai, Parameters.CodUn_Sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumDev_sai is the last of the 21 columns and uses an Int parameter.
            ''' </summary>
            Public ReadOnly Property NumDev_sai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDev_sai, Parameters.NumDev_sai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set only by the constructor. Every property dereferences it, so a tear-off built
            ''' with Nothing throws NullReferenceException on its first property read.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Conditions are not stored in this class. They go to the entity's Query, which the reset
        ''' below must also flush.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The same entity is reached by the cached properties, through the tear-off, and by
            ' WhereClauseReset, so all of them act on one Query.
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' One tear-off is created per WhereClause and reused for every column.
                If _tearOff Is Nothing Then
                    ' Passing Me lets the tear-off read _entity. A nested class may use the
                    ' private members of the class that contains it.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' The first read creates and registers the Empresa_sai condition. Later reads return that
        ''' same object until WhereClauseReset sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property Empresa_sai() As WhereParameter
            Get
                If _Empresa_sai_W Is Nothing Then
                    _Empresa_sai_W = TearOff.Empresa_sai
                End If
                Return _Empresa_sai_W
            End Get
        End Property

        ''' <summary>
        ''' A caller that reads NumSai_sai in several places gets one shared condition, so setting
        ''' it in one place is seen everywhere.
        ''' </summary>
        Public ReadOnly Property NumSai_sai() As WhereParameter
            Get
                If _NumSai_sai_W Is Nothing Then
                    _NumSai_sai_W = TearOff.NumSai_sai
                End If
                Return _NumSai_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the Obra_sai condition. If the field were left out of the reset, a stale object
        ''' would come back after the query's list was flushed.
        ''' </summary>
        Public ReadOnly Property Obra_sai() As WhereParameter
            Get
                If _Obra_sai_W Is Nothing Then
                    _Obra_sai_W = TearOff.Obra_sai
                End If
                Return _Obra_sai_W
            End Get
        End Property

        ''' <summary>
        ''' The Ins_sai condition is created on the first read only. A second condition on Ins_sai
        ''' must go through TearOff directly.
        ''' </summary>
        Public ReadOnly Property Ins_sai() As WhereParameter
            Get
                If _Ins_sai_W Is Nothing Then
                    _Ins_sai_W = TearOff.Ins_sai
                End If
                Return _Ins_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for NumProc_sai: a null test on the cache field, then one registration.
        ''' </summary>
        Public ReadOnly Property NumProc_sai() As WhereParameter
            Get
                If _NumProc_sai_W Is Nothing Then
                    _NumProc_sai_W = TearOff.NumProc_sai
                End If
                Return _NumProc_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumRequisicao_Sai condition under a field whose name keeps the capital "_Sai"
        ''' suffix.
        ''' </summary>
        Public ReadOnly Property NumRequisicao_Sai() As WhereParameter
            Get
                If _NumRequisicao_Sai_W Is Nothing Then
                    _NumRequisicao_Sai_W = TearOff.NumRequisicao_Sai
                End If
                Return _NumRequisicao_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' The first read of NumOC_sai registers an Equal condition with its Int parameter; later
        ''' reads reuse it.
        ''' </summary>
        Public ReadOnly Property NumOC_sai() As WhereParameter
            Get
                If _NumOC_sai_W Is Nothing Then
                    _NumOC_sai_W = TearOff.NumOC_sai
                End If
                Return _NumOC_sai_W
            End Get
        End Property

        ''' <summary>
        ''' NumCot_sai follows the same cache-then-register order as the other columns.
        ''' </summary>
        Public ReadOnly Property NumCot_sai() As WhereParameter
            Get
                If _NumCot_sai_W Is Nothing Then
                    _NumCot_sai_W = TearOff.NumCot_sai
                End If
                Return _NumCot_sai_W
            End Get
        End Property

        ''' <summary>
        ''' The ControlaEst_sai condition, bound as TinyInt, is registered only once per reset
        ''' cycle.
        ''' </summary>
        Public ReadOnly Property ControlaEst_sai() As WhereParameter
            Get
                If _ControlaEst_sai_W Is Nothing Then
                    _ControlaEst_sai_W = TearOff.ControlaEst_sai
                End If
                Return _ControlaEst_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the Qtde_sai condition, built on the adDouble parameter.
        ''' </summary>
        Public ReadOnly Property Qtde_sai() As WhereParameter
            Get
                If _Qtde_sai_W Is Nothing Then
                    _Qtde_sai_W = TearOff.Qtde_sai
                End If
                Return _Qtde_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the ValPrecoUnit_sai condition, also built on the adDouble parameter.
        ''' </summary>
        Public ReadOnly Property ValPrecoUnit_sai() As WhereParameter
            Get
                If _ValPrecoUnit_sai_W Is Nothing Then
                    _ValPrecoUnit_sai_W = TearOff.ValPrecoUnit_sai
                End If
                Return _ValPrecoUnit_sai_W
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the DataCad_sai DateTime condition; later reads return the
        ''' cached object.
        ''' </summary>
        Public ReadOnly Property DataCad_sai() As WhereParameter
            Get
                If _DataCad_sai_W Is Nothing Then
                    _DataCad_sai_W = TearOff.DataCad_sai
                End If
                Return _DataCad_sai_W
            End Get
        End Property

        ''' <summary>
        ''' UsrCad_sai is cached like the rest, so reading it twice still leaves one condition.
        ''' </summary>
        Public ReadOnly Property UsrCad_sai() As WhereParameter
            Get
                If _UsrCad_sai_W Is Nothing Then
                    _UsrCad_sai_W = TearOff.UsrCad_sai
                End If
                Return _UsrCad_sai_W
            End Get
        End Property

        ''' <summary>
        ''' DocFiscal_sai gets one registration, made on the first read.
        ''' </summary>
        Public ReadOnly Property DocFiscal_sai() As WhereParameter
            Get
                If _DocFiscal_sai_W Is Nothing Then
                    _DocFiscal_sai_W = TearOff.DocFiscal_sai
                End If
                Return _DocFiscal_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the Cap_Sai condition; the field name keeps the capital suffix of the column.
        ''' </summary>
        Public ReadOnly Property Cap_Sai() As WhereParameter
            Get
                If _Cap_Sai_W Is Nothing Then
                    _Cap_Sai_W = TearOff.Cap_Sai
                End If
                Return _Cap_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' The HistLanc_Sai condition is created on the first read and returned unchanged
        ''' afterwards.
        ''' </summary>
        Public ReadOnly Property HistLanc_Sai() As WhereParameter
            Get
                If _HistLanc_Sai_W Is Nothing Then
                    _HistLanc_Sai_W = TearOff.HistLanc_Sai
                End If
                Return _HistLanc_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches CodLocArm_Sai. Only the reset returns this property to registering a fresh
        ''' condition.
        ''' </summary>
        Public ReadOnly Property CodLocArm_Sai() As WhereParameter
            Get
                If _CodLocArm_Sai_W Is Nothing Then
                    _CodLocArm_Sai_W = TearOff.CodLocArm_Sai
                End If
                Return _CodLocArm_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' ProdUnid_Sai is registered once and kept in its cache field.
        ''' </summary>
        Public ReadOnly Property ProdUnid_Sai() As WhereParameter
            Get
                If _ProdUnid_Sai_W Is Nothing Then
                    _ProdUnid_Sai_W = TearOff.ProdUnid_Sai
                End If
                Return _ProdUnid_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' NumPerUnid_Sai is registered once and kept in its cache field.
        ''' </summary>
        Public ReadOnly Property NumPerUnid_Sai() As WhereParameter
            Get
                If _NumPerUnid_Sai_W Is Nothing Then
                    _NumPerUnid_Sai_W = TearOff.NumPerUnid_Sai
                End If
                Return _NumPerUnid_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the CodUn_Sai condition, created from a VarChar parameter of size 5.
        ''' </summary>
        Public ReadOnly Property CodUn_Sai() As WhereParameter
            Get
                If _CodUn_Sai_W Is Nothing Then
                    _CodUn_Sai_W = TearOff.CodUn_Sai
                End If
                Return _CodUn_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' NumDev_sai is the last cached property. Its field is also the last one the reset clears.
        ''' </summary>
        Public ReadOnly Property NumDev_sai() As WhereParameter
            Get
                If _NumDev_sai_W Is Nothing Then
                    _NumDev_sai_W = TearOff.NumDev_sai
                End If
                Return _NumDev_sai_W
            End Get
        End Property

        ''' <summary>
        ''' There is one cache per column, 21 in all. Each starts as Nothing, which is what the
        ''' properties test before they register.
        ''' </summary>
        Private _Empresa_sai_W As WhereParameter = Nothing
        Private _NumSai_sai_W As WhereParameter = Nothing
        Private _Obra_sai_W As WhereParameter = Nothing
        Private _Ins_sai_W As WhereParameter = Nothing
        Private _NumProc_sai_W As WhereParameter = Nothing
        Private _NumRequisicao_Sai_W As WhereParameter = Nothing
        Private _NumOC_sai_W As WhereParameter = Nothing
        Private _NumCot_sai_W As WhereParameter = Nothing
        Private _ControlaEst_sai_W As WhereParameter = Nothing
        Private _Qtde_sai_W As WhereParameter = Nothing
        Private _ValPrecoUnit_sai_W As WhereParameter = Nothing
        Private _DataCad_sai_W As WhereParameter = Nothing
        Private _UsrCad_sai_W As WhereParameter = Nothing
        Private _DocFiscal_sai_W As WhereParameter = Nothing
        Private _Cap_Sai_W As WhereParameter = Nothing
        Private _HistLanc_Sai_W As WhereParameter = Nothing
        Private _CodLocArm_Sai_W As WhereParameter = Nothing
        Private _ProdUnid_Sai_W As WhereParameter = Nothing
        Private _NumPerUnid_Sai_W As WhereParameter = Nothing
        Private _CodUn_Sai_W As WhereParameter = Nothing
        Private _NumDev_sai_W As WhereParameter = Nothing
#End Region

        ''' <summary>
        ''' Clears both the cached parameters and the query's where list. If only the query were
        ''' flushed, the properties would keep returning parameters that are no longer part of it.
        ''' If only the caches were cleared, the old conditions would stay in the query, and the
        ''' next read would add a second one.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The 21 caches are cleared in declaration order. Keep this list in step with the
            ' fields, or a column left out would keep its old condition object after the reset.
            _Empresa_sai_W = Nothing
            _NumSai_sai_W = Nothing
            _Obra_sai_W = Nothing
            _Ins_sai_W = Nothing
            _NumProc_sai_W = Nothing
            _NumRequisicao_Sai_W = Nothing
            _NumOC_sai_W = Nothing
            _NumCot_sai_W = Nothing
            _ControlaEst_sai_W = Nothing
            _Qtde_sai_W = Nothing
            _ValPrecoUnit_sai_W = Nothing
            _DataCad_sai_W = Nothing
            _UsrCad_sai_W = Nothing
            _DocFiscal_sai_W = Nothing
            _Cap_Sai_W = Nothing
            _HistLanc_Sai_W = Nothing
            _CodLocArm_Sai_W = Nothing
            _ProdUnid_Sai_W = Nothing
            _NumPerUnid_Sai_W = Nothing
            _CodUn_Sai_W = Nothing
            _NumDev_sai_W = Nothing
            ' Flushing the where list also drops conditions added directly through TearOff, which
            ' have no cache in this class.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Read by the tear-off through _clause._entity and by WhereClauseReset.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on the first TearOff read and kept for the life of this WhereClause. The reset
        ''' leaves it alone because it holds no conditions.
        ''' </summary>
        Private _tearOff As  TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first read, with one WhereClause per entity.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' Me is passed as the entity, so the builder writes into this object's own Query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing in this class sets it back to Nothing, so WhereClauseReset is how a new set of
    ''' conditions is started on the same WhereClause.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause but registers aggregate parameters. Each column property caches its
    ''' parameter, so a column is added to the aggregate list only once until the reset.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause
#Region "TearOff's class"
        ''' <summary>
        ''' Every read here adds another AggregateParameter to the query, even for a column already
        ''' added.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the owning AggregateClause, from which each property reaches the entity's
            ''' Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the where tear-off, the registration takes no QuerySource and no operand.
            ''' Only the column name and the SmallInt parameter are passed.
            ''' </summary>
            Public ReadOnly Property Empresa_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_sai, Parameters.Empresa_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds an aggregate entry for NumSai_sai built on its Int parameter.
            ''' </summary>
            Public ReadOnly Property NumSai_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSai_sai, Parameters.NumSai_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for Obra_sai with its VarChar parameter of size 5.
            ''' </summary>
            Public ReadOnly Property Obra_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_sai, Parameters.Obra_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for Ins_sai with its VarChar parameter of size 10.
            ''' </summary>
            Public ReadOnly Property Ins_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_sai, Parameters.Ins_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for NumProc_sai with its Int parameter.
            ''' </summary>
            Public ReadOnly Property NumProc_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_sai, Parameters.NumProc_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for NumRequisicao_Sai; the column name keeps the capital
            ''' suffix.
            ''' </summary>
            Public ReadOnly Property NumRequisicao_Sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRequisicao_Sai, Parameters.NumRequisicao_Sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for NumOC_sai with its Int parameter.
            ''' </summary>
            Public ReadOnly Property NumOC_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOC_sai, Parameters.NumOC_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for NumCot_sai with its Int parameter.
            ''' </summary>
            Public ReadOnly Property NumCot_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_sai, Parameters.NumCot_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for ControlaEst_sai with its TinyInt parameter.
            ''' </summary>
            Public ReadOnly Property ControlaEst_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ControlaEst_sai, Parameters.ControlaEst_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for Qtde_sai, whose parameter comes from the adDouble
            ''' overload.
            ''' </summary>
            Public ReadOnly Property Qtde_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_sai, Parameters.Qtde_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for ValPrecoUnit_sai, also on the adDouble parameter.
            ''' </summary>
            Public ReadOnly Property ValPrecoUnit_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValPrecoUnit_sai, Parameters.ValPrecoUnit_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for DataCad_sai with its DateTime parameter.
            ''' </summary>
            Public ReadOnly Property DataCad_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_sai, Parameters.DataCad_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for UsrCad_sai with its VarChar parameter of size 8.
            ''' </summary>
            Public ReadOnly Property UsrCad_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_sai, Parameters.UsrCad_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for DocFiscal_sai with its VarChar parameter of size 20.
            ''' </summary>
            Public ReadOnly Property DocFiscal_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DocFiscal_sai, Parameters.DocFiscal_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for Cap_Sai with its VarChar parameter of size 30.
            ''' </summary>
            Public ReadOnly Property Cap_Sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_Sai, Parameters.Cap_Sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for HistLanc_Sai with its VarChar parameter of size 500.
            ''' </summary>
            Public ReadOnly Property HistLanc_Sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_Sai, Parameters.HistLanc_Sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for CodLocArm_Sai with its VarChar parameter of size 10.
            ''' </summary>
            Public ReadOnly Property CodLocArm_Sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodLocArm_Sai, Parameters.CodLocArm_Sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for ProdUnid_Sai with its Int parameter.
            ''' </summary>
            Public ReadOnly Property ProdUnid_Sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdUnid_Sai, Parameters.ProdUnid_Sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for NumPerUnid_Sai with its Int parameter.
            ''' </summary>
            Public ReadOnly Property NumPerUnid_Sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPerUnid_Sai, Parameters.NumPerUnid_Sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for CodUn_Sai with its VarChar parameter of size 5.
            ''' </summary>
            Public ReadOnly Property CodUn_Sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodUn_Sai, Parameters.CodUn_Sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an aggregate entry for NumDev_sai, the last column, with its Int parameter.
            ''' </summary>
            Public ReadOnly Property NumDev_sai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDev_sai, Parameters.NumDev_sai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor and dereferenced on every property read.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Keeps the entity so the tear-off and AggregateClauseReset act on the same Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off is made on the first read and reused. Passing Me gives it access to the
        ''' private _entity field.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the Empresa_sai aggregate; later reads return the same object
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_sai() As AggregateParameter
            Get
                If _Empresa_sai_W Is Nothing Then
                    _Empresa_sai_W = TearOff.Empresa_sai
                End If
                Return _Empresa_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumSai_sai aggregate, so the column appears once in the aggregate list.
        ''' </summary>
        Public ReadOnly Property NumSai_sai() As AggregateParameter
            Get
                If _NumSai_sai_W Is Nothing Then
                    _NumSai_sai_W = TearOff.NumSai_sai
                End If
                Return _NumSai_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the Obra_sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property Obra_sai() As AggregateParameter
            Get
                If _Obra_sai_W Is Nothing Then
                    _Obra_sai_W = TearOff.Obra_sai
                End If
                Return _Obra_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the Ins_sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property Ins_sai() As AggregateParameter
            Get
                If _Ins_sai_W Is Nothing Then
                    _Ins_sai_W = TearOff.Ins_sai
                End If
                Return _Ins_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumProc_sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property NumProc_sai() As AggregateParameter
            Get
                If _NumProc_sai_W Is Nothing Then
                    _NumProc_sai_W = TearOff.NumProc_sai
                End If
                Return _NumProc_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumRequisicao_Sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property NumRequisicao_Sai() As AggregateParameter
            Get
                If _NumRequisicao_Sai_W Is Nothing Then
                    _NumRequisicao_Sai_W = TearOff.NumRequisicao_Sai
                End If
                Return _NumRequisicao_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumOC_sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property NumOC_sai() As AggregateParameter
            Get
                If _NumOC_sai_W Is Nothing Then
                    _NumOC_sai_W = TearOff.NumOC_sai
                End If
                Return _NumOC_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumCot_sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property NumCot_sai() As AggregateParameter
            Get
                If _NumCot_sai_W Is Nothing Then
                    _NumCot_sai_W = TearOff.NumCot_sai
                End If
                Return _NumCot_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the ControlaEst_sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property ControlaEst_sai() As AggregateParameter
            Get
                If _ControlaEst_sai_W Is Nothing Then
                    _ControlaEst_sai_W = TearOff.ControlaEst_sai
                End If
                Return _ControlaEst_sai_W
            End Get
        End Property

        ''' <summary>
        ''' The Qtde_sai aggregate is registered on the first read only. A second aggregate on the
        ''' same column needs TearOff.
        ''' </summary>
        Public ReadOnly Property Qtde_sai() As AggregateParameter
            Get
                If _Qtde_sai_W Is Nothing Then
                    _Qtde_sai_W = TearOff.Qtde_sai
                End If
                Return _Qtde_sai_W
            End Get
        End Property

        ''' <summary>
        ''' The ValPrecoUnit_sai aggregate is registered once, like Qtde_sai.
        ''' </summary>
        Public ReadOnly Property ValPrecoUnit_sai() As AggregateParameter
            Get
                If _ValPrecoUnit_sai_W Is Nothing Then
                    _ValPrecoUnit_sai_W = TearOff.ValPrecoUnit_sai
                End If
                Return _ValPrecoUnit_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the DataCad_sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property DataCad_sai() As AggregateParameter
            Get
                If _DataCad_sai_W Is Nothing Then
                    _DataCad_sai_W = TearOff.DataCad_sai
                End If
                Return _DataCad_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the UsrCad_sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property UsrCad_sai() As AggregateParameter
            Get
                If _UsrCad_sai_W Is Nothing Then
                    _UsrCad_sai_W = TearOff.UsrCad_sai
                End If
                Return _UsrCad_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the DocFiscal_sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property DocFiscal_sai() As AggregateParameter
            Get
                If _DocFiscal_sai_W Is Nothing Then
                    _DocFiscal_sai_W = TearOff.DocFiscal_sai
                End If
                Return _DocFiscal_sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the Cap_Sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property Cap_Sai() As AggregateParameter
            Get
                If _Cap_Sai_W Is Nothing Then
                    _Cap_Sai_W = TearOff.Cap_Sai
                End If
                Return _Cap_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the HistLanc_Sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property HistLanc_Sai() As AggregateParameter
            Get
                If _HistLanc_Sai_W Is Nothing Then
                    _HistLanc_Sai_W = TearOff.HistLanc_Sai
                End If
                Return _HistLanc_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the CodLocArm_Sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property CodLocArm_Sai() As AggregateParameter
            Get
                If _CodLocArm_Sai_W Is Nothing Then
                    _CodLocArm_Sai_W = TearOff.CodLocArm_Sai
                End If
                Return _CodLocArm_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the ProdUnid_Sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property ProdUnid_Sai() As AggregateParameter
            Get
                If _ProdUnid_Sai_W Is Nothing Then
                    _ProdUnid_Sai_W = TearOff.ProdUnid_Sai
                End If
                Return _ProdUnid_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumPerUnid_Sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property NumPerUnid_Sai() As AggregateParameter
            Get
                If _NumPerUnid_Sai_W Is Nothing Then
                    _NumPerUnid_Sai_W = TearOff.NumPerUnid_Sai
                End If
                Return _NumPerUnid_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the CodUn_Sai aggregate parameter.
        ''' </summary>
        Public ReadOnly Property CodUn_Sai() As AggregateParameter
            Get
                If _CodUn_Sai_W Is Nothing Then
                    _CodUn_Sai_W = TearOff.CodUn_Sai
                End If
                Return _CodUn_Sai_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumDev_sai aggregate parameter, the last of the 21.
        ''' </summary>
        Public ReadOnly Property NumDev_sai() As AggregateParameter
            Get
                If _NumDev_sai_W Is Nothing Then
                    _NumDev_sai_W = TearOff.NumDev_sai
                End If
                Return _NumDev_sai_W
            End Get
        End Property

        ''' <summary>
        ''' These cache fields have the same names as the ones in WhereClause but belong to this
        ''' class and hold AggregateParameter objects.
        ''' </summary>
        Private _Empresa_sai_W As AggregateParameter = Nothing
        Private _NumSai_sai_W As AggregateParameter = Nothing
        Private _Obra_sai_W As AggregateParameter = Nothing
        Private _Ins_sai_W As AggregateParameter = Nothing
        Private _NumProc_sai_W As AggregateParameter = Nothing
        Private _NumRequisicao_Sai_W As AggregateParameter = Nothing
        Private _NumOC_sai_W As AggregateParameter = Nothing
        Private _NumCot_sai_W As AggregateParameter = Nothing
        Private _ControlaEst_sai_W As AggregateParameter = Nothing
        Private _Qtde_sai_W As AggregateParameter = Nothing
        Private _ValPrecoUnit_sai_W As AggregateParameter = Nothing
        Private _DataCad_sai_W As AggregateParameter = Nothing
        Private _UsrCad_sai_W As AggregateParameter = Nothing
        Private _DocFiscal_sai_W As AggregateParameter = Nothing
        Private _Cap_Sai_W As AggregateParameter = Nothing
        Private _HistLanc_Sai_W As AggregateParameter = Nothing
        Private _CodLocArm_Sai_W As AggregateParameter = Nothing
        Private _ProdUnid_Sai_W As AggregateParameter = Nothing
        Private _NumPerUnid_Sai_W As AggregateParameter = Nothing
        Private _CodUn_Sai_W As AggregateParameter = Nothing
        Private _NumDev_sai_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the query's aggregate list together, for the same reason
        ''' as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' All 21 caches are cleared before the flush below. A column added to the class needs a
        ' line here as well.
        _Empresa_sai_W = Nothing
        _NumSai_sai_W = Nothing
        _Obra_sai_W = Nothing
        _Ins_sai_W = Nothing
        _NumProc_sai_W = Nothing
        _NumRequisicao_Sai_W = Nothing
        _NumOC_sai_W = Nothing
        _NumCot_sai_W = Nothing
        _ControlaEst_sai_W = Nothing
        _Qtde_sai_W = Nothing
        _ValPrecoUnit_sai_W = Nothing
        _DataCad_sai_W = Nothing
        _UsrCad_sai_W = Nothing
        _DocFiscal_sai_W = Nothing
        _Cap_Sai_W = Nothing
        _HistLanc_Sai_W = Nothing
        _CodLocArm_Sai_W = Nothing
        _ProdUnid_Sai_W = Nothing
        _NumPerUnid_Sai_W = Nothing
        _CodUn_Sai_W = Nothing
        _NumDev_sai_W = Nothing
        ' Drops every aggregate entry from the query, including ones added through TearOff that
        ' this class never cached.
        Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Read by the tear-off through _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As  TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first read, with one AggregateClause per entity.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Me is passed so aggregates land in this entity's Query. The clause lasts as long as
            ' the entity.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing in this class sets it back to Nothing. AggregateClauseReset clears its contents
    ''' instead.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Shared getters call CriaADODBAParameter on every read, and no instance is kept in this
    ''' class. Names carry "@". Without it, each name must equal a column name, because the INSERT
    ''' derives its column list from these names.
    ''' </summary>
    <ComVisible(False)>
    Public class Parameters 
        ''' <summary>
        ''' First key parameter. SmallInt matches the Short typed property and the Short argument of
        ''' LoadByPrimaryKey and Delete.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_sai As UAUADODB.Parameter
            Get
                ' Fixed-size numeric and date types pass 0 as the size.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_sai", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Second key parameter. Int matches the Integer typed property and the Integer key
        ''' arguments.
        ''' </summary>
        Public Shared ReadOnly Property NumSai_sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSai_sai", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_sai As UAUADODB.Parameter
            Get
                ' String sizes per column are Obra_sai 5, Ins_sai 10, UsrCad_sai 8, DocFiscal_sai
                ' 20, Cap_Sai 30, HistLanc_Sai 500, CodLocArm_Sai 10 and CodUn_Sai 5. They apply
                ' wherever these parameters are used: inserts, updates, deletes, where, aggregate
                ' and join conditions.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_sai", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Ins_sai is limited to 10 characters by this size.
        ''' </summary>
        Public Shared ReadOnly Property Ins_sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ins_sai", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' Int, with size 0 as for every fixed-size type here.
        ''' </summary>
        Public Shared ReadOnly Property NumProc_sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_sai", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' The parameter name keeps the capital "_Sai", as the INSERT column name does after the
        ''' "@" is removed.
        ''' </summary>
        Public Shared ReadOnly Property NumRequisicao_Sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumRequisicao_Sai", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int parameter for NumOC_sai, a column AddNew can set to null.
        ''' </summary>
        Public Shared ReadOnly Property NumOC_sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumOC_sai", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int parameter for NumCot_sai, also nullable in AddNew.
        ''' </summary>
        Public Shared ReadOnly Property NumCot_sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCot_sai", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt, paired with the Byte typed property.
        ''' </summary>
        Public Shared ReadOnly Property ControlaEst_sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ControlaEst_sai", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Precision and scale are not stated in the code. Both columns pass 18 and 6.
        ''' </summary>
        Public Shared ReadOnly Property Qtde_sai As UAUADODB.Parameter
            Get
                ' Qtde_sai and ValPrecoUnit_sai use the overload taking an ADO DataTypeEnum and
                ' two numeric arguments, not a SqlDbType and a size. Both map to Double
                ' properties.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_sai", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Same overload and arguments as Qtde_sai, so both Double columns bind alike.
        ''' </summary>
        Public Shared ReadOnly Property ValPrecoUnit_sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValPrecoUnit_sai", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' DateTime with size 0, paired with the DateTime typed property.
        ''' </summary>
        Public Shared ReadOnly Property DataCad_sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_sai", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Eight characters for UsrCad_sai, a column ValidaDadosNotNull requires.
        ''' </summary>
        Public Shared ReadOnly Property UsrCad_sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_sai", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' Twenty characters for DocFiscal_sai.
        ''' </summary>
        Public Shared ReadOnly Property DocFiscal_sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DocFiscal_sai", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        ''' <summary>
        ''' Thirty characters for Cap_Sai; the name keeps the capital suffix.
        ''' </summary>
        Public Shared ReadOnly Property Cap_Sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_Sai", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        ''' <summary>
        ''' Size 500, the largest string size among these parameters.
        ''' </summary>
        Public Shared ReadOnly Property HistLanc_Sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_Sai", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        ''' <summary>
        ''' Ten characters for CodLocArm_Sai.
        ''' </summary>
        Public Shared ReadOnly Property CodLocArm_Sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodLocArm_Sai", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' Int for ProdUnid_Sai, nullable in AddNew and GetInfoData.
        ''' </summary>
        Public Shared ReadOnly Property ProdUnid_Sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ProdUnid_Sai", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int for NumPerUnid_Sai, nullable in AddNew and GetInfoData.
        ''' </summary>
        Public Shared ReadOnly Property NumPerUnid_Sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPerUnid_Sai", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Five characters for CodUn_Sai.
        ''' </summary>
        Public Shared ReadOnly Property CodUn_Sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodUn_Sai", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Int for NumDev_sai, the last parameter CreateParameters appends.
        ''' </summary>
        Public Shared ReadOnly Property NumDev_sai As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumDev_sai", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM clients cannot reach Const or Shared members, so this class repeats ColumnNames as
    ''' instance properties. Every string here must stay identical to the matching constant in
    ''' ColumnNames.
    ''' </summary>
    <ComClass()>
    Public Class SaidaColumnNames

        ''' <summary>
        ''' COM can create only classes that have a public parameterless constructor, so this empty
        ''' one is needed.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Same text as ColumnNames.Empresa_sai. A COM client passes it wherever a column name is
        ''' expected.
        ''' </summary>
        Public ReadOnly Property Empresa_sai As String
            Get
                Return "Empresa_sai"
            End Get
        End Property

        Public ReadOnly Property NumSai_sai As String
            Get
                Return "NumSai_sai"
            End Get
        End Property

        Public ReadOnly Property Obra_sai As String
            Get
                Return "Obra_sai"
            End Get
        End Property

        Public ReadOnly Property Ins_sai As String
            Get
                Return "Ins_sai"
            End Get
        End Property

        Public ReadOnly Property NumProc_sai As String
            Get
                Return "NumProc_sai"
            End Get
        End Property

        ''' <summary>
        ''' Keeps the capital "_Sai" of NumRequisicao_Sai. Changing the case here alone would leave
        ''' it out of step with ColumnNames.
        ''' </summary>
        Public ReadOnly Property NumRequisicao_Sai As String
            Get
                Return "NumRequisicao_Sai"
            End Get
        End Property

        Public ReadOnly Property NumOC_sai As String
            Get
                Return "NumOC_sai"
            End Get
        End Property

        Public ReadOnly Property NumCot_sai As String
            Get
                Return "NumCot_sai"
            End Get
        End Property

        Public ReadOnly Property ControlaEst_sai As String
            Get
                Return "ControlaEst_sai"
            End Get
        End Property

        Public ReadOnly Property Qtde_sai As String
            Get
                Return "Qtde_sai"
            End Get
        End Property

        Public ReadOnly Property ValPrecoUnit_sai As String
            Get
                Return "ValPrecoUnit_sai"
            End Get
        End Property

        Public ReadOnly Property DataCad_sai As String
            Get
                Return "DataCad_sai"
            End Get
        End Property

        Public ReadOnly Property UsrCad_sai As String
            Get
                Return "UsrCad_sai"
            End Get
        End Property

        Public ReadOnly Property DocFiscal_sai As String
            Get
                Return "DocFiscal_sai"
            End Get
        End Property

        Public ReadOnly Property Cap_Sai As String
            Get
                Return "Cap_Sai"
            End Get
        End Property

        Public ReadOnly Property HistLanc_Sai As String
            Get
                Return "HistLanc_Sai"
            End Get
        End Property

        Public ReadOnly Property CodLocArm_Sai As String
            Get
                Return "CodLocArm_Sai"
            End Get
        End Property

        Public ReadOnly Property ProdUnid_Sai As String
            Get
                Return "ProdUnid_Sai"
            End Get
        End Property

        Public ReadOnly Property NumPerUnid_Sai As String
            Get
                Return "NumPerUnid_Sai"
            End Get
        End Property

        Public ReadOnly Property CodUn_Sai As String
            Get
                Return "CodUn_Sai"
            End Get
        End Property

        Public ReadOnly Property NumDev_sai As String
            Get
                ' Last COM name, matching ColumnNames.NumDev_sai.
                Return "NumDev_sai"
            End Get
        End Property

    End Class


    ''' <summary>
    ''' These constants are used by the typed accessors, IsColumnNull, SetColumnNull and the where,
    ''' aggregate and join builders. The case of each suffix, "_sai" or "_Sai", differs from column
    ''' to column, and every copy of a name must be kept exactly as written here.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

            ''' <summary>
            ''' GetPrimaryKeyFields writes this name as a literal rather than using the constant, so
            ''' a rename has to touch both places.
            ''' </summary>
            Public Const Empresa_sai As String = "Empresa_sai"
            ''' <summary>
            ''' The second key name, also repeated as a literal in GetPrimaryKeyFields.
            ''' </summary>
            Public Const NumSai_sai As String = "NumSai_sai"
            Public Const Obra_sai As String = "Obra_sai"
            Public Const Ins_sai As String = "Ins_sai"
            Public Const NumProc_sai As String = "NumProc_sai"
            ''' <summary>
            ''' One of the names whose suffix is "_Sai". GetInfoData passes such names to
            ''' IsColumnNull as literals with the same case.
            ''' </summary>
            Public Const NumRequisicao_Sai As String = "NumRequisicao_Sai"
            Public Const NumOC_sai As String = "NumOC_sai"
            Public Const NumCot_sai As String = "NumCot_sai"
            Public Const ControlaEst_sai As String = "ControlaEst_sai"
            Public Const Qtde_sai As String = "Qtde_sai"
            Public Const ValPrecoUnit_sai As String = "ValPrecoUnit_sai"
            Public Const DataCad_sai As String = "DataCad_sai"
            Public Const UsrCad_sai As String = "UsrCad_sai"
            Public Const DocFiscal_sai As String = "DocFiscal_sai"
            ''' <summary>
            ''' The capital "_Sai" appears from here through CodUn_Sai, while NumDev_sai goes back
            ''' to lower case.
            ''' </summary>
            Public Const Cap_Sai As String = "Cap_Sai"
            Public Const HistLanc_Sai As String = "HistLanc_Sai"
            Public Const CodLocArm_Sai As String = "CodLocArm_Sai"
            Public Const ProdUnid_Sai As String = "ProdUnid_Sai"
            Public Const NumPerUnid_Sai As String = "NumPerUnid_Sai"
            Public Const CodUn_Sai As String = "CodUn_Sai"
            ''' <summary>
            ''' The lower-case suffix here differs from the four columns above it.
            ''' </summary>
            Public Const NumDev_sai As String = "NumDev_sai"
    End Class

    ''' <summary>
    ''' Holds the one instance ColumnNamesCOM hands out for this entity.
    ''' </summary>
    Private _columnNamesCom As SaidaColumnNames

    ''' <summary>
    ''' Creates one SaidaColumnNames on first call and returns that same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As SaidaColumnNames
        ' Created on first call only; later calls return the stored instance.
        If _columnNamesCom Is Nothing Then
            _columnNamesCom = New SaidaColumnNames()
        End If
        Return _columnNamesCom
    End Function
#End Region

#Region "Properties" 
        ''' <summary>
        ''' Typed accessors pass fields.X together with the column name to GetField. A null column
        ''' is not reported here; check IsColumnNull or use the s_ string form for that.
        ''' </summary>
        Public Overridable Property Empresa_sai As Short
            Get
                ' GetField takes the slot in fields and the column name. GetShort then turns the
                ' result into the Short returned here.
                Return MyBase.GetShort(MyBase.GetField(fields.Empresa_sai, ColumnNames.Empresa_sai))
            End Get
            Set (ByVal Value As Short)
                ' Writes through the same GetField lookup as the getter, so both sides always use
                ' the same column.
                MyBase.SetShort(MyBase.GetField(fields.Empresa_sai, ColumnNames.Empresa_sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' Integer, matching the Int parameter of this second key column.
        ''' </summary>
        Public Overridable Property NumSai_sai As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumSai_sai, ColumnNames.NumSai_sai))
            End Get
            Set (ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumSai_sai, ColumnNames.NumSai_sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' String property for a VarChar(5) column. The length limit lives in the parameter, not in
        ''' this setter.
        ''' </summary>
        Public Overridable Property Obra_sai As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.Obra_sai, ColumnNames.Obra_sai))
            End Get
            Set (ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.Obra_sai, ColumnNames.Obra_sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' String property for the VarChar(10) column Ins_sai.
        ''' </summary>
        Public Overridable Property Ins_sai As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.Ins_sai, ColumnNames.Ins_sai))
            End Get
            Set (ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.Ins_sai, ColumnNames.Ins_sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' Integer accessor for NumProc_sai; reading it on a null column goes to GetInteger
        ''' unchecked.
        ''' </summary>
        Public Overridable Property NumProc_sai As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_sai, ColumnNames.NumProc_sai))
            End Get
            Set (ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumProc_sai, ColumnNames.NumProc_sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' Integer accessor; the column name and the fields slot both use the capital "_Sai".
        ''' </summary>
        Public Overridable Property NumRequisicao_Sai As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumRequisicao_Sai, ColumnNames.NumRequisicao_Sai))
            End Get
            Set (ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumRequisicao_Sai, ColumnNames.NumRequisicao_Sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' Integer accessor for a column AddNew may set null. Callers test IsColumnNull before
        ''' reading it.
        ''' </summary>
        Public Overridable Property NumOC_sai As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumOC_sai, ColumnNames.NumOC_sai))
            End Get
            Set (ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumOC_sai, ColumnNames.NumOC_sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' Integer accessor for NumCot_sai, nullable like NumOC_sai.
        ''' </summary>
        Public Overridable Property NumCot_sai As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_sai, ColumnNames.NumCot_sai))
            End Get
            Set (ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumCot_sai, ColumnNames.NumCot_sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' Byte accessor, paired with the TinyInt parameter.
        ''' </summary>
        Public Overridable Property ControlaEst_sai As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.ControlaEst_sai, ColumnNames.ControlaEst_sai))
            End Get
            Set (ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.ControlaEst_sai, ColumnNames.ControlaEst_sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' Double accessor for Qtde_sai, paired with the adDouble parameter.
        ''' </summary>
        Public Overridable Property Qtde_sai As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_sai, ColumnNames.Qtde_sai))
            End Get
            Set (ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.Qtde_sai, ColumnNames.Qtde_sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' Double accessor for ValPrecoUnit_sai.
        ''' </summary>
        Public Overridable Property ValPrecoUnit_sai As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValPrecoUnit_sai, ColumnNames.ValPrecoUnit_sai))
            End Get
            Set (ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValPrecoUnit_sai, ColumnNames.ValPrecoUnit_sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' DateTime accessor. ValidaDadosNotNull compares the info object's copy of this column
        ''' with a fixed literal.
        ''' </summary>
        Public Overridable Property DataCad_sai As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_sai, ColumnNames.DataCad_sai))
            End Get
            Set (ByVal Value As DateTime)
                MyBase.SetDateTime(MyBase.GetField(fields.DataCad_sai, ColumnNames.DataCad_sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' String accessor for UsrCad_sai, limited to 8 characters by its parameter.
        ''' </summary>
        Public Overridable Property UsrCad_sai As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.UsrCad_sai, ColumnNames.UsrCad_sai))
            End Get
            Set (ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.UsrCad_sai, ColumnNames.UsrCad_sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' String accessor for the nullable DocFiscal_sai.
        ''' </summary>
        Public Overridable Property DocFiscal_sai As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.DocFiscal_sai, ColumnNames.DocFiscal_sai))
            End Get
            Set (ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.DocFiscal_sai, ColumnNames.DocFiscal_sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' String accessor for Cap_Sai.
        ''' </summary>
        Public Overridable Property Cap_Sai As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.Cap_Sai, ColumnNames.Cap_Sai))
            End Get
            Set (ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.Cap_Sai, ColumnNames.Cap_Sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' String accessor for HistLanc_Sai, the 500-character column.
        ''' </summary>
        Public Overridable Property HistLanc_Sai As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.HistLanc_Sai, ColumnNames.HistLanc_Sai))
            End Get
            Set (ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.HistLanc_Sai, ColumnNames.HistLanc_Sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' String accessor for CodLocArm_Sai.
        ''' </summary>
        Public Overridable Property CodLocArm_Sai As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.CodLocArm_Sai, ColumnNames.CodLocArm_Sai))
            End Get
            Set (ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.CodLocArm_Sai, ColumnNames.CodLocArm_Sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' Integer accessor for ProdUnid_Sai.
        ''' </summary>
        Public Overridable Property ProdUnid_Sai As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.ProdUnid_Sai, ColumnNames.ProdUnid_Sai))
            End Get
            Set (ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.ProdUnid_Sai, ColumnNames.ProdUnid_Sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' Integer accessor for NumPerUnid_Sai.
        ''' </summary>
        Public Overridable Property NumPerUnid_Sai As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumPerUnid_Sai, ColumnNames.NumPerUnid_Sai))
            End Get
            Set (ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumPerUnid_Sai, ColumnNames.NumPerUnid_Sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' String accessor for CodUn_Sai.
        ''' </summary>
        Public Overridable Property CodUn_Sai As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.CodUn_Sai, ColumnNames.CodUn_Sai))
            End Get
            Set (ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.CodUn_Sai, ColumnNames.CodUn_Sai), Value)
            End Set
        End Property

        ''' <summary>
        ''' Integer accessor for NumDev_sai, the last typed property.
        ''' </summary>
        Public Overridable Property NumDev_sai As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumDev_sai, ColumnNames.NumDev_sai))
            End Get
            Set (ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumDev_sai, ColumnNames.NumDev_sai), Value)
            End Set
        End Property


        ''' <summary>
        ''' Maps to Saida.Empresa_sai
        ''' </summary>
        Public Overridable Property s_Empresa_sai As String
            Get
                ' The s_ properties map null and String.Empty onto each other. A null column reads
                ' as "", and assigning "" sets the column null rather than storing a value. For
                ' string columns, this means an empty string cannot be stored through an s_
                ' property. Any other text is converted by the matching SetXAsString helper and
                ' then goes through the typed setter.
                If Me.IsColumnNull(ColumnNames.Empresa_sai) Then
                    Return String.Empty
                Else
                    ' The value is formatted by GetShortAsString only when the column holds a
                    ' value. For example, 3 comes back as the text produced by that helper.
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_sai, ColumnNames.Empresa_sai))
                End If
            End Get
            Set (ByVal Value As String)
                ' With VB string "=", Nothing compares equal to String.Empty, so assigning Nothing
                ' also sets the column null.
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.Empresa_sai)
                Else
                    ' Non-empty text is parsed by SetShortAsString and then goes through the typed
                    ' Empresa_sai setter.
                    Me.Empresa_sai = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.NumSai_sai
        ''' </summary>
        Public Overridable Property s_NumSai_sai As String
            Get
                If Me.IsColumnNull(ColumnNames.NumSai_sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSai_sai, ColumnNames.NumSai_sai))
                End If
            End Get
            Set (ByVal Value As String)
                ' Assigning "" here sets the key column NumSai_sai to null, not to 0.
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.NumSai_sai)
                Else
                    ' SetIntegerAsString parses the text, and the typed NumSai_sai setter stores
                    ' it.
                    Me.NumSai_sai = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.Obra_sai
        ''' </summary>
        Public Overridable Property s_Obra_sai As String
            Get
                If Me.IsColumnNull(ColumnNames.Obra_sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_sai, ColumnNames.Obra_sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.Obra_sai)
                Else
                    ' String columns still pass through SetStringAsString before the typed setter.
                    Me.Obra_sai = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.Ins_sai
        ''' </summary>
        Public Overridable Property s_Ins_sai As String
            Get
                If Me.IsColumnNull(ColumnNames.Ins_sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Ins_sai, ColumnNames.Ins_sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.Ins_sai)
                Else
                    ' Any non-empty text for Ins_sai goes to the typed setter after
                    ' SetStringAsString.
                    Me.Ins_sai = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.NumProc_sai
        ''' </summary>
        Public Overridable Property s_NumProc_sai As String
            Get
                If Me.IsColumnNull(ColumnNames.NumProc_sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_sai, ColumnNames.NumProc_sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.NumProc_sai)
                Else
                    ' Text for NumProc_sai is parsed as an integer before it is stored.
                    Me.NumProc_sai = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.NumRequisicao_Sai
        ''' </summary>
        Public Overridable Property s_NumRequisicao_Sai As String
            Get
                If Me.IsColumnNull(ColumnNames.NumRequisicao_Sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumRequisicao_Sai, ColumnNames.NumRequisicao_Sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.NumRequisicao_Sai)
                Else
                    ' Text for NumRequisicao_Sai is parsed as an integer before it is stored.
                    Me.NumRequisicao_Sai = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.NumOC_sai
        ''' </summary>
        Public Overridable Property s_NumOC_sai As String
            Get
                If Me.IsColumnNull(ColumnNames.NumOC_sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOC_sai, ColumnNames.NumOC_sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.NumOC_sai)
                Else
                    ' For NumOC_sai, "" gives a null column, while "0" stores zero.
                    Me.NumOC_sai = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.NumCot_sai
        ''' </summary>
        Public Overridable Property s_NumCot_sai As String
            Get
                If Me.IsColumnNull(ColumnNames.NumCot_sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_sai, ColumnNames.NumCot_sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.NumCot_sai)
                Else
                    ' NumCot_sai follows the same rule: "" nulls the column and other text is
                    ' parsed.
                    Me.NumCot_sai = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.ControlaEst_sai
        ''' </summary>
        Public Overridable Property s_ControlaEst_sai As String
            Get
                If Me.IsColumnNull(ColumnNames.ControlaEst_sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.ControlaEst_sai, ColumnNames.ControlaEst_sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.ControlaEst_sai)
                Else
                    ' SetByteAsString parses the text into the Byte for ControlaEst_sai.
                    Me.ControlaEst_sai = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.Qtde_sai
        ''' </summary>
        Public Overridable Property s_Qtde_sai As String
            Get
                If Me.IsColumnNull(ColumnNames.Qtde_sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_sai, ColumnNames.Qtde_sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.Qtde_sai)
                Else
                    ' SetDoubleAsString parses the text into the Double for Qtde_sai.
                    Me.Qtde_sai = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.ValPrecoUnit_sai
        ''' </summary>
        Public Overridable Property s_ValPrecoUnit_sai As String
            Get
                If Me.IsColumnNull(ColumnNames.ValPrecoUnit_sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValPrecoUnit_sai, ColumnNames.ValPrecoUnit_sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.ValPrecoUnit_sai)
                Else
                    ' SetDoubleAsString parses the text into the Double for ValPrecoUnit_sai.
                    Me.ValPrecoUnit_sai = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.DataCad_sai
        ''' </summary>
        Public Overridable Property s_DataCad_sai As String
            Get
                If Me.IsColumnNull(ColumnNames.DataCad_sai) Then
                    Return String.Empty
                Else
                    ' Only a non-null DataCad_sai is formatted, by GetDateTimeAsString.
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_sai, ColumnNames.DataCad_sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.DataCad_sai)
                Else
                    ' SetDateTimeAsString parses the text into the DateTime before the typed
                    ' setter runs.
                    Me.DataCad_sai = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.UsrCad_sai
        ''' </summary>
        Public Overridable Property s_UsrCad_sai As String
            Get
                If Me.IsColumnNull(ColumnNames.UsrCad_sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_sai, ColumnNames.UsrCad_sai))
                End If
            End Get
            Set (ByVal Value As String)
                ' Assigning "" to s_UsrCad_sai sets null a column that ValidaDadosNotNull requires
                ' on the info object.
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.UsrCad_sai)
                Else
                    Me.UsrCad_sai = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.DocFiscal_sai
        ''' </summary>
        Public Overridable Property s_DocFiscal_sai As String
            Get
                If Me.IsColumnNull(ColumnNames.DocFiscal_sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.DocFiscal_sai, ColumnNames.DocFiscal_sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.DocFiscal_sai)
                Else
                    ' Non-empty DocFiscal_sai text goes through SetStringAsString.
                    Me.DocFiscal_sai = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.Cap_Sai
        ''' </summary>
        Public Overridable Property s_Cap_Sai As String
            Get
                If Me.IsColumnNull(ColumnNames.Cap_Sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_Sai, ColumnNames.Cap_Sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.Cap_Sai)
                Else
                    ' Non-empty Cap_Sai text goes through SetStringAsString.
                    Me.Cap_Sai = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.HistLanc_Sai
        ''' </summary>
        Public Overridable Property s_HistLanc_Sai As String
            Get
                If Me.IsColumnNull(ColumnNames.HistLanc_Sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLanc_Sai, ColumnNames.HistLanc_Sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.HistLanc_Sai)
                Else
                    ' Non-empty HistLanc_Sai text goes through SetStringAsString.
                    Me.HistLanc_Sai = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.CodLocArm_Sai
        ''' </summary>
        Public Overridable Property s_CodLocArm_Sai As String
            Get
                If Me.IsColumnNull(ColumnNames.CodLocArm_Sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodLocArm_Sai, ColumnNames.CodLocArm_Sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.CodLocArm_Sai)
                Else
                    ' Non-empty CodLocArm_Sai text goes through SetStringAsString.
                    Me.CodLocArm_Sai = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.ProdUnid_Sai
        ''' </summary>
        Public Overridable Property s_ProdUnid_Sai As String
            Get
                If Me.IsColumnNull(ColumnNames.ProdUnid_Sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ProdUnid_Sai, ColumnNames.ProdUnid_Sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.ProdUnid_Sai)
                Else
                    ' ProdUnid_Sai text is parsed as an integer.
                    Me.ProdUnid_Sai = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.NumPerUnid_Sai
        ''' </summary>
        Public Overridable Property s_NumPerUnid_Sai As String
            Get
                If Me.IsColumnNull(ColumnNames.NumPerUnid_Sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPerUnid_Sai, ColumnNames.NumPerUnid_Sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.NumPerUnid_Sai)
                Else
                    ' NumPerUnid_Sai text is parsed as an integer.
                    Me.NumPerUnid_Sai = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.CodUn_Sai
        ''' </summary>
        Public Overridable Property s_CodUn_Sai As String
            Get
                If Me.IsColumnNull(ColumnNames.CodUn_Sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodUn_Sai, ColumnNames.CodUn_Sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.CodUn_Sai)
                Else
                    ' Non-empty CodUn_Sai text goes through SetStringAsString.
                    Me.CodUn_Sai = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps to Saida.NumDev_sai
        ''' </summary>
        Public Overridable Property s_NumDev_sai As String
            Get
                If Me.IsColumnNull(ColumnNames.NumDev_sai) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumDev_sai, ColumnNames.NumDev_sai))
                End If
            End Get
            Set (ByVal Value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.NumDev_sai)
                Else
                    ' NumDev_sai text is parsed as an integer; "" makes the column null.
                    Me.NumDev_sai = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

#End Region

    ''' <summary>
    ''' QuerySource is set before any builder is created, so the first where condition registers
    ''' under "Saida".
    ''' </summary>
    Public Sub New() 
        ' This table name is used by LoadAll, LoadByPrimaryKey, the INSERT, the DELETE and every
        ' where condition.
        Me.QuerySource = "Saida"
    End Sub

    ''' <summary>
    ''' Only forwards to the base class. The overload that takes a SaidaInfo adds validation and
    ''' copying.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every row and column of the table into this entity. The result is whatever
    ''' LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As System.Collections.Specialized.ListDictionary = Nothing
        ' No parameters are passed, so the collection is Nothing. Here the table name is not put
        ' in brackets, unlike in the other statements.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Inside this method the arguments Empresa_sai and NumSai_sai hide the properties of the same
    ''' name, so the lines below use the values passed in.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_sai As Short, ByVal NumSai_sai As Integer) As Boolean
        ' Each entry maps an ADO parameter object as key to the key value as value. For example,
        ' Parameters.Empresa_sai maps to the Short passed in.
        Dim parametros As New System.Collections.Specialized.ListDictionary()
        Dim sqlWhere As String = ""
        ' The key parameters are added in key order, Empresa_sai then NumSai_sai. This is the same
        ' order GetPrimaryKeyFields returns and GetDeleteCommand appends.
        parametros.Add(Parameters.Empresa_sai, Empresa_sai)
        ' The second key follows the first, in the key order.
        parametros.Add(Parameters.NumSai_sai, NumSai_sai)
        ' The declaration text for the two key parameters goes first, and the SELECT is appended
        ' to it. The statement sent is therefore the declarations followed by the query.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' At this point sqlWhere is still "", so sql ends in "WHERE ". The key condition from
        ' GetWherePrimaryKey is appended afterwards, in the LoadFromSql call. If the next line
        ' were moved above this one, the condition would appear twice in the text.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        ' The returned condition is kept in sqlWhere and appended only in the call below. It is
        ' never written back into sql.
        sqlWhere = MyBase.GetWherePrimaryKey()
        ' The declarations, the SELECT and the key condition are joined here, and parametros
        ' supplies the two values.
        Return MyBase.LoadFromSql(sql & sqlWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' MyFields holds one Field slot per column. The slot is handed to GetField with the column
    ''' name on every typed read or write.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Plain holder. Each slot starts as Nothing and is only passed to GetField by the accessors.
    ''' </summary>
    Private Class MyFields 
        Public Property Empresa_sai As UAUADODB.Field
        Public Property NumSai_sai As UAUADODB.Field
        Public Property Obra_sai As UAUADODB.Field
        Public Property Ins_sai As UAUADODB.Field
        Public Property NumProc_sai As UAUADODB.Field
        Public Property NumRequisicao_Sai As UAUADODB.Field
        Public Property NumOC_sai As UAUADODB.Field
        Public Property NumCot_sai As UAUADODB.Field
        Public Property ControlaEst_sai As UAUADODB.Field
        Public Property Qtde_sai As UAUADODB.Field
        Public Property ValPrecoUnit_sai As UAUADODB.Field
        Public Property DataCad_sai As UAUADODB.Field
        Public Property UsrCad_sai As UAUADODB.Field
        Public Property DocFiscal_sai As UAUADODB.Field
        Public Property Cap_Sai As UAUADODB.Field
        Public Property HistLanc_Sai As UAUADODB.Field
        Public Property CodLocArm_Sai As UAUADODB.Field
        Public Property ProdUnid_Sai As UAUADODB.Field
        Public Property NumPerUnid_Sai As UAUADODB.Field
        Public Property CodUn_Sai As UAUADODB.Field
        Public Property NumDev_sai As UAUADODB.Field

    End Class

#Region "Insert"
    ''' <summary>
    ''' Builds a fresh command on every call. The INSERT lists all 21 columns, so every column, key
    ''' included, is written.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() as UAUADODB.Command
         Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
         Dim ColumnsAsString As New System.Text.StringBuilder()
         Dim Params As New System.Text.StringBuilder()

         ' Plain text, with the SQL assembled below.
         cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
         ' This must run before the loop. The loop reads only the command's own parameter
         ' collection, and an empty collection would leave both builders empty.
         CreateParameters(cmd)
        ' The column list and the placeholder list are built together in one pass over
        ' cmd.Parameters, so the n-th column name always lines up with the n-th "?" mark. ADO
        ' binds "?" placeholders by position, not by name. The append order in CreateParameters is
        ' therefore the binding order of the INSERT.
        For Each parameter As UAUADODB.Parameter in cmd.Parameters
            ' Brackets quote each name, so the column list stays valid even for names that are
            ' reserved words.
            ColumnsAsString.Append("[")
            ' The column name is the parameter name with every "@" removed, so "@Obra_sai" becomes
            ' "[Obra_sai]". Renaming a parameter in the Parameters class renames the column in the
            ' generated INSERT. Each parameter name without "@" must stay equal to a real column
            ' of the table.
            ColumnsAsString.Append(parameter.Name.Replace("@", ""))
            ' The closing bracket and comma go together, so the trim below removes only the final
            ' comma.
            ColumnsAsString.Append("],")
            ' Every entry ends in a comma. The Format call below keeps all but the last character
            ' of each builder. With the 21 parameters from CreateParameters this gives 21
            ' bracketed names and "?,?,...,?" with 21 marks, neither with a trailing comma.
            ' CreateParameters always appends, so neither builder is empty when it is trimmed.
            ' With zero parameters, Length - 1 would be -1 and ToString(0, -1) would throw
            ' ArgumentOutOfRangeException.
            Params.Append("?,")
        Next
         ' create the INSERT INTO MyTable (col1, col2, col3) VALUES (@Param1...)
         cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
														ColumnsAsString.ToString(0, ColumnsAsString.Length - 1), _
														Params.ToString(0, Params.Length - 1))
         ' The caller receives the command with all 21 parameters appended and the text built.
         Return cmd
    End Function
#End Region

#Region "Update"
    ''' <summary>
    ''' Builds a new command on every call, with the same 21 parameters as the insert.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' This must come before GetSQLUpdate, which reads the collection filled here.
        CreateParameters(cmd)
        ' The UPDATE receives all 21 parameters, and GetSQLUpdate builds its text from that
        ' collection.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
#End Region

#Region "Delete"
    ''' <summary>
    ''' Unlike the insert and update, this does not call CreateParameters. Only the key parameters
    ''' are appended.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim ColumnsAsString As New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the two key parameters are appended, in the order GetPrimaryKeyFields lists them,
        ' so the DELETE matches rows by primary key alone.
        cmd.Parameters.Append(_Saida.Parameters.Empresa_sai)
        cmd.Parameters.Append(_Saida.Parameters.NumSai_sai)
        ' The parameter declarations are written first, and the DELETE is then appended with "+=".
        ' Swapping these two lines would overwrite the DELETE text with the declarations.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' Appends the DELETE after the declaration text, with the key condition from the base
        ' class.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function
#End Region

#Region "Create Parameters" 
    ''' <summary>
    ''' The append order here is the positional order of the "?" marks in the INSERT. Keep it in
    ''' step with the column set when a column is added or removed. Each line reads a Parameters
    ''' getter, which calls CriaADODBAParameter again rather than returning an object stored in this
    ''' class.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Empresa_sai comes first, so it is the first "?" mark and the first bracketed column of
        ' the INSERT.
        cmd.Parameters.Append(_Saida.Parameters.Empresa_sai)
        ' NumSai_sai is second in the binding order.
        cmd.Parameters.Append(_Saida.Parameters.NumSai_sai)
        cmd.Parameters.Append(_Saida.Parameters.Obra_sai)
        cmd.Parameters.Append(_Saida.Parameters.Ins_sai)
        cmd.Parameters.Append(_Saida.Parameters.NumProc_sai)
        cmd.Parameters.Append(_Saida.Parameters.NumRequisicao_Sai)
        cmd.Parameters.Append(_Saida.Parameters.NumOC_sai)
        cmd.Parameters.Append(_Saida.Parameters.NumCot_sai)
        cmd.Parameters.Append(_Saida.Parameters.ControlaEst_sai)
        cmd.Parameters.Append(_Saida.Parameters.Qtde_sai)
        cmd.Parameters.Append(_Saida.Parameters.ValPrecoUnit_sai)
        ' DataCad_sai is the twelfth parameter, so it is bound to the twelfth "?" mark.
        cmd.Parameters.Append(_Saida.Parameters.DataCad_sai)
        cmd.Parameters.Append(_Saida.Parameters.UsrCad_sai)
        cmd.Parameters.Append(_Saida.Parameters.DocFiscal_sai)
        cmd.Parameters.Append(_Saida.Parameters.Cap_Sai)
        cmd.Parameters.Append(_Saida.Parameters.HistLanc_Sai)
        cmd.Parameters.Append(_Saida.Parameters.CodLocArm_Sai)
        cmd.Parameters.Append(_Saida.Parameters.ProdUnid_Sai)
        cmd.Parameters.Append(_Saida.Parameters.NumPerUnid_Sai)
        cmd.Parameters.Append(_Saida.Parameters.CodUn_Sai)
        ' NumDev_sai is last; the Format call in GetInsertCommand trims the comma after its entry.
        cmd.Parameters.Append(_Saida.Parameters.NumDev_sai)
    End Sub

    ''' <summary>
    ''' The key order is Empresa_sai, NumSai_sai. LoadByPrimaryKey and GetDeleteCommand append their
    ''' parameters in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A new array is returned on each call, so a caller that changes it does not affect the
        ' next call.
        Return New String() {"Empresa_sai", "NumSai_sai"}
    End Function

#End Region

#Region "Item Method"

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. An
    ''' Index of 0 or less lands on the first row. An Index of 3 takes three MoveNext calls from the
    ''' first row and reaches the fourth row. An Index at or past RowCount takes RowCount - 1 steps
    ''' from the first row. With RowCount 0 and Index 0 or more, the first branch runs, and the loop
    ''' from 0 to -2 never executes.
    ''' </summary>
    Sub Item(ByVal Index As Integer)
        ' Loop counter shared by both stepping branches.
        Dim i As integer

        ' This branch runs first, so an Index at or past RowCount never reaches the Index <= 0
        ' test.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' Example: RowCount 5 and Index 9 gives four MoveNext calls, for i from 0 to 3, ending
            ' on the fifth and last row.
            For i = 0 to Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Covers zero and negative Index values when RowCount exceeds Index.
            Me.Rewind()
        Else
            ' Example: RowCount 5 and Index 2 gives two MoveNext calls, for i 0 and 1, ending on
            ' the third row.
            Me.Rewind()
            For i = 0 to Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "Joins"
    ''' <summary>
    ''' Holds this entity's joins keyed by joined alias. The base ListJoinsParameter supplies
    ''' Contains and the stored JoinParameter.
    ''' </summary>
    <ComVisible(False)>
    Public class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Empty constructor. The proxy starts with no joins.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Each call returns a new JoinClause wrapper around the stored JoinParameter, or Nothing
        ''' when no join has that alias. Because the wrapper is new every time, its per-column
        ''' caches start empty on each lookup. Duplicate conditions are still kept out by the
        ''' ContainsKey checks in TearOffJoinParameter.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Example: reading Joins("S2") when no join has alias "S2" returns Nothing, so
                ' Joins("S2").Obra_sai then throws NullReferenceException.
                If Me.Contains(JoinedAlias) Then Return New JoinClause(MyBase.Item(JoinedAlias)) Else Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Created by the Joins property and kept for the life of the entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' SetJoins is called only in the creating branch below.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get

            ' Creation and registration with the query happen together, so a proxy always belongs
            ' to this query.
            If _joins is Nothing Then
                _joins = New JoinsProxy

                ' The proxy is handed to the query only once, when it is first created. Later
                ' reads return the same instance, so joins added through it stay attached to this
                ' query.
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter and offers per-column join conditions on the table named Saida.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
#Region "TearOff's class"
        <ComVisible(False)>
        Public Class TearOffJoinParameter
            ''' <summary>
            ''' Keeps the JoinParameter itself, not the wrapper, so conditions land in the shared
            ''' join.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Key column Empresa_sai. The duplicate check uses the bare column name, the same key
            ''' AddJoinCondition checks when FromJoinClause is Nothing.
            ''' </summary>
            Public ReadOnly Property Empresa_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    ' A condition already keyed by this column name is returned unchanged. Reading
                    ' the property twice, even through two different JoinClause wrappers,
                    ' therefore adds only one condition.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.Empresa_sai)
                    End If

                    ' The last argument names this table, "Saida". AddJoinCondition below passes
                    ' Nothing in that position instead.
                    where = New JoinCondition(ColumnNames.Empresa_sai, Parameters.Empresa_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Second key column. NumSai_sai is looked up by its bare name first and created only
            ''' when missing.
            ''' </summary>
            Public ReadOnly Property NumSai_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSai_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumSai_sai)
                    End If

                    where = New JoinCondition(ColumnNames.NumSai_sai, Parameters.NumSai_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Obra_sai: a found condition is returned without changing its operand or parameter.
            ''' </summary>
            Public ReadOnly Property Obra_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.Obra_sai)
                    End If

                    where = New JoinCondition(ColumnNames.Obra_sai, Parameters.Obra_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Ins_sai follows the same lookup-then-create order.
            ''' </summary>
            Public ReadOnly Property Ins_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ins_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.Ins_sai)
                    End If

                    where = New JoinCondition(ColumnNames.Ins_sai, Parameters.Ins_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumProc_sai gets one condition per join, however many wrappers read it.
            ''' </summary>
            Public ReadOnly Property NumProc_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumProc_sai)
                    End If

                    where = New JoinCondition(ColumnNames.NumProc_sai, Parameters.NumProc_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Lookup and creation both use the capital "_Sai" spelling of NumRequisicao_Sai.
            ''' </summary>
            Public ReadOnly Property NumRequisicao_Sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumRequisicao_Sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumRequisicao_Sai)
                    End If

                    where = New JoinCondition(ColumnNames.NumRequisicao_Sai, Parameters.NumRequisicao_Sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumOC_sai condition, bound through its Int parameter.
            ''' </summary>
            Public ReadOnly Property NumOC_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumOC_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumOC_sai)
                    End If

                    where = New JoinCondition(ColumnNames.NumOC_sai, Parameters.NumOC_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumCot_sai condition, bound through its Int parameter.
            ''' </summary>
            Public ReadOnly Property NumCot_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCot_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumCot_sai)
                    End If

                    where = New JoinCondition(ColumnNames.NumCot_sai, Parameters.NumCot_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ControlaEst_sai condition, bound through its TinyInt parameter.
            ''' </summary>
            Public ReadOnly Property ControlaEst_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ControlaEst_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.ControlaEst_sai)
                    End If

                    where = New JoinCondition(ColumnNames.ControlaEst_sai, Parameters.ControlaEst_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Qtde_sai condition, bound through the adDouble parameter.
            ''' </summary>
            Public ReadOnly Property Qtde_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.Qtde_sai)
                    End If

                    where = New JoinCondition(ColumnNames.Qtde_sai, Parameters.Qtde_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValPrecoUnit_sai condition, bound through the adDouble parameter.
            ''' </summary>
            Public ReadOnly Property ValPrecoUnit_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValPrecoUnit_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.ValPrecoUnit_sai)
                    End If

                    where = New JoinCondition(ColumnNames.ValPrecoUnit_sai, Parameters.ValPrecoUnit_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_sai condition, bound through its DateTime parameter.
            ''' </summary>
            Public ReadOnly Property DataCad_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.DataCad_sai)
                    End If

                    where = New JoinCondition(ColumnNames.DataCad_sai, Parameters.DataCad_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrCad_sai condition, bound through its VarChar(8) parameter.
            ''' </summary>
            Public ReadOnly Property UsrCad_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.UsrCad_sai)
                    End If

                    where = New JoinCondition(ColumnNames.UsrCad_sai, Parameters.UsrCad_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DocFiscal_sai condition, bound through its VarChar(20) parameter.
            ''' </summary>
            Public ReadOnly Property DocFiscal_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DocFiscal_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.DocFiscal_sai)
                    End If

                    where = New JoinCondition(ColumnNames.DocFiscal_sai, Parameters.DocFiscal_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Cap_Sai condition; key and name keep the capital suffix.
            ''' </summary>
            Public ReadOnly Property Cap_Sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cap_Sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.Cap_Sai)
                    End If

                    where = New JoinCondition(ColumnNames.Cap_Sai, Parameters.Cap_Sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' HistLanc_Sai condition, bound through its VarChar(500) parameter.
            ''' </summary>
            Public ReadOnly Property HistLanc_Sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.HistLanc_Sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.HistLanc_Sai)
                    End If

                    where = New JoinCondition(ColumnNames.HistLanc_Sai, Parameters.HistLanc_Sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodLocArm_Sai condition, bound through its VarChar(10) parameter.
            ''' </summary>
            Public ReadOnly Property CodLocArm_Sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodLocArm_Sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.CodLocArm_Sai)
                    End If

                    where = New JoinCondition(ColumnNames.CodLocArm_Sai, Parameters.CodLocArm_Sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ProdUnid_Sai condition, bound through its Int parameter.
            ''' </summary>
            Public ReadOnly Property ProdUnid_Sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ProdUnid_Sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.ProdUnid_Sai)
                    End If

                    where = New JoinCondition(ColumnNames.ProdUnid_Sai, Parameters.ProdUnid_Sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumPerUnid_Sai condition, bound through its Int parameter.
            ''' </summary>
            Public ReadOnly Property NumPerUnid_Sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPerUnid_Sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumPerUnid_Sai)
                    End If

                    where = New JoinCondition(ColumnNames.NumPerUnid_Sai, Parameters.NumPerUnid_Sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodUn_Sai condition, bound through its VarChar(5) parameter.
            ''' </summary>
            Public ReadOnly Property CodUn_Sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodUn_Sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.CodUn_Sai)
                    End If

                    where = New JoinCondition(ColumnNames.CodUn_Sai, Parameters.CodUn_Sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumDev_sai condition, the last column offered for joins.
            ''' </summary>
            Public ReadOnly Property NumDev_sai() As JoinCondition
                Get
                    Dim where As JoinCondition  
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumDev_sai) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumDev_sai)
                    End If

                    where = New JoinCondition(ColumnNames.NumDev_sai, Parameters.NumDev_sai, "", WhereParameter.Operand.Equal, False, Nothing, "Saida")

                    Me._clause.AddJoinCondition(where)

                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The shared JoinParameter whose JoinConditions every property checks and fills.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Wraps one JoinParameter of the query. The tear-off and AddJoinCondition write their
        ''' conditions straight into it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter) 
            ' No copy is made. Conditions written through this wrapper are visible to every other
            ' wrapper of the same alias.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per wrapper. Since JoinsProxy.Item builds a new wrapper on every lookup, a
        ''' new tear-off comes with each lookup as well.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Receives the JoinParameter rather than Me, so the tear-off works on the join
                ' directly.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Add a colunm to the collection of columns for the Result Set.
        ''' </summary>  
        ''' <param name="ColumnName">Column name as a string</param>
        Public Sub AddResultColumn(ColumnName As String)
            ' Adds a column from the joined table to the result set of the query.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clear the collection of columns for the Result Set.
        ''' </summary>  
        Public Sub ClearResultColumn()
            ' Empties the joined table's result-column list that AddResultColumn fills.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clear the join conditions.
        ''' </summary>  
        Protected Sub ClearJoinConditions()
            ' Clears every condition of this join, including ones added through other wrappers of
            ' the same alias. Those wrappers share the same JoinParameter.
            Me._joinparameter.JoinConditions.Clear()
            ' After the shared list is cleared, these caches are emptied too, so this wrapper's
            ' properties register new conditions on the next read.
            Me._Empresa_sai_J = Nothing
            Me._NumSai_sai_J = Nothing
            Me._Obra_sai_J = Nothing
            Me._Ins_sai_J = Nothing
            Me._NumProc_sai_J = Nothing
            Me._NumRequisicao_Sai_J = Nothing
            Me._NumOC_sai_J = Nothing
            Me._NumCot_sai_J = Nothing
            Me._ControlaEst_sai_J = Nothing
            Me._Qtde_sai_J = Nothing
            Me._ValPrecoUnit_sai_J = Nothing
            Me._DataCad_sai_J = Nothing
            Me._UsrCad_sai_J = Nothing
            Me._DocFiscal_sai_J = Nothing
            Me._Cap_Sai_J = Nothing
            Me._HistLanc_Sai_J = Nothing
            Me._CodLocArm_Sai_J = Nothing
            Me._ProdUnid_Sai_J = Nothing
            Me._NumPerUnid_Sai_J = Nothing
            Me._CodUn_Sai_J = Nothing
            Me._NumDev_sai_J = Nothing
        End Sub

        ''' <summary>
        ''' Add a join condition.
        ''' </summary>  
        ''' <param name="FromJoinClause">From any joined table</param>
        ''' <param name="ColumnParameter">Column parameter to add</param>
        ''' <param name="Operand">Join operand</param>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            ' Either the existing condition for the key or the new one created below.
            Dim join As JoinCondition
            ' The key under which the condition is looked up and stored.
            Dim RefAlias As String

            ' With no FromJoinClause, the key is the bare column name. Otherwise it is the joined
            ' alias and the column name, each in brackets. For example, alias "S2" with parameter
            ' "@Obra_sai" gives "[S2].[Obra_sai]".
            If FromJoinClause Is Nothing Then
                ' Example: parameter "@Obra_sai" with no FromJoinClause gives the key "Obra_sai",
                ' the same key the Obra_sai property checks.
                RefAlias = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias comes from the other wrapper's JoinParameter, which is reachable
                ' because both wrappers are instances of JoinClause.
                RefAlias = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' When a condition with the same key already exists, it is returned as is, and the
            ' Operand argument is not applied to it.
            If Me._joinparameter.JoinConditions.ContainsKey(RefAlias) Then
                join = Me._joinparameter.JoinConditions(RefAlias)
            Else
                ' The table argument is Nothing here, while the tear-off properties pass "Saida".
                join = New JoinCondition(RefAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Only a key not seen before adds a condition, so repeated calls with the same
                ' arguments return one shared object.
                Me._joinparameter.AddJoinCondition(join)
            End If
            ' The caller receives the stored condition in both branches.
            Return join
        End Function


        ''' <summary>
        ''' Caches the condition for this wrapper only. Repeated reads on the same wrapper skip even
        ''' the ContainsKey lookup in the tear-off.
        ''' </summary>
        Public ReadOnly Property Empresa_sai() As JoinCondition
            Get
                ' The cache lives in this wrapper only. A new wrapper from JoinsProxy.Item starts
                ' empty and finds the existing condition through the tear-off.
                If _Empresa_sai_J  Is Nothing Then
                    _Empresa_sai_J = TearOff.Empresa_sai
                End If
                Return _Empresa_sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches NumSai_sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property NumSai_sai() As JoinCondition
            Get
                If _NumSai_sai_J  Is Nothing Then
                    _NumSai_sai_J = TearOff.NumSai_sai
                End If
                Return _NumSai_sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches Obra_sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property Obra_sai() As JoinCondition
            Get
                If _Obra_sai_J  Is Nothing Then
                    _Obra_sai_J = TearOff.Obra_sai
                End If
                Return _Obra_sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches Ins_sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property Ins_sai() As JoinCondition
            Get
                If _Ins_sai_J  Is Nothing Then
                    _Ins_sai_J = TearOff.Ins_sai
                End If
                Return _Ins_sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches NumProc_sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property NumProc_sai() As JoinCondition
            Get
                If _NumProc_sai_J  Is Nothing Then
                    _NumProc_sai_J = TearOff.NumProc_sai
                End If
                Return _NumProc_sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches NumRequisicao_Sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property NumRequisicao_Sai() As JoinCondition
            Get
                If _NumRequisicao_Sai_J  Is Nothing Then
                    _NumRequisicao_Sai_J = TearOff.NumRequisicao_Sai
                End If
                Return _NumRequisicao_Sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches NumOC_sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property NumOC_sai() As JoinCondition
            Get
                If _NumOC_sai_J  Is Nothing Then
                    _NumOC_sai_J = TearOff.NumOC_sai
                End If
                Return _NumOC_sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches NumCot_sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property NumCot_sai() As JoinCondition
            Get
                If _NumCot_sai_J  Is Nothing Then
                    _NumCot_sai_J = TearOff.NumCot_sai
                End If
                Return _NumCot_sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches ControlaEst_sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property ControlaEst_sai() As JoinCondition
            Get
                If _ControlaEst_sai_J  Is Nothing Then
                    _ControlaEst_sai_J = TearOff.ControlaEst_sai
                End If
                Return _ControlaEst_sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches Qtde_sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property Qtde_sai() As JoinCondition
            Get
                If _Qtde_sai_J  Is Nothing Then
                    _Qtde_sai_J = TearOff.Qtde_sai
                End If
                Return _Qtde_sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches ValPrecoUnit_sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property ValPrecoUnit_sai() As JoinCondition
            Get
                If _ValPrecoUnit_sai_J  Is Nothing Then
                    _ValPrecoUnit_sai_J = TearOff.ValPrecoUnit_sai
                End If
                Return _ValPrecoUnit_sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches DataCad_sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property DataCad_sai() As JoinCondition
            Get
                If _DataCad_sai_J  Is Nothing Then
                    _DataCad_sai_J = TearOff.DataCad_sai
                End If
                Return _DataCad_sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches UsrCad_sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property UsrCad_sai() As JoinCondition
            Get
                If _UsrCad_sai_J  Is Nothing Then
                    _UsrCad_sai_J = TearOff.UsrCad_sai
                End If
                Return _UsrCad_sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches DocFiscal_sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property DocFiscal_sai() As JoinCondition
            Get
                If _DocFiscal_sai_J  Is Nothing Then
                    _DocFiscal_sai_J = TearOff.DocFiscal_sai
                End If
                Return _DocFiscal_sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches Cap_Sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property Cap_Sai() As JoinCondition
            Get
                If _Cap_Sai_J  Is Nothing Then
                    _Cap_Sai_J = TearOff.Cap_Sai
                End If
                Return _Cap_Sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches HistLanc_Sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property HistLanc_Sai() As JoinCondition
            Get
                If _HistLanc_Sai_J  Is Nothing Then
                    _HistLanc_Sai_J = TearOff.HistLanc_Sai
                End If
                Return _HistLanc_Sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches CodLocArm_Sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property CodLocArm_Sai() As JoinCondition
            Get
                If _CodLocArm_Sai_J  Is Nothing Then
                    _CodLocArm_Sai_J = TearOff.CodLocArm_Sai
                End If
                Return _CodLocArm_Sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches ProdUnid_Sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property ProdUnid_Sai() As JoinCondition
            Get
                If _ProdUnid_Sai_J  Is Nothing Then
                    _ProdUnid_Sai_J = TearOff.ProdUnid_Sai
                End If
                Return _ProdUnid_Sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches NumPerUnid_Sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property NumPerUnid_Sai() As JoinCondition
            Get
                If _NumPerUnid_Sai_J  Is Nothing Then
                    _NumPerUnid_Sai_J = TearOff.NumPerUnid_Sai
                End If
                Return _NumPerUnid_Sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches CodUn_Sai on this wrapper.
        ''' </summary>
        Public ReadOnly Property CodUn_Sai() As JoinCondition
            Get
                If _CodUn_Sai_J  Is Nothing Then
                    _CodUn_Sai_J = TearOff.CodUn_Sai
                End If
                Return _CodUn_Sai_J
            End Get
        End Property

        ''' <summary>
        ''' Caches NumDev_sai on this wrapper, the last cached join property.
        ''' </summary>
        Public ReadOnly Property NumDev_sai() As JoinCondition
            Get
                If _NumDev_sai_J  Is Nothing Then
                    _NumDev_sai_J = TearOff.NumDev_sai
                End If
                Return _NumDev_sai_J
            End Get
        End Property


        ''' <summary>
        ''' Cleared only by ClearJoinConditions. Each field starts as Nothing, which the properties
        ''' test.
        ''' </summary>
        Private _Empresa_sai_J As JoinCondition = Nothing
        Private _NumSai_sai_J As JoinCondition = Nothing
        Private _Obra_sai_J As JoinCondition = Nothing
        Private _Ins_sai_J As JoinCondition = Nothing
        Private _NumProc_sai_J As JoinCondition = Nothing
        Private _NumRequisicao_Sai_J As JoinCondition = Nothing
        Private _NumOC_sai_J As JoinCondition = Nothing
        Private _NumCot_sai_J As JoinCondition = Nothing
        Private _ControlaEst_sai_J As JoinCondition = Nothing
        Private _Qtde_sai_J As JoinCondition = Nothing
        Private _ValPrecoUnit_sai_J As JoinCondition = Nothing
        Private _DataCad_sai_J As JoinCondition = Nothing
        Private _UsrCad_sai_J As JoinCondition = Nothing
        Private _DocFiscal_sai_J As JoinCondition = Nothing
        Private _Cap_Sai_J As JoinCondition = Nothing
        Private _HistLanc_Sai_J As JoinCondition = Nothing
        Private _CodLocArm_Sai_J As JoinCondition = Nothing
        Private _ProdUnid_Sai_J As JoinCondition = Nothing
        Private _NumPerUnid_Sai_J As JoinCondition = Nothing
        Private _CodUn_Sai_J As JoinCondition = Nothing
        Private _NumDev_sai_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set by the constructor. AddJoinCondition on another wrapper also reads it, for its
        ''' JoinedAlias.
        ''' </summary>
        Private _joinparameter as JoinParameter
        ''' <summary>
        ''' Built on the first TearOff read from _joinparameter.
        ''' </summary>
        Private _tearOff As  TearOffJoinParameter
    End Class
#End Region

#Region "Validacao"

    ''' <summary>
    ''' The only check is the not-null check. The bare Throw rethrows the same exception and keeps
    ''' its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objSaidaInfo As SaidaInfo)
        Try            
            ' Any exception from the not-null check reaches the caller of ValidaDados unchanged.
            ValidaDadosNotNull(objSaidaInfo)
        Catch err As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_sai As Short, ByVal NumSai_sai As Integer)
    End Sub

    ''' <summary>
    ''' Checks only Obra_sai, Ins_sai, DataCad_sai and UsrCad_sai. Missing names are collected into
    ''' one comma-terminated list, for example "Obra_sai,UsrCad_sai,", so a single
    ''' ExceptionValoresInvalidos reports all of them at once. The numeric and key fields are value
    ''' types and are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objSaidaInfo As SaidaInfo)
        ' Collects the missing column names. An unchanged value at the end means every checked
        ' column is present.
        Dim ColunasNaoNulas As String = ""
        Try

            ' Only a string that is Nothing counts as missing; an empty string passes this check.
            If objSaidaInfo.Obra_sai Is Nothing Then
                ' Each missing name is appended with its own comma, so the order in the list
                ' follows the order of these checks.
                ColunasNaoNulas = ColunasNaoNulas & "Obra_sai,"
            End If
            If objSaidaInfo.Ins_sai Is Nothing Then
                ColunasNaoNulas = ColunasNaoNulas & "Ins_sai,"
            End If
            ' A date equal to the value CDate gives for this literal counts as unset.
            If objSaidaInfo.DataCad_sai = CDate("#12:00:00 AM#") Then
                ' DataCad_sai is a DateTime, so it cannot be Nothing and is compared with a fixed
                ' value instead.
                ColunasNaoNulas = ColunasNaoNulas & "DataCad_sai,"
            End If
            If objSaidaInfo.UsrCad_sai Is Nothing Then
                ColunasNaoNulas = ColunasNaoNulas & "UsrCad_sai,"
            End If
            ' The exception is thrown only after all four checks have run, never at the first
            ' missing column.
            If Not ColunasNaoNulas = "" Then   
                ' The second argument is the list as built, trailing comma included; for example
                ' "Ins_sai,DataCad_sai," when those two are missing.
                Throw new ExceptionValoresInvalidos("", ColunasNaoNulas)
            End If

        Catch err As Exception
            ' Rethrows the validation exception itself, unchanged.
            Throw
        End Try
    End Sub


#End Region
    ''' <summary>
    ''' Validation runs first, so invalid input adds no row. If a loaded row has the same key,
    ''' FindByPrimaryKey positions on it and its values are overwritten. Otherwise a new row is
    ''' added and filled.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objSaidaInfo As SaidaInfo)


        Try
            ' A validation failure leaves through the rethrow below before any row is found, added
            ' or written.
            ValidaDados(objSaidaInfo)

            ' With no rows loaded, the search is skipped and a new row is always added.
            If (Me.RowCount <> 0) Then 'Se existir alguma linha no datasource
                ' Moves the cursor as part of the search; on success the typed setters below write
                ' into that row.
                Me.FindByPrimaryKey(objSaidaInfo)
                ' DefaultView is read after the search so that its EOF reflects where
                ' FindByPrimaryKey left the cursor.
                Dim objDefaultView As UAUADODB.Recordset = Me.DefaultView
                ' EOF after the search means no loaded row carries this key.
                If objDefaultView.EOF Then
                   ' Only a failed search adds a row. The writes below then fill the new row.
                   MyBase.AddNew()
                End If
            Else
                ' With RowCount 0 there is nothing to search, so a row is added directly.
                MyBase.AddNew()
            End If

            ' The key columns are written even when a found row is overwritten. Because the row
            ' was found by the same key, the values do not change in that case.
            Me.Empresa_sai = objSaidaInfo.Empresa_sai
            Me.NumSai_sai = objSaidaInfo.NumSai_sai
            ' Validation has ruled out Nothing for Obra_sai, so any string, an empty one included,
            ' is stored.
            Me.Obra_sai = objSaidaInfo.Obra_sai
            Me.Ins_sai = objSaidaInfo.Ins_sai
            ' NumProc_sai is copied unconditionally, like the other columns without an
            ' IsColumnNull test.
            Me.NumProc_sai = objSaidaInfo.NumProc_sai
            Me.NumRequisicao_Sai = objSaidaInfo.NumRequisicao_Sai
            ' Nullable columns are copied through IsColumnNull, so a null column in the info
            ' object becomes a null column here rather than a copied value. Columns copied without
            ' this check always receive the info object's value.
            If (objSaidaInfo.IsColumnNull(objSaidaInfo.ColumnNames.NumOC_sai)) Then
                ' The column name comes from the info object's ColumnNames and is used for this
                ' entity too. Both objects must therefore spell it the same way.
                Me.SetColumnNull(objSaidaInfo.ColumnNames.NumOC_sai)
            Else
                Me.NumOC_sai = objSaidaInfo.NumOC_sai
            End If
            If (objSaidaInfo.IsColumnNull(objSaidaInfo.ColumnNames.NumCot_sai)) Then
                Me.SetColumnNull(objSaidaInfo.ColumnNames.NumCot_sai)
            Else
                Me.NumCot_sai = objSaidaInfo.NumCot_sai
            End If
                ' Example: an info object holding Qtde_sai 2.5 writes 2.5 even when the found row
                ' had a null in that column.
                Me.ControlaEst_sai = objSaidaInfo.ControlaEst_sai
                Me.Qtde_sai = objSaidaInfo.Qtde_sai
                Me.ValPrecoUnit_sai = objSaidaInfo.ValPrecoUnit_sai
            ' DataCad_sai has passed validation, so it differs from the value ValidaDadosNotNull
            ' rejects.
            Me.DataCad_sai = objSaidaInfo.DataCad_sai
            ' UsrCad_sai has passed validation, so it is not Nothing here.
            Me.UsrCad_sai = objSaidaInfo.UsrCad_sai
            ' From here on, each remaining column is copied through the null check; NumDev_sai is
            ' the last.
            If (objSaidaInfo.IsColumnNull(objSaidaInfo.ColumnNames.DocFiscal_sai)) Then
                Me.SetColumnNull(objSaidaInfo.ColumnNames.DocFiscal_sai)
            Else
                Me.DocFiscal_sai = objSaidaInfo.DocFiscal_sai
            End If
            If (objSaidaInfo.IsColumnNull(objSaidaInfo.ColumnNames.Cap_Sai)) Then
                Me.SetColumnNull(objSaidaInfo.ColumnNames.Cap_Sai)
            Else
                Me.Cap_Sai = objSaidaInfo.Cap_Sai
            End If
            If (objSaidaInfo.IsColumnNull(objSaidaInfo.ColumnNames.HistLanc_Sai)) Then
                Me.SetColumnNull(objSaidaInfo.ColumnNames.HistLanc_Sai)
            Else
                Me.HistLanc_Sai = objSaidaInfo.HistLanc_Sai
            End If
            If (objSaidaInfo.IsColumnNull(objSaidaInfo.ColumnNames.CodLocArm_Sai)) Then
                Me.SetColumnNull(objSaidaInfo.ColumnNames.CodLocArm_Sai)
            Else
                Me.CodLocArm_Sai = objSaidaInfo.CodLocArm_Sai
            End If
            If (objSaidaInfo.IsColumnNull(objSaidaInfo.ColumnNames.ProdUnid_Sai)) Then
                Me.SetColumnNull(objSaidaInfo.ColumnNames.ProdUnid_Sai)
            Else
                Me.ProdUnid_Sai = objSaidaInfo.ProdUnid_Sai
            End If
            If (objSaidaInfo.IsColumnNull(objSaidaInfo.ColumnNames.NumPerUnid_Sai)) Then
                Me.SetColumnNull(objSaidaInfo.ColumnNames.NumPerUnid_Sai)
            Else
                Me.NumPerUnid_Sai = objSaidaInfo.NumPerUnid_Sai
            End If
            If (objSaidaInfo.IsColumnNull(objSaidaInfo.ColumnNames.CodUn_Sai)) Then
                Me.SetColumnNull(objSaidaInfo.ColumnNames.CodUn_Sai)
            Else
                Me.CodUn_Sai = objSaidaInfo.CodUn_Sai
            End If
            If (objSaidaInfo.IsColumnNull(objSaidaInfo.ColumnNames.NumDev_sai)) Then
                Me.SetColumnNull(objSaidaInfo.ColumnNames.NumDev_sai)
            Else
                Me.NumDev_sai = objSaidaInfo.NumDev_sai
            End If

        Catch err As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base call. On a validation failure, MyBase.Insert never runs.
    ''' </summary>
    Public Sub Insert(ByVal objSaidaInfo As SaidaInfo)
        Try
            ' The same checks as in AddNew run here, before anything is sent to the base class.
            ValidaDados(objSaidaInfo)
            ' The base class receives the whole info object.
            MyBase.Insert(objSaidaInfo)

        Catch err As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base call. On a validation failure, MyBase.Alter never runs.
    ''' </summary>
    Public Sub Alter(ByVal objSaidaInfo As SaidaInfo)
        Try
            ' An update is held to the same not-null rules as an insert.
            ValidaDados(objSaidaInfo)
            ' The base class receives the whole info object after it has passed validation.
            MyBase.Alter(objSaidaInfo)

        Catch err As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal Empresa_sai As Short, ByVal NumSai_sai As Integer)
        Try
            ValidaDELETE(Empresa_sai, NumSai_sai)
            ' Only the two key fields are set on this info object, and the rest keep their
            ' defaults. Delete(info) itself reads only those two fields.
            Dim obj As SaidaInfo = New SaidaInfo()

            obj.Empresa_sai = Empresa_sai
            obj.NumSai_sai = NumSai_sai
            ' Calls the overload that takes a SaidaInfo, so both ways of deleting take the same
            ' path.
            Delete(obj)
        Catch err As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objSaidaInfo As SaidaInfo)

        Dim objSaida As New Saida()

        'Verificar se o registro pode ser excluido
        Try
            ValidaDELETE(objSaidaInfo.Empresa_sai, objSaidaInfo.NumSai_sai)
            ' The record is deleted through the base class first. The loaded rows are brought in
            ' line afterwards, and only when any rows are loaded.
            MyBase.Delete(objSaidaInfo)
            'Verificar se a Tabela possui registros
            If (Me.RowCount <> 0) Then 'Se existir alguma linha no datasource
                ' Position and filter are saved before FindByPrimaryKey moves the cursor and are
                ' restored at the end. Callers therefore keep their place in the rows.
                Me.ArmazenarPosicaoEFiltro()
                ' A new info object carrying only the key is used for the search.
                Dim objsaidainfo2 As New SaidaInfo()
                ' Only the key is copied, so the search depends on the key alone.
                objsaidainfo2.Empresa_sai = objSaidaInfo.Empresa_sai
                objsaidainfo2.NumSai_sai = objSaidaInfo.NumSai_sai
                ' FindByPrimaryKey moves the cursor, which is why the position was saved just
                ' above.
                Me.FindByPrimaryKey(objsaidainfo2)
                ' EOF after the search means the deleted key is not among the loaded rows.
                Dim objDefaultView As UAUADODB.Recordset = Me.DefaultView
                If Not objDefaultView.EOF Then
                    ' Removes the found row from the loaded recordset and accepts that change for
                    ' the current row only, so the local copy no longer lists the deleted record.
                    ' When the key is not among the loaded rows, nothing is removed.
                    objDefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Accepting only the current row leaves pending changes on other rows as they
                    ' were.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was found, so the position and filter always come back
                ' after the search.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch err As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns an info object with default values when the recordset has no current row, with
    ''' BOF or EOF true. Otherwise it copies the current row.
    ''' </summary>
    Public Function GetInfoData() As SaidaInfo
        ' Created before the test, so a call with no current row still returns a usable object
        ' with default values.
        Dim objSaidaInfo As SaidaInfo = New SaidaInfo()
        ' EOF alone, without BOF, fails this test too, so the copy reads only from a current row.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' The key columns are copied first and without a null check.
            objSaidaInfo.Empresa_sai = Me.Empresa_sai
            objSaidaInfo.NumSai_sai = Me.NumSai_sai
            objSaidaInfo.Obra_sai = Me.Obra_sai
            objSaidaInfo.Ins_sai = Me.Ins_sai
            objSaidaInfo.NumProc_sai = Me.NumProc_sai
            objSaidaInfo.NumRequisicao_Sai = Me.NumRequisicao_Sai
            ' For a null column, the info field is left at its default.
            If Not Me.IsColumnNull("NumOC_sai") Then
                objSaidaInfo.NumOC_sai = Me.NumOC_sai
            End If
            If Not Me.IsColumnNull("NumCot_sai") Then
                objSaidaInfo.NumCot_sai = Me.NumCot_sai
            End If
            ' ControlaEst_sai, Qtde_sai and ValPrecoUnit_sai are copied without a null check, like
            ' in AddNew.
            objSaidaInfo.ControlaEst_sai = Me.ControlaEst_sai
            objSaidaInfo.Qtde_sai = Me.Qtde_sai
            objSaidaInfo.ValPrecoUnit_sai = Me.ValPrecoUnit_sai
            ' DataCad_sai is copied directly. A null here would go through GetDateTime unchecked.
            objSaidaInfo.DataCad_sai = Me.DataCad_sai
            objSaidaInfo.UsrCad_sai = Me.UsrCad_sai
            If Not Me.IsColumnNull("DocFiscal_sai") Then
                objSaidaInfo.DocFiscal_sai = Me.DocFiscal_sai
            End If
            If Not Me.IsColumnNull("Cap_Sai") Then
                objSaidaInfo.Cap_Sai = Me.Cap_Sai
            End If
            If Not Me.IsColumnNull("HistLanc_Sai") Then
                objSaidaInfo.HistLanc_Sai = Me.HistLanc_Sai
            End If
            If Not Me.IsColumnNull("CodLocArm_Sai") Then
                objSaidaInfo.CodLocArm_Sai = Me.CodLocArm_Sai
            End If
            If Not Me.IsColumnNull("ProdUnid_Sai") Then
                objSaidaInfo.ProdUnid_Sai = Me.ProdUnid_Sai
            End If
            If Not Me.IsColumnNull("NumPerUnid_Sai") Then
                objSaidaInfo.NumPerUnid_Sai = Me.NumPerUnid_Sai
            End If
            If Not Me.IsColumnNull("CodUn_Sai") Then
                objSaidaInfo.CodUn_Sai = Me.CodUn_Sai
            End If
            If Not Me.IsColumnNull("NumDev_sai") Then
                objSaidaInfo.NumDev_sai = Me.NumDev_sai
            End If
        End If
        ' The caller always receives an object, never Nothing, whether or not a row was current.
        Return objSaidaInfo
    End Function

End Class
