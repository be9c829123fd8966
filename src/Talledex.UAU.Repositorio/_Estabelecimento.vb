' Maps the Estabelecimento table onto an ADO-backed entity. Typed and string properties read and
' write the current row of a loaded recordset, and nested clause classes build filters, aggregates
' and joins on the entity's query before a load. An EstabelecimentoInfo passes through ValidaDados
' and then into the recordset (AddNew) or the base Insert, Alter and Delete, and GetInfoData
' copies the current row back out. The Parameters class supplies names, types and sizes to every
' command and condition, and CreateParameters fixes the positional order the insert text depends
' on. Where, Aggregate and Joins are each created once per entity, so conditions added through
' them accumulate until the matching reset.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' MustInherit means callers create a derived class, such as the Estabelecimento that the
''' info-based Delete creates. The Overridable loads and column properties are the points such a
''' class can replace.
''' </summary>
Public MustInherit Class _Estabelecimento
    Inherits SqlClientEntity

    ''' <summary>
    ''' Created on first call and reused for the life of the entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As EstabelecimentoColumnNames
        ' Sharing one instance changes nothing a COM caller can observe, because the properties of
        ' EstabelecimentoColumnNames only return constant strings.
        If rb Is Nothing Then rb = New EstabelecimentoColumnNames()
        Return rb
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. No other member of this class reads or resets it.
    ''' </summary>
    Private rb As EstabelecimentoColumnNames


#Region "Where Clause"
    ''' <summary>
    ''' Gives typed access to one filter condition per column. Each property creates its
    ''' condition on first read and returns the same one afterwards, so reading Where.Num_Est
    ''' twice adds one condition, not two.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Each read of a TearOff property creates a new WhereParameter and adds it to the
        ''' query. Reading them directly is the way to put two conditions on one column, such as
        ''' a lower and an upper bound.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps the owning WhereClause rather than the entity. It reaches the
            ''' entity's query through the clause's private _entity field, which a nested class is
            ''' allowed to read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Builds an Equal condition on the identity key Num_Est, with the SmallInt parameter
            ''' obtained from its own call to Parameters.Num_Est. It does not reuse the parameter
            ''' object of any earlier Num_Est condition.
            ''' </summary>
            Public ReadOnly Property Num_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Est, Parameters.Num_Est, WhereParameter.Operand.Equal)
                    ' Registration passes the entity's QuerySource, which the constructor sets to
                    ' "Estabelecimento", so the condition is recorded against this entity's table
                    ' name.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal condition on the SmallInt column CodEmp_Est. To filter CodEmp_Est between two
            ''' values, a caller reads this property twice and sets up each result as one bound.
            ''' </summary>
            Public ReadOnly Property CodEmp_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_Est, Parameters.CodEmp_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on the text column CodObr_Est. Its parameter is declared VarChar with size
            ''' 5, which is the same declaration Parameters gives the insert and update commands.
            ''' </summary>
            Public ReadOnly Property CodObr_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodObr_Est, Parameters.CodObr_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on CodAtvEco_Est, declared VarChar with size 8. Like every tear-off read,
            ''' it is added to the query at once, before the caller has set any value on it.
            ''' </summary>
            Public ReadOnly Property CodAtvEco_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAtvEco_Est, Parameters.CodAtvEco_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on AliqGilRat_Est, whose parameter uses the ADO adDouble type instead of a
            ''' SqlDbType. Only the WhereParameter constructor sees that difference; registration is
            ''' the same as for the other columns.
            ''' </summary>
            Public ReadOnly Property AliqGilRat_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AliqGilRat_Est, Parameters.AliqGilRat_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on the Int column NumProcRat_Est. The operand starts as Equal regardless
            ''' of the value the caller assigns later.
            ''' </summary>
            Public ReadOnly Property NumProcRat_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcRat_Est, Parameters.NumProcRat_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on Fap_Est, the second column with an adDouble parameter. It is built and
            ''' registered the same way as the SqlDbType columns.
            ''' </summary>
            Public ReadOnly Property Fap_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Fap_Est, Parameters.Fap_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on the Int column NumProcFap_Est. Reading the same name on WhereClause
            ''' instead returns the first condition created through here, not a new one.
            ''' </summary>
            Public ReadOnly Property NumProcFap_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcFap_Est, Parameters.NumProcFap_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on TipoCaepf_Est, a TinyInt column that the entity exposes as a Byte.
            ''' Values compared here therefore fall between 0 and 255.
            ''' </summary>
            Public ReadOnly Property TipoCaepf_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCaepf_Est, Parameters.TipoCaepf_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on IndSubstPatrObra_Est, the other TinyInt column read as a Byte. A loop
            ''' that reads this property once per pass adds one condition per pass.
            ''' </summary>
            Public ReadOnly Property IndSubstPatrObra_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndSubstPatrObra_Est, Parameters.IndSubstPatrObra_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on the Int column NumProcAprendiz_Est. The column name passed is the
            ''' ColumnNames constant, which equals the parameter name without its "@" prefix.
            ''' </summary>
            Public ReadOnly Property NumProcAprendiz_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcAprendiz_Est, Parameters.NumProcAprendiz_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on the Int column NumProcPCD_Est. Building it changes only the entity's
            ''' Query and leaves the loaded rows untouched.
            ''' </summary>
            Public ReadOnly Property NumProcPCD_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcPCD_Est, Parameters.NumProcPCD_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on the DateTime column DataInicio_Est. A date range needs two reads, for
            ''' instance one for the first day of a month and one for the last, and each read gets
            ''' its own parameter.
            ''' </summary>
            Public ReadOnly Property DataInicio_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_Est, Parameters.DataInicio_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on the DateTime column DataTermino_Est. AddNew and GetInfoData both treat
            ''' this column as nullable.
            ''' </summary>
            Public ReadOnly Property DataTermino_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_Est, Parameters.DataTermino_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on DataAlt_Est, one of the two columns ValidaDadosNotNull requires. Any
            ''' info accepted by AddNew, Insert or Alter carries a DataAlt_Est that differs from the
            ''' default date.
            ''' </summary>
            Public ReadOnly Property DataAlt_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Est, Parameters.DataAlt_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on UsrAlt_Est, declared VarChar with size 8. It is the other required
            ''' column, and its info value may be empty but not Nothing.
            ''' </summary>
            Public ReadOnly Property UsrAlt_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Est, Parameters.UsrAlt_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Condition on the Bit column EnviaFAPeSocial_Est, which the entity exposes as a
            ''' Boolean. It is the last column in the order CreateParameters uses for the non-key
            ''' parameters.
            ''' </summary>
            Public ReadOnly Property EnviaFAPeSocial_Est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EnviaFAPeSocial_Est, Parameters.EnviaFAPeSocial_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor. Every tear-off property reaches the entity's Query
            ''' through it.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read creates the key condition through TearOff and stores it. Later reads
        ''' return that stored object until WhereClauseReset sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property Num_Est() As WhereParameter
            Get
                If _Num_Est_W Is Nothing Then
                    _Num_Est_W = TearOff.Num_Est
                End If
                Return _Num_Est_W
            End Get
        End Property

        ''' <summary>
        ''' If a caller sets a value on this condition twice, the one condition changes twice,
        ''' because the second read returns the object from the first read.
        ''' </summary>
        Public ReadOnly Property CodEmp_Est() As WhereParameter
            Get
                If _CodEmp_Est_W Is Nothing Then
                    _CodEmp_Est_W = TearOff.CodEmp_Est
                End If
                Return _CodEmp_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the CodObr_Est condition. Reading TearOff.CodObr_Est afterwards adds a second,
        ''' independent condition next to the cached one.
        ''' </summary>
        Public ReadOnly Property CodObr_Est() As WhereParameter
            Get
                If _CodObr_Est_W Is Nothing Then
                    _CodObr_Est_W = TearOff.CodObr_Est
                End If
                Return _CodObr_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the CodAtvEco_Est condition. The entity keeps one WhereClause, so this cache
        ''' covers every use of Where on that entity.
        ''' </summary>
        Public ReadOnly Property CodAtvEco_Est() As WhereParameter
            Get
                If _CodAtvEco_Est_W Is Nothing Then
                    _CodAtvEco_Est_W = TearOff.CodAtvEco_Est
                End If
                Return _CodAtvEco_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the AliqGilRat_Est condition. The stored reference is the object TearOff
        ''' returned, which is also the object passed to AddWhereParemeter.
        ''' </summary>
        Public ReadOnly Property AliqGilRat_Est() As WhereParameter
            Get
                If _AliqGilRat_Est_W Is Nothing Then
                    _AliqGilRat_Est_W = TearOff.AliqGilRat_Est
                End If
                Return _AliqGilRat_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumProcRat_Est condition. After WhereClauseReset, the next read goes through
        ''' TearOff again and adds a fresh condition.
        ''' </summary>
        Public ReadOnly Property NumProcRat_Est() As WhereParameter
            Get
                If _NumProcRat_Est_W Is Nothing Then
                    _NumProcRat_Est_W = TearOff.NumProcRat_Est
                End If
                Return _NumProcRat_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the Fap_Est condition. Reading Where.Fap_Est just to inspect it still adds a
        ''' condition the first time, because TearOff creates and registers in one step.
        ''' </summary>
        Public ReadOnly Property Fap_Est() As WhereParameter
            Get
                If _Fap_Est_W Is Nothing Then
                    _Fap_Est_W = TearOff.Fap_Est
                End If
                Return _Fap_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumProcFap_Est condition. It is created on the first read through the shared
        ''' TearOff instance.
        ''' </summary>
        Public ReadOnly Property NumProcFap_Est() As WhereParameter
            Get
                If _NumProcFap_Est_W Is Nothing Then
                    _NumProcFap_Est_W = TearOff.NumProcFap_Est
                End If
                Return _NumProcFap_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the TipoCaepf_Est condition. A second TipoCaepf_Est condition can come only from
        ''' a direct TearOff read.
        ''' </summary>
        Public ReadOnly Property TipoCaepf_Est() As WhereParameter
            Get
                If _TipoCaepf_Est_W Is Nothing Then
                    _TipoCaepf_Est_W = TearOff.TipoCaepf_Est
                End If
                Return _TipoCaepf_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the IndSubstPatrObra_Est condition for the life of this WhereClause or until the
        ''' next reset.
        ''' </summary>
        Public ReadOnly Property IndSubstPatrObra_Est() As WhereParameter
            Get
                If _IndSubstPatrObra_Est_W Is Nothing Then
                    _IndSubstPatrObra_Est_W = TearOff.IndSubstPatrObra_Est
                End If
                Return _IndSubstPatrObra_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumProcAprendiz_Est condition. Each cache field has the property's name plus
        ''' the _W suffix, and WhereClauseReset has to list every one of them.
        ''' </summary>
        Public ReadOnly Property NumProcAprendiz_Est() As WhereParameter
            Get
                If _NumProcAprendiz_Est_W Is Nothing Then
                    _NumProcAprendiz_Est_W = TearOff.NumProcAprendiz_Est
                End If
                Return _NumProcAprendiz_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumProcPCD_Est condition. Adding a column to the entity means adding a
        ''' property like this one, a cache field, a TearOff property and a line in
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumProcPCD_Est() As WhereParameter
            Get
                If _NumProcPCD_Est_W Is Nothing Then
                    _NumProcPCD_Est_W = TearOff.NumProcPCD_Est
                End If
                Return _NumProcPCD_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the DataInicio_Est condition. For a range, use this property for one bound and
        ''' TearOff.DataInicio_Est for the other, since this property yields only one condition.
        ''' </summary>
        Public ReadOnly Property DataInicio_Est() As WhereParameter
            Get
                If _DataInicio_Est_W Is Nothing Then
                    _DataInicio_Est_W = TearOff.DataInicio_Est
                End If
                Return _DataInicio_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the DataTermino_Est condition created by the first read.
        ''' </summary>
        Public ReadOnly Property DataTermino_Est() As WhereParameter
            Get
                If _DataTermino_Est_W Is Nothing Then
                    _DataTermino_Est_W = TearOff.DataTermino_Est
                End If
                Return _DataTermino_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the DataAlt_Est condition on the required DateTime column.
        ''' </summary>
        Public ReadOnly Property DataAlt_Est() As WhereParameter
            Get
                If _DataAlt_Est_W Is Nothing Then
                    _DataAlt_Est_W = TearOff.DataAlt_Est
                End If
                Return _DataAlt_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the UsrAlt_Est condition on the VarChar column with size 8.
        ''' </summary>
        Public ReadOnly Property UsrAlt_Est() As WhereParameter
            Get
                If _UsrAlt_Est_W Is Nothing Then
                    _UsrAlt_Est_W = TearOff.UsrAlt_Est
                End If
                Return _UsrAlt_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the EnviaFAPeSocial_Est condition, the last of the seventeen cached where
        ''' properties.
        ''' </summary>
        Public ReadOnly Property EnviaFAPeSocial_Est() As WhereParameter
            Get
                If _EnviaFAPeSocial_Est_W Is Nothing Then
                    _EnviaFAPeSocial_Est_W = TearOff.EnviaFAPeSocial_Est
                End If
                Return _EnviaFAPeSocial_Est_W
            End Get
        End Property

        ''' <summary>
        ''' One cache field per column, all starting as Nothing. That Nothing value is what tells
        ''' each property to create its condition through TearOff.
        ''' </summary>
        Private _Num_Est_W As WhereParameter = Nothing
        Private _CodEmp_Est_W As WhereParameter = Nothing
        Private _CodObr_Est_W As WhereParameter = Nothing
        Private _CodAtvEco_Est_W As WhereParameter = Nothing
        Private _AliqGilRat_Est_W As WhereParameter = Nothing
        Private _NumProcRat_Est_W As WhereParameter = Nothing
        Private _Fap_Est_W As WhereParameter = Nothing
        Private _NumProcFap_Est_W As WhereParameter = Nothing
        Private _TipoCaepf_Est_W As WhereParameter = Nothing
        Private _IndSubstPatrObra_Est_W As WhereParameter = Nothing
        Private _NumProcAprendiz_Est_W As WhereParameter = Nothing
        Private _NumProcPCD_Est_W As WhereParameter = Nothing
        Private _DataInicio_Est_W As WhereParameter = Nothing
        Private _DataTermino_Est_W As WhereParameter = Nothing
        Private _DataAlt_Est_W As WhereParameter = Nothing
        Private _UsrAlt_Est_W As WhereParameter = Nothing
        Private _EnviaFAPeSocial_Est_W As WhereParameter = Nothing

        ''' <summary>
        ''' The cached properties and the query's parameters are cleared together. Otherwise a
        ''' cached property would keep returning a parameter that is no longer part of the
        ''' query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_Est_W = Nothing
            _CodEmp_Est_W = Nothing
            _CodObr_Est_W = Nothing
            _CodAtvEco_Est_W = Nothing
            _AliqGilRat_Est_W = Nothing
            _NumProcRat_Est_W = Nothing
            _Fap_Est_W = Nothing
            _NumProcFap_Est_W = Nothing
            _TipoCaepf_Est_W = Nothing
            _IndSubstPatrObra_Est_W = Nothing
            _NumProcAprendiz_Est_W = Nothing
            _NumProcPCD_Est_W = Nothing
            _DataInicio_Est_W = Nothing
            _DataTermino_Est_W = Nothing
            _DataAlt_Est_W = Nothing
            _UsrAlt_Est_W = Nothing
            _EnviaFAPeSocial_Est_W = Nothing
            ' The query flush runs after the fields are cleared. Conditions added by direct
            ' TearOff reads were never held in these fields, so only the query can reach them.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity passed here owns the Query that receives every condition. The Where property
        ''' passes the entity itself.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Read by the nested TearOffWhereParameter through _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Backing field for TearOff; stays Nothing until the first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Created on first use and kept, so every cached property registers with the same
        ''' entity query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Backing field for the Where property, which creates the clause on its first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

    ''' <summary>
    ''' Follows the same pattern as WhereClause, for aggregate columns. Cached properties add
    ''' one aggregate per column; TearOff adds a new one on each read.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read builds an AggregateParameter from the column name and its Parameters entry and
        ''' adds it to the query. Unlike the where tear-off, no QuerySource and no operand are
        ''' passed.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Holds the owning AggregateClause so that each property can reach
            ''' _clause._entity.Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Aggregate on the identity column Num_Est. The local is named where even though it
            ''' holds an AggregateParameter, and it is returned right after being added.
            ''' </summary>
            Public ReadOnly Property Num_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Est, Parameters.Num_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on CodEmp_Est, built with its SmallInt parameter.
            ''' </summary>
            Public ReadOnly Property CodEmp_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_Est, Parameters.CodEmp_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on the VarChar column CodObr_Est. The constructor receives no function, so
            ''' anything beyond the column and the parameter is left to the caller or to the
            ''' AggregateParameter itself.
            ''' </summary>
            Public ReadOnly Property CodObr_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodObr_Est, Parameters.CodObr_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on CodAtvEco_Est. Reading it twice adds two aggregates on the same column,
            ''' which lets a caller give each one a different setup.
            ''' </summary>
            Public ReadOnly Property CodAtvEco_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAtvEco_Est, Parameters.CodAtvEco_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on AliqGilRat_Est, using the same adDouble declaration as the insert and
            ''' update commands.
            ''' </summary>
            Public ReadOnly Property AliqGilRat_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AliqGilRat_Est, Parameters.AliqGilRat_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on the Int column NumProcRat_Est. It is added to the query at once, before
            ''' the caller adjusts it.
            ''' </summary>
            Public ReadOnly Property NumProcRat_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcRat_Est, Parameters.NumProcRat_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on Fap_Est, the second column with an adDouble parameter.
            ''' </summary>
            Public ReadOnly Property Fap_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Fap_Est, Parameters.Fap_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on the Int column NumProcFap_Est.
            ''' </summary>
            Public ReadOnly Property NumProcFap_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcFap_Est, Parameters.NumProcFap_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on the TinyInt column TipoCaepf_Est.
            ''' </summary>
            Public ReadOnly Property TipoCaepf_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCaepf_Est, Parameters.TipoCaepf_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on the TinyInt column IndSubstPatrObra_Est.
            ''' </summary>
            Public ReadOnly Property IndSubstPatrObra_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndSubstPatrObra_Est, Parameters.IndSubstPatrObra_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on the Int column NumProcAprendiz_Est.
            ''' </summary>
            Public ReadOnly Property NumProcAprendiz_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcAprendiz_Est, Parameters.NumProcAprendiz_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on the Int column NumProcPCD_Est.
            ''' </summary>
            Public ReadOnly Property NumProcPCD_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcPCD_Est, Parameters.NumProcPCD_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on DataInicio_Est. Two reads can yield two separate aggregates on the
            ''' start date, for example one for the earliest value and one for the latest.
            ''' </summary>
            Public ReadOnly Property DataInicio_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_Est, Parameters.DataInicio_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on the DateTime column DataTermino_Est.
            ''' </summary>
            Public ReadOnly Property DataTermino_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_Est, Parameters.DataTermino_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on DataAlt_Est, the required DateTime column.
            ''' </summary>
            Public ReadOnly Property DataAlt_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Est, Parameters.DataAlt_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on the VarChar column UsrAlt_Est, which has size 8.
            ''' </summary>
            Public ReadOnly Property UsrAlt_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Est, Parameters.UsrAlt_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate on the Bit column EnviaFAPeSocial_Est.
            ''' </summary>
            Public ReadOnly Property EnviaFAPeSocial_Est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EnviaFAPeSocial_Est, Parameters.EnviaFAPeSocial_Est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set by the constructor. It is the only link from a tear-off aggregate back to the
            ''' entity.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The first read creates and registers the Num_Est aggregate through TearOff, and later
        ''' reads return the same object. The query therefore gets one aggregate for this column
        ''' however often Aggregate.Num_Est is read.
        ''' </summary>
        Public ReadOnly Property Num_Est() As AggregateParameter
            Get
                If _Num_Est_W Is Nothing Then
                    _Num_Est_W = TearOff.Num_Est
                End If
                Return _Num_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached CodEmp_Est aggregate. AggregateClauseReset clears it together with the query's
        ''' aggregates.
        ''' </summary>
        Public ReadOnly Property CodEmp_Est() As AggregateParameter
            Get
                If _CodEmp_Est_W Is Nothing Then
                    _CodEmp_Est_W = TearOff.CodEmp_Est
                End If
                Return _CodEmp_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached CodObr_Est aggregate. A second aggregate on this column has to come from TearOff.
        ''' </summary>
        Public ReadOnly Property CodObr_Est() As AggregateParameter
            Get
                If _CodObr_Est_W Is Nothing Then
                    _CodObr_Est_W = TearOff.CodObr_Est
                End If
                Return _CodObr_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached CodAtvEco_Est aggregate. It is created by the first read and kept until the next
        ''' reset.
        ''' </summary>
        Public ReadOnly Property CodAtvEco_Est() As AggregateParameter
            Get
                If _CodAtvEco_Est_W Is Nothing Then
                    _CodAtvEco_Est_W = TearOff.CodAtvEco_Est
                End If
                Return _CodAtvEco_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached AliqGilRat_Est aggregate. It is the object TearOff returned after adding it to
        ''' the query.
        ''' </summary>
        Public ReadOnly Property AliqGilRat_Est() As AggregateParameter
            Get
                If _AliqGilRat_Est_W Is Nothing Then
                    _AliqGilRat_Est_W = TearOff.AliqGilRat_Est
                End If
                Return _AliqGilRat_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProcRat_Est aggregate. After a reset, the next read registers a new one.
        ''' </summary>
        Public ReadOnly Property NumProcRat_Est() As AggregateParameter
            Get
                If _NumProcRat_Est_W Is Nothing Then
                    _NumProcRat_Est_W = TearOff.NumProcRat_Est
                End If
                Return _NumProcRat_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Fap_Est aggregate. Reading it only to inspect it still registers the aggregate
        ''' the first time.
        ''' </summary>
        Public ReadOnly Property Fap_Est() As AggregateParameter
            Get
                If _Fap_Est_W Is Nothing Then
                    _Fap_Est_W = TearOff.Fap_Est
                End If
                Return _Fap_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProcFap_Est aggregate.
        ''' </summary>
        Public ReadOnly Property NumProcFap_Est() As AggregateParameter
            Get
                If _NumProcFap_Est_W Is Nothing Then
                    _NumProcFap_Est_W = TearOff.NumProcFap_Est
                End If
                Return _NumProcFap_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached TipoCaepf_Est aggregate.
        ''' </summary>
        Public ReadOnly Property TipoCaepf_Est() As AggregateParameter
            Get
                If _TipoCaepf_Est_W Is Nothing Then
                    _TipoCaepf_Est_W = TearOff.TipoCaepf_Est
                End If
                Return _TipoCaepf_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached IndSubstPatrObra_Est aggregate.
        ''' </summary>
        Public ReadOnly Property IndSubstPatrObra_Est() As AggregateParameter
            Get
                If _IndSubstPatrObra_Est_W Is Nothing Then
                    _IndSubstPatrObra_Est_W = TearOff.IndSubstPatrObra_Est
                End If
                Return _IndSubstPatrObra_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProcAprendiz_Est aggregate.
        ''' </summary>
        Public ReadOnly Property NumProcAprendiz_Est() As AggregateParameter
            Get
                If _NumProcAprendiz_Est_W Is Nothing Then
                    _NumProcAprendiz_Est_W = TearOff.NumProcAprendiz_Est
                End If
                Return _NumProcAprendiz_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProcPCD_Est aggregate.
        ''' </summary>
        Public ReadOnly Property NumProcPCD_Est() As AggregateParameter
            Get
                If _NumProcPCD_Est_W Is Nothing Then
                    _NumProcPCD_Est_W = TearOff.NumProcPCD_Est
                End If
                Return _NumProcPCD_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataInicio_Est aggregate. For a second aggregate on the start date, use
        ''' TearOff.DataInicio_Est.
        ''' </summary>
        Public ReadOnly Property DataInicio_Est() As AggregateParameter
            Get
                If _DataInicio_Est_W Is Nothing Then
                    _DataInicio_Est_W = TearOff.DataInicio_Est
                End If
                Return _DataInicio_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataTermino_Est aggregate.
        ''' </summary>
        Public ReadOnly Property DataTermino_Est() As AggregateParameter
            Get
                If _DataTermino_Est_W Is Nothing Then
                    _DataTermino_Est_W = TearOff.DataTermino_Est
                End If
                Return _DataTermino_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataAlt_Est aggregate.
        ''' </summary>
        Public ReadOnly Property DataAlt_Est() As AggregateParameter
            Get
                If _DataAlt_Est_W Is Nothing Then
                    _DataAlt_Est_W = TearOff.DataAlt_Est
                End If
                Return _DataAlt_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached UsrAlt_Est aggregate.
        ''' </summary>
        Public ReadOnly Property UsrAlt_Est() As AggregateParameter
            Get
                If _UsrAlt_Est_W Is Nothing Then
                    _UsrAlt_Est_W = TearOff.UsrAlt_Est
                End If
                Return _UsrAlt_Est_W
            End Get
        End Property

        ''' <summary>
        ''' Cached EnviaFAPeSocial_Est aggregate, the last of the seventeen.
        ''' </summary>
        Public ReadOnly Property EnviaFAPeSocial_Est() As AggregateParameter
            Get
                If _EnviaFAPeSocial_Est_W Is Nothing Then
                    _EnviaFAPeSocial_Est_W = TearOff.EnviaFAPeSocial_Est
                End If
                Return _EnviaFAPeSocial_Est_W
            End Get
        End Property

        ''' <summary>
        ''' These fields share names with the WhereClause cache fields but belong to a different
        ''' class. The two caches never affect each other.
        ''' </summary>
        Private _Num_Est_W As AggregateParameter = Nothing
        Private _CodEmp_Est_W As AggregateParameter = Nothing
        Private _CodObr_Est_W As AggregateParameter = Nothing
        Private _CodAtvEco_Est_W As AggregateParameter = Nothing
        Private _AliqGilRat_Est_W As AggregateParameter = Nothing
        Private _NumProcRat_Est_W As AggregateParameter = Nothing
        Private _Fap_Est_W As AggregateParameter = Nothing
        Private _NumProcFap_Est_W As AggregateParameter = Nothing
        Private _TipoCaepf_Est_W As AggregateParameter = Nothing
        Private _IndSubstPatrObra_Est_W As AggregateParameter = Nothing
        Private _NumProcAprendiz_Est_W As AggregateParameter = Nothing
        Private _NumProcPCD_Est_W As AggregateParameter = Nothing
        Private _DataInicio_Est_W As AggregateParameter = Nothing
        Private _DataTermino_Est_W As AggregateParameter = Nothing
        Private _DataAlt_Est_W As AggregateParameter = Nothing
        Private _UsrAlt_Est_W As AggregateParameter = Nothing
        Private _EnviaFAPeSocial_Est_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and the query's aggregates together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_Est_W = Nothing
            _CodEmp_Est_W = Nothing
            _CodObr_Est_W = Nothing
            _CodAtvEco_Est_W = Nothing
            _AliqGilRat_Est_W = Nothing
            _NumProcRat_Est_W = Nothing
            _Fap_Est_W = Nothing
            _NumProcFap_Est_W = Nothing
            _TipoCaepf_Est_W = Nothing
            _IndSubstPatrObra_Est_W = Nothing
            _NumProcAprendiz_Est_W = Nothing
            _NumProcPCD_Est_W = Nothing
            _DataInicio_Est_W = Nothing
            _DataTermino_Est_W = Nothing
            _DataAlt_Est_W = Nothing
            _UsrAlt_Est_W = Nothing
            _EnviaFAPeSocial_Est_W = Nothing
            ' FlushAggregateParameters is the only way to reach aggregates added by direct TearOff
            ' reads, since those were never stored in the fields cleared above.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The Aggregate property passes the entity itself, so aggregates go into that entity's
        ''' Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Created once, so every cached property and every direct TearOff read go through one
        ''' TearOffAggregateParameter bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class

    Private _aggregateClause As AggregateClause = Nothing

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. It offers a condition for each column of this
    ''' table, plus AddJoinCondition for conditions that name a column of another joined table.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Works on the JoinParameter directly rather than on the JoinClause. Conditions it creates
        ''' are therefore visible to any JoinClause that wraps the same JoinParameter.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Receives the JoinParameter from JoinClause.TearOff. The argument is named clause but
            ''' holds a JoinParameter.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Unlike the where and aggregate tear-offs, this reuses the condition already
            ''' stored under the column name, so reading it twice yields a single join
            ''' condition. The last argument names this table.
            ''' </summary>
            Public ReadOnly Property Num_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Est) Then
                        where = _clause.JoinConditions(ColumnNames.Num_Est)
                    Else
                        where = New JoinCondition(ColumnNames.Num_Est, Parameters.Num_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Returns the CodEmp_Est join condition stored on the JoinParameter, creating it with
            ''' Equal and the table name "Estabelecimento" only when the key is missing.
            ''' AddJoinCondition(Nothing, Parameters.CodEmp_Est) builds the same key "CodEmp_Est",
            ''' so that call finds a condition made here, and the reverse also holds.
            ''' </summary>
            Public ReadOnly Property CodEmp_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_Est) Then
                        where = _clause.JoinConditions(ColumnNames.CodEmp_Est)
                    Else
                        where = New JoinCondition(ColumnNames.CodEmp_Est, Parameters.CodEmp_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for the CodObr_Est join condition. The lookup key is
            ''' ColumnNames.CodObr_Est, the same string the new condition is built with, and the
            ''' ContainsKey test depends on the condition being stored under that string.
            ''' </summary>
            Public ReadOnly Property CodObr_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodObr_Est) Then
                        where = _clause.JoinConditions(ColumnNames.CodObr_Est)
                    Else
                        where = New JoinCondition(ColumnNames.CodObr_Est, Parameters.CodObr_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for CodAtvEco_Est, built with its VarChar parameter of size 8. The
            ''' table name passed last is the literal "Estabelecimento", not QuerySource.
            ''' </summary>
            Public ReadOnly Property CodAtvEco_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodAtvEco_Est) Then
                        where = _clause.JoinConditions(ColumnNames.CodAtvEco_Est)
                    Else
                        where = New JoinCondition(ColumnNames.CodAtvEco_Est, Parameters.CodAtvEco_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for AliqGilRat_Est with its adDouble parameter. Once
            ''' ClearJoinConditions empties the dictionary, the next read creates a fresh condition.
            ''' </summary>
            Public ReadOnly Property AliqGilRat_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.AliqGilRat_Est) Then
                        where = _clause.JoinConditions(ColumnNames.AliqGilRat_Est)
                    Else
                        where = New JoinCondition(ColumnNames.AliqGilRat_Est, Parameters.AliqGilRat_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for the Int column NumProcRat_Est. An existing condition is returned
            ''' as stored, with whatever operand it already had, so the Equal passed here applies
            ''' only to a newly created condition.
            ''' </summary>
            Public ReadOnly Property NumProcRat_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProcRat_Est) Then
                        where = _clause.JoinConditions(ColumnNames.NumProcRat_Est)
                    Else
                        where = New JoinCondition(ColumnNames.NumProcRat_Est, Parameters.NumProcRat_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for Fap_Est. The literal "Estabelecimento" passed here stays fixed
            ''' even if a derived class changes QuerySource.
            ''' </summary>
            Public ReadOnly Property Fap_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Fap_Est) Then
                        where = _clause.JoinConditions(ColumnNames.Fap_Est)
                    Else
                        where = New JoinCondition(ColumnNames.Fap_Est, Parameters.Fap_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for NumProcFap_Est. The dictionary key is the plain column name, with
            ''' no brackets and no alias.
            ''' </summary>
            Public ReadOnly Property NumProcFap_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProcFap_Est) Then
                        where = _clause.JoinConditions(ColumnNames.NumProcFap_Est)
                    Else
                        where = New JoinCondition(ColumnNames.NumProcFap_Est, Parameters.NumProcFap_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for the TinyInt column TipoCaepf_Est.
            ''' </summary>
            Public ReadOnly Property TipoCaepf_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoCaepf_Est) Then
                        where = _clause.JoinConditions(ColumnNames.TipoCaepf_Est)
                    Else
                        where = New JoinCondition(ColumnNames.TipoCaepf_Est, Parameters.TipoCaepf_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for IndSubstPatrObra_Est, a TinyInt column.
            ''' </summary>
            Public ReadOnly Property IndSubstPatrObra_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.IndSubstPatrObra_Est) Then
                        where = _clause.JoinConditions(ColumnNames.IndSubstPatrObra_Est)
                    Else
                        where = New JoinCondition(ColumnNames.IndSubstPatrObra_Est, Parameters.IndSubstPatrObra_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for NumProcAprendiz_Est. If AddJoinCondition was called earlier with
            ''' no FromJoinClause and this column's parameter, that condition is returned here
            ''' instead of a new one.
            ''' </summary>
            Public ReadOnly Property NumProcAprendiz_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProcAprendiz_Est) Then
                        where = _clause.JoinConditions(ColumnNames.NumProcAprendiz_Est)
                    Else
                        where = New JoinCondition(ColumnNames.NumProcAprendiz_Est, Parameters.NumProcAprendiz_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for the Int column NumProcPCD_Est.
            ''' </summary>
            Public ReadOnly Property NumProcPCD_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProcPCD_Est) Then
                        where = _clause.JoinConditions(ColumnNames.NumProcPCD_Est)
                    Else
                        where = New JoinCondition(ColumnNames.NumProcPCD_Est, Parameters.NumProcPCD_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for DataInicio_Est, with its DateTime parameter.
            ''' </summary>
            Public ReadOnly Property DataInicio_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_Est) Then
                        where = _clause.JoinConditions(ColumnNames.DataInicio_Est)
                    Else
                        where = New JoinCondition(ColumnNames.DataInicio_Est, Parameters.DataInicio_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for DataTermino_Est, with its DateTime parameter.
            ''' </summary>
            Public ReadOnly Property DataTermino_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_Est) Then
                        where = _clause.JoinConditions(ColumnNames.DataTermino_Est)
                    Else
                        where = New JoinCondition(ColumnNames.DataTermino_Est, Parameters.DataTermino_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for the required DateTime column DataAlt_Est.
            ''' </summary>
            Public ReadOnly Property DataAlt_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Est) Then
                        where = _clause.JoinConditions(ColumnNames.DataAlt_Est)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_Est, Parameters.DataAlt_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for UsrAlt_Est, a VarChar column with size 8.
            ''' </summary>
            Public ReadOnly Property UsrAlt_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Est) Then
                        where = _clause.JoinConditions(ColumnNames.UsrAlt_Est)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_Est, Parameters.UsrAlt_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create for the Bit column EnviaFAPeSocial_Est.
            ''' </summary>
            Public ReadOnly Property EnviaFAPeSocial_Est() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.EnviaFAPeSocial_Est) Then
                        where = _clause.JoinConditions(ColumnNames.EnviaFAPeSocial_Est)
                    Else
                        where = New JoinCondition(ColumnNames.EnviaFAPeSocial_Est, Parameters.EnviaFAPeSocial_Est, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Estabelecimento")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The shared JoinParameter. This class holds no conditions of its own.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' The JoinClause only wraps the JoinParameter; conditions and result columns are kept
        ''' there.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Backing field for TearOff; stays Nothing until the first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Gives the tear-off the wrapped JoinParameter rather than Me. Conditions it creates
        ''' therefore land on the stored join, not on this wrapper.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name unchanged to the JoinParameter. No check against ColumnNames is
        ''' made here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' This method itself touches neither JoinConditions nor the cached _J fields.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions on the JoinParameter and the cached fields of this
        ''' JoinClause. Another JoinClause that already cached a condition in its own fields
        ''' still holds it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            ' The cached fields are cleared after the dictionary, so none of them still points to
            ' a condition the JoinParameter no longer holds.
            _Num_Est_J = Nothing
            _CodEmp_Est_J = Nothing
            _CodObr_Est_J = Nothing
            _CodAtvEco_Est_J = Nothing
            _AliqGilRat_Est_J = Nothing
            _NumProcRat_Est_J = Nothing
            _Fap_Est_J = Nothing
            _NumProcFap_Est_J = Nothing
            _TipoCaepf_Est_J = Nothing
            _IndSubstPatrObra_Est_J = Nothing
            _NumProcAprendiz_Est_J = Nothing
            _NumProcPCD_Est_J = Nothing
            _DataInicio_Est_J = Nothing
            _DataTermino_Est_J = Nothing
            _DataAlt_Est_J = Nothing
            _UsrAlt_Est_J = Nothing
            _EnviaFAPeSocial_Est_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim join As JoinCondition
            Dim left As String

            If FromJoinClause Is Nothing Then
                ' Removing "@" turns the parameter name back into the column name. This relies on
                ' Parameters naming each parameter "@" followed by its column.
                left = ColumnParameter.Name.Replace("@", "")
            Else
                ' Reads the other wrapper's private _joinparameter, which one JoinClause may do
                ' for another instance of the same class.
                left = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(left) Then
                join = _joinparameter.JoinConditions(left)
            Else
                ' Unlike the tear-off properties, no table name is passed here; the last argument
                ' is Nothing.
                join = New JoinCondition(left, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)

                _joinparameter.AddJoinCondition(join)
            End If

            Return join

        End Function

        ''' <summary>
        ''' Per-wrapper caches of the conditions returned by TearOff, filled on first read of
        ''' each property.
        ''' </summary>
        Private _Num_Est_J As JoinCondition = Nothing
        Private _CodEmp_Est_J As JoinCondition = Nothing
        Private _CodObr_Est_J As JoinCondition = Nothing
        Private _CodAtvEco_Est_J As JoinCondition = Nothing
        Private _AliqGilRat_Est_J As JoinCondition = Nothing
        Private _NumProcRat_Est_J As JoinCondition = Nothing
        Private _Fap_Est_J As JoinCondition = Nothing
        Private _NumProcFap_Est_J As JoinCondition = Nothing
        Private _TipoCaepf_Est_J As JoinCondition = Nothing
        Private _IndSubstPatrObra_Est_J As JoinCondition = Nothing
        Private _NumProcAprendiz_Est_J As JoinCondition = Nothing
        Private _NumProcPCD_Est_J As JoinCondition = Nothing
        Private _DataInicio_Est_J As JoinCondition = Nothing
        Private _DataTermino_Est_J As JoinCondition = Nothing
        Private _DataAlt_Est_J As JoinCondition = Nothing
        Private _UsrAlt_Est_J As JoinCondition = Nothing
        Private _EnviaFAPeSocial_Est_J As JoinCondition = Nothing
        ''' <summary>
        ''' Set only by the constructor. TearOff, AddResultColumn, ClearResultColumn,
        ''' ClearJoinConditions and AddJoinCondition all work on it.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' The first read fills _Num_Est_J from TearOff, and later reads on this wrapper skip the
        ''' dictionary lookup. A wrapper from a new Joins lookup starts with empty caches but still
        ''' finds the same condition through TearOff.
        ''' </summary>
        Public ReadOnly Property Num_Est As JoinCondition
            Get
                If _Num_Est_J Is Nothing Then
                    _Num_Est_J = TearOff.Num_Est
                End If
                Return _Num_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached CodEmp_Est join condition. The cached path and the TearOff path yield the same
        ''' object here, because TearOff itself reuses the stored condition.
        ''' </summary>
        Public ReadOnly Property CodEmp_Est As JoinCondition
            Get
                If _CodEmp_Est_J Is Nothing Then
                    _CodEmp_Est_J = TearOff.CodEmp_Est
                End If
                Return _CodEmp_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached CodObr_Est join condition. Within this class, only ClearJoinConditions resets it.
        ''' </summary>
        Public ReadOnly Property CodObr_Est As JoinCondition
            Get
                If _CodObr_Est_J Is Nothing Then
                    _CodObr_Est_J = TearOff.CodObr_Est
                End If
                Return _CodObr_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached CodAtvEco_Est join condition on this wrapper.
        ''' </summary>
        Public ReadOnly Property CodAtvEco_Est As JoinCondition
            Get
                If _CodAtvEco_Est_J Is Nothing Then
                    _CodAtvEco_Est_J = TearOff.CodAtvEco_Est
                End If
                Return _CodAtvEco_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached AliqGilRat_Est join condition on this wrapper.
        ''' </summary>
        Public ReadOnly Property AliqGilRat_Est As JoinCondition
            Get
                If _AliqGilRat_Est_J Is Nothing Then
                    _AliqGilRat_Est_J = TearOff.AliqGilRat_Est
                End If
                Return _AliqGilRat_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProcRat_Est join condition. Its operand is whatever the stored condition was
        ''' created or later set with.
        ''' </summary>
        Public ReadOnly Property NumProcRat_Est As JoinCondition
            Get
                If _NumProcRat_Est_J Is Nothing Then
                    _NumProcRat_Est_J = TearOff.NumProcRat_Est
                End If
                Return _NumProcRat_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Fap_Est join condition on this wrapper.
        ''' </summary>
        Public ReadOnly Property Fap_Est As JoinCondition
            Get
                If _Fap_Est_J Is Nothing Then
                    _Fap_Est_J = TearOff.Fap_Est
                End If
                Return _Fap_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProcFap_Est join condition on this wrapper.
        ''' </summary>
        Public ReadOnly Property NumProcFap_Est As JoinCondition
            Get
                If _NumProcFap_Est_J Is Nothing Then
                    _NumProcFap_Est_J = TearOff.NumProcFap_Est
                End If
                Return _NumProcFap_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached TipoCaepf_Est join condition on this wrapper.
        ''' </summary>
        Public ReadOnly Property TipoCaepf_Est As JoinCondition
            Get
                If _TipoCaepf_Est_J Is Nothing Then
                    _TipoCaepf_Est_J = TearOff.TipoCaepf_Est
                End If
                Return _TipoCaepf_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached IndSubstPatrObra_Est join condition on this wrapper.
        ''' </summary>
        Public ReadOnly Property IndSubstPatrObra_Est As JoinCondition
            Get
                If _IndSubstPatrObra_Est_J Is Nothing Then
                    _IndSubstPatrObra_Est_J = TearOff.IndSubstPatrObra_Est
                End If
                Return _IndSubstPatrObra_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProcAprendiz_Est join condition on this wrapper.
        ''' </summary>
        Public ReadOnly Property NumProcAprendiz_Est As JoinCondition
            Get
                If _NumProcAprendiz_Est_J Is Nothing Then
                    _NumProcAprendiz_Est_J = TearOff.NumProcAprendiz_Est
                End If
                Return _NumProcAprendiz_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProcPCD_Est join condition on this wrapper.
        ''' </summary>
        Public ReadOnly Property NumProcPCD_Est As JoinCondition
            Get
                If _NumProcPCD_Est_J Is Nothing Then
                    _NumProcPCD_Est_J = TearOff.NumProcPCD_Est
                End If
                Return _NumProcPCD_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached DataInicio_Est join condition on this wrapper.
        ''' </summary>
        Public ReadOnly Property DataInicio_Est As JoinCondition
            Get
                If _DataInicio_Est_J Is Nothing Then
                    _DataInicio_Est_J = TearOff.DataInicio_Est
                End If
                Return _DataInicio_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached DataTermino_Est join condition on this wrapper.
        ''' </summary>
        Public ReadOnly Property DataTermino_Est As JoinCondition
            Get
                If _DataTermino_Est_J Is Nothing Then
                    _DataTermino_Est_J = TearOff.DataTermino_Est
                End If
                Return _DataTermino_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached DataAlt_Est join condition on this wrapper.
        ''' </summary>
        Public ReadOnly Property DataAlt_Est As JoinCondition
            Get
                If _DataAlt_Est_J Is Nothing Then
                    _DataAlt_Est_J = TearOff.DataAlt_Est
                End If
                Return _DataAlt_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached UsrAlt_Est join condition on this wrapper.
        ''' </summary>
        Public ReadOnly Property UsrAlt_Est As JoinCondition
            Get
                If _UsrAlt_Est_J Is Nothing Then
                    _UsrAlt_Est_J = TearOff.UsrAlt_Est
                End If
                Return _UsrAlt_Est_J
            End Get
        End Property

        ''' <summary>
        ''' Cached EnviaFAPeSocial_Est join condition, the last of the seventeen per-column join
        ''' properties.
        ''' </summary>
        Public ReadOnly Property EnviaFAPeSocial_Est As JoinCondition
            Get
                If _EnviaFAPeSocial_Est_J Is Nothing Then
                    _EnviaFAPeSocial_Est_J = TearOff.EnviaFAPeSocial_Est
                End If
                Return _EnviaFAPeSocial_Est_J
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' The list of joins the Joins property hands to the query. Storage comes from
    ''' ListJoinsParameter, and this class changes only how an alias is looked up.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each lookup wraps the stored JoinParameter in a new JoinClause, so the conditions
        ''' cached on a JoinClause do not survive between lookups. The conditions themselves do
        ''' survive, because the JoinParameter keeps them by column name. An unknown alias
        ''' returns Nothing rather than raising an error.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first so that an unknown alias returns Nothing. Callers have
                ' to test the result before using it.
                If Me.Contains(JoinedAlias) Then
                    ' MyBase.Item is called because Me.Item would call this shadowing property
                    ' again.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds one Field slot per column. Each slot is passed to GetField together with the
    ''' column name on every typed read and write.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' One slot per column, named after the column and listed in the same order as ColumnNames.
        ''' </summary>
        Private _Num_Est As Field
        Private _CodEmp_Est As Field
        Private _CodObr_Est As Field
        Private _CodAtvEco_Est As Field
        Private _AliqGilRat_Est As Field
        Private _NumProcRat_Est As Field
        Private _Fap_Est As Field
        Private _NumProcFap_Est As Field
        Private _TipoCaepf_Est As Field
        Private _IndSubstPatrObra_Est As Field
        Private _NumProcAprendiz_Est As Field
        Private _NumProcPCD_Est As Field
        Private _DataInicio_Est As Field
        Private _DataTermino_Est As Field
        Private _DataAlt_Est As Field
        Private _UsrAlt_Est As Field
        Private _EnviaFAPeSocial_Est As Field


        ''' <summary>
        ''' Plain get and set with no logic. The entity reads this slot and passes it to GetField
        ''' with the column name.
        ''' </summary>
        Public Property Num_Est() As Field
            Get
                Return _Num_Est
            End Get
            Set
                _Num_Est = Value
            End Set
        End Property

        Public Property CodEmp_Est() As Field
            Get
                Return _CodEmp_Est
            End Get
            Set
                _CodEmp_Est = Value
            End Set
        End Property

        Public Property CodObr_Est() As Field
            Get
                Return _CodObr_Est
            End Get
            Set
                _CodObr_Est = Value
            End Set
        End Property

        Public Property CodAtvEco_Est() As Field
            Get
                Return _CodAtvEco_Est
            End Get
            Set
                _CodAtvEco_Est = Value
            End Set
        End Property

        Public Property AliqGilRat_Est() As Field
            Get
                Return _AliqGilRat_Est
            End Get
            Set
                _AliqGilRat_Est = Value
            End Set
        End Property

        Public Property NumProcRat_Est() As Field
            Get
                Return _NumProcRat_Est
            End Get
            Set
                _NumProcRat_Est = Value
            End Set
        End Property

        Public Property Fap_Est() As Field
            Get
                Return _Fap_Est
            End Get
            Set
                _Fap_Est = Value
            End Set
        End Property

        Public Property NumProcFap_Est() As Field
            Get
                Return _NumProcFap_Est
            End Get
            Set
                _NumProcFap_Est = Value
            End Set
        End Property

        Public Property TipoCaepf_Est() As Field
            Get
                Return _TipoCaepf_Est
            End Get
            Set
                _TipoCaepf_Est = Value
            End Set
        End Property

        Public Property IndSubstPatrObra_Est() As Field
            Get
                Return _IndSubstPatrObra_Est
            End Get
            Set
                _IndSubstPatrObra_Est = Value
            End Set
        End Property

        Public Property NumProcAprendiz_Est() As Field
            Get
                Return _NumProcAprendiz_Est
            End Get
            Set
                _NumProcAprendiz_Est = Value
            End Set
        End Property

        Public Property NumProcPCD_Est() As Field
            Get
                Return _NumProcPCD_Est
            End Get
            Set
                _NumProcPCD_Est = Value
            End Set
        End Property

        Public Property DataInicio_Est() As Field
            Get
                Return _DataInicio_Est
            End Get
            Set
                _DataInicio_Est = Value
            End Set
        End Property

        Public Property DataTermino_Est() As Field
            Get
                Return _DataTermino_Est
            End Get
            Set
                _DataTermino_Est = Value
            End Set
        End Property

        Public Property DataAlt_Est() As Field
            Get
                Return _DataAlt_Est
            End Get
            Set
                _DataAlt_Est = Value
            End Set
        End Property

        Public Property UsrAlt_Est() As Field
            Get
                Return _UsrAlt_Est
            End Get
            Set
                _UsrAlt_Est = Value
            End Set
        End Property

        Public Property EnviaFAPeSocial_Est() As Field
            Get
                Return _EnviaFAPeSocial_Est
            End Get
            Set
                _EnviaFAPeSocial_Est = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One MyFields per entity, created with it. Every typed property below reads its slot from
    ''' here.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' QuerySource names the table in every statement this class builds.
    ''' </summary>
    Sub New()
        MyBase.QuerySource = "Estabelecimento"
    End Sub

    ''' <summary>
    ''' Overridden only to call the base AddNew. The overload that takes an EstabelecimentoInfo
    ''' builds validation and copying on top of this same base call.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns whatever LoadFromSql returns. The table name comes from QuerySource, so a derived
    ''' class that changes QuerySource loads that table instead.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing


        ' No parameters are passed, so every row of the table is loaded.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose key equals Num_Est. With Num_Est = 7, the dictionary maps the Num_Est
    ''' parameter to 7, the declaration text comes first, and then SELECT * FROM [Estabelecimento]
    ''' WHERE followed by the key condition from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_Est As Short) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim WHERE As String = ""
        ' The key value has to be in the dictionary before the declaration text is built, because
        ' CriaDeclaracaoParametros receives this same dictionary.
        parameters.Add(_Estabelecimento.Parameters.Num_Est, Num_Est)

        ' The declaration text built from the parameter list goes first, ahead of the SELECT.
        Dim SQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' WHERE is still empty here, so this concatenation adds nothing after " WHERE ". The
        ' key condition is read on the next line and appended once at the return.
        SQL &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & WHERE
        WHERE = MyBase.GetWherePrimaryKey()
        ' Returns LoadFromSql's Boolean unchanged.
        Return MyBase.LoadFromSql(SQL & WHERE, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Reads and writes the key through the Num_Est slot and the column name. As the identity
    ''' column, Num_Est is left out of the INSERT column list whatever value is set here.
    ''' </summary>
    Public Overridable Property Num_Est() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Num_Est, "Num_Est"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.Num_Est, "Num_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' SmallInt column exposed as Short. GetInfoData reads it and AddNew copies it without a null
    ''' check, so both rely on what GetShort returns for a null.
    ''' </summary>
    Public Overridable Property CodEmp_Est() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_Est, "CodEmp_Est"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.CodEmp_Est, "CodEmp_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column whose parameter is VarChar with size 5. This setter does not check the value
    ''' against that size.
    ''' </summary>
    Public Overridable Property CodObr_Est() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodObr_Est, "CodObr_Est"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.CodObr_Est, "CodObr_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column whose parameter is VarChar with size 8.
    ''' </summary>
    Public Overridable Property CodAtvEco_Est() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodAtvEco_Est, "CodAtvEco_Est"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.CodAtvEco_Est, "CodAtvEco_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column whose parameter is adDouble. AddNew sets it only when the info's column is not
    ''' null.
    ''' </summary>
    Public Overridable Property AliqGilRat_Est() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.AliqGilRat_Est, "AliqGilRat_Est"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.AliqGilRat_Est, "AliqGilRat_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int column exposed as Integer.
    ''' </summary>
    Public Overridable Property NumProcRat_Est() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProcRat_Est, "NumProcRat_Est"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumProcRat_Est, "NumProcRat_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column; like AliqGilRat_Est, it uses an adDouble parameter.
    ''' </summary>
    Public Overridable Property Fap_Est() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Fap_Est, "Fap_Est"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Fap_Est, "Fap_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int column exposed as Integer.
    ''' </summary>
    Public Overridable Property NumProcFap_Est() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProcFap_Est, "NumProcFap_Est"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumProcFap_Est, "NumProcFap_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt column exposed as Byte, so it cannot hold a value above 255.
    ''' </summary>
    Public Overridable Property TipoCaepf_Est() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoCaepf_Est, "TipoCaepf_Est"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.TipoCaepf_Est, "TipoCaepf_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt column exposed as Byte, with a range of 0 to 255.
    ''' </summary>
    Public Overridable Property IndSubstPatrObra_Est() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndSubstPatrObra_Est, "IndSubstPatrObra_Est"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.IndSubstPatrObra_Est, "IndSubstPatrObra_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int column exposed as Integer.
    ''' </summary>
    Public Overridable Property NumProcAprendiz_Est() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProcAprendiz_Est, "NumProcAprendiz_Est"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumProcAprendiz_Est, "NumProcAprendiz_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int column exposed as Integer.
    ''' </summary>
    Public Overridable Property NumProcPCD_Est() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProcPCD_Est, "NumProcPCD_Est"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumProcPCD_Est, "NumProcPCD_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. GetInfoData copies it only when it is not null.
    ''' </summary>
    Public Overridable Property DataInicio_Est() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_Est, "DataInicio_Est"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_Est, "DataInicio_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. AddNew writes NULL to it when the info's value is null.
    ''' </summary>
    Public Overridable Property DataTermino_Est() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_Est, "DataTermino_Est"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_Est, "DataTermino_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required DateTime column. ValidaDadosNotNull rejects an info whose DataAlt_Est still holds
    ''' the default date, and AddNew and GetInfoData copy it without a null check.
    ''' </summary>
    Public Overridable Property DataAlt_Est() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Est, "DataAlt_Est"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Est, "DataAlt_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required text column with VarChar size 8. Validation rejects only Nothing.
    ''' </summary>
    Public Overridable Property UsrAlt_Est() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Est, "UsrAlt_Est"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_Est, "UsrAlt_Est"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Bit column exposed as Boolean.
    ''' </summary>
    Public Overridable Property EnviaFAPeSocial_Est() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.EnviaFAPeSocial_Est, "EnviaFAPeSocial_Est"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.EnviaFAPeSocial_Est, "EnviaFAPeSocial_Est"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The string accessors map an empty string to NULL in both directions: a null column reads
    ''' as "", and assigning "" stores NULL. Because VB string comparison with = treats Nothing
    ''' as "", assigning Nothing also stores NULL.
    ''' </summary>
    Public Overridable Property s_Num_Est() As String
        Get
            ' The null test uses ColumnNames.Num_Est while the setter passes the literal
            ' "Num_Est"; both are the same string.
            If MyBase.IsColumnNull(ColumnNames.Num_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_Est, "Num_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_Est")
            Else
                Me.Num_Est = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of CodEmp_Est. Writing "12" converts through SetShortAsString and then assigns
    ''' through the typed property, so the value uses the same slot as a direct assignment.
    ''' </summary>
    Public Overridable Property s_CodEmp_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodEmp_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_Est, "CodEmp_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodEmp_Est")
            Else
                Me.CodEmp_Est = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns this means an empty string cannot be stored through the s_ property; it
    ''' always becomes NULL.
    ''' </summary>
    Public Overridable Property s_CodObr_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodObr_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodObr_Est, "CodObr_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodObr_Est")
            Else
                Me.CodObr_Est = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of CodAtvEco_Est. As with s_CodObr_Est, assigning "" stores NULL instead of an
    ''' empty string.
    ''' </summary>
    Public Overridable Property s_CodAtvEco_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodAtvEco_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodAtvEco_Est, "CodAtvEco_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodAtvEco_Est")
            Else
                Me.CodAtvEco_Est = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of AliqGilRat_Est. A null reads as "", so a caller cannot tell it from a cleared
    ''' value. Conversion in both directions goes through the base DoubleAsString helpers.
    ''' </summary>
    Public Overridable Property s_AliqGilRat_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AliqGilRat_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.AliqGilRat_Est, "AliqGilRat_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("AliqGilRat_Est")
            Else
                Me.AliqGilRat_Est = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of NumProcRat_Est. SetIntegerAsString converts a non-empty string before the typed
    ''' setter runs, so a conversion failure surfaces there.
    ''' </summary>
    Public Overridable Property s_NumProcRat_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProcRat_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcRat_Est, "NumProcRat_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumProcRat_Est")
            Else
                Me.NumProcRat_Est = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of Fap_Est, converted through the DoubleAsString helpers.
    ''' </summary>
    Public Overridable Property s_Fap_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Fap_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Fap_Est, "Fap_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("Fap_Est")
            Else
                Me.Fap_Est = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of NumProcFap_Est, converted through the IntegerAsString helpers.
    ''' </summary>
    Public Overridable Property s_NumProcFap_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProcFap_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcFap_Est, "NumProcFap_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumProcFap_Est")
            Else
                Me.NumProcFap_Est = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of TipoCaepf_Est. After SetByteAsString converts the text, the value has to fit a
    ''' Byte.
    ''' </summary>
    Public Overridable Property s_TipoCaepf_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoCaepf_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCaepf_Est, "TipoCaepf_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoCaepf_Est")
            Else
                Me.TipoCaepf_Est = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of IndSubstPatrObra_Est, converted through the ByteAsString helpers.
    ''' </summary>
    Public Overridable Property s_IndSubstPatrObra_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IndSubstPatrObra_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IndSubstPatrObra_Est, "IndSubstPatrObra_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("IndSubstPatrObra_Est")
            Else
                Me.IndSubstPatrObra_Est = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of NumProcAprendiz_Est, converted through the IntegerAsString helpers.
    ''' </summary>
    Public Overridable Property s_NumProcAprendiz_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProcAprendiz_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcAprendiz_Est, "NumProcAprendiz_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumProcAprendiz_Est")
            Else
                Me.NumProcAprendiz_Est = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of NumProcPCD_Est, converted through the IntegerAsString helpers.
    ''' </summary>
    Public Overridable Property s_NumProcPCD_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProcPCD_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcPCD_Est, "NumProcPCD_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumProcPCD_Est")
            Else
                Me.NumProcPCD_Est = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of DataInicio_Est. The date text it reads and accepts is whatever
    ''' GetDateTimeAsString and SetDateTimeAsString use.
    ''' </summary>
    Public Overridable Property s_DataInicio_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataInicio_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_Est, "DataInicio_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataInicio_Est")
            Else
                Me.DataInicio_Est = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of DataTermino_Est, using the same DateTime helpers as s_DataInicio_Est.
    ''' </summary>
    Public Overridable Property s_DataTermino_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataTermino_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_Est, "DataTermino_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataTermino_Est")
            Else
                Me.DataTermino_Est = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of DataAlt_Est. Assigning "" here stores NULL in the required column.
    ''' </summary>
    Public Overridable Property s_DataAlt_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Est, "DataAlt_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_Est")
            Else
                Me.DataAlt_Est = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of UsrAlt_Est. Assigning "" stores NULL, while ValidaDadosNotNull, which checks an
    ''' info and not this property, accepts an empty UsrAlt_Est.
    ''' </summary>
    Public Overridable Property s_UsrAlt_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Est, "UsrAlt_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_Est")
            Else
                Me.UsrAlt_Est = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of EnviaFAPeSocial_Est, converted through the BooleanAsString helpers.
    ''' </summary>
    Public Overridable Property s_EnviaFAPeSocial_Est() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EnviaFAPeSocial_Est) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.EnviaFAPeSocial_Est, "EnviaFAPeSocial_Est"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull("EnviaFAPeSocial_Est")
            Else
                Me.EnviaFAPeSocial_Est = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Passes Me as the BusinessEntity, so conditions go into this entity's own Query.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' Created once per entity, so cached conditions persist across reads of Where.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property


    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Created once per entity, so cached aggregates persist across reads of Aggregate.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Builds the INSERT from the parameter list rather than from fixed text. The column list, the
    ''' VALUES markers and the bound parameters all come from CreateParameters in one pass.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        ' CommandClass is the creatable class behind the ADO Command interface used here.
        Dim cmd As Command = New CommandClass()
        Dim cmdText As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder
        ' The marker placed after SELECT. As "?", it becomes the seventeenth positional marker,
        ' after the sixteen in VALUES.
        Dim identity As String = "?"

        cmd.CommandType = CommandTypeEnum.adCmdText


        ' The parameters have to be appended before the loop, which reads their names to build the
        ' column list.
        CreateParameters(cmd)

        ' For the sixteen non-key parameters, this appends "[CodEmp_Est]," and so on to cmdText,
        ' and "?," to values, one pair per parameter.
        For Each parameter As Parameter In cmd.Parameters
            ' Num_Est is left out of the column list because it is the identity column and the
            ' database assigns it.
            If parameter.Name <> _Estabelecimento.Parameters.Num_Est.Name Then
                cmdText.Append("[")
                ' Column names are taken from the parameter names with "@" removed, so each
                ' parameter name must equal its column name.
                cmdText.Append(parameter.Name.Replace("@", ""))
                cmdText.Append("],")
                ' One marker for each column added to cmdText, so the number of columns and
                ' markers always match.
                values.Append("?,")
            End If

        Next

        Dim output As New Parameter
        ' Looked up by its name "@Num_Est" rather than by position.
        Dim p As Parameter = cmd.Parameters(_Estabelecimento.Parameters.Num_Est.Name)
        ' Output direction lets the identity produced by the insert come back in this
        ' parameter.
        p.Direction = ParameterDirectionEnum.adParamOutput

        ' The statement uses positional "?" markers. The sixteen markers in VALUES bind in
        ' order to the parameters that CreateParameters appends. The trailing "? =
        ' SCOPE_IDENTITY()" binds to Num_Est, which is appended last. The result reads INSERT
        ' INTO [Estabelecimento] ([CodEmp_Est],...,[EnviaFAPeSocial_Est]) VALUES (?,...,?)
        ' SELECT ? = SCOPE_IDENTITY(). The ToString(0, Length - 1) calls drop the trailing
        ' comma from each list.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, cmdText.ToString(0, cmdText.Length - 1), values.ToString(0, values.Length - 1), identity})

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter order as the insert; the statement text comes from the base
    ''' class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()


        cmd.CommandType = CommandTypeEnum.adCmdText
        ' GetSQLUpdate gets the collection after CreateParameters has filled it. Called earlier,
        ' it would receive an empty collection.
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is needed. The declaration text built from the command goes ahead
    ''' of the DELETE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmdText As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only Num_Est is appended, since GetPrimaryKeyFields names it as the sole key.
        cmd.Parameters.Append(_Estabelecimento.Parameters.Num_Est)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Appended with &= after the declaration text; plain assignment would drop the
        ' declarations.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The append order is part of the insert contract. The VALUES markers are matched to these
    ''' parameters by position. Num_Est must stay last so that it lines up with the final "?" of
    ''' the identity select.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' The non-key columns come first, in ColumnNames order minus Num_Est. GetInsertCommand's
        ' column list and VALUES markers follow this order.
        cmd.Parameters.Append(_Estabelecimento.Parameters.CodEmp_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.CodObr_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.CodAtvEco_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.AliqGilRat_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.NumProcRat_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.Fap_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.NumProcFap_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.TipoCaepf_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.IndSubstPatrObra_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.NumProcAprendiz_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.NumProcPCD_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.DataInicio_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.DataTermino_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.DataAlt_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.UsrAlt_Est)
        cmd.Parameters.Append(_Estabelecimento.Parameters.EnviaFAPeSocial_Est)
        ' Keep this last; GetInsertCommand binds it to the final marker of the identity
        ' select.
        cmd.Parameters.Append(_Estabelecimento.Parameters.Num_Est)

    End Sub

    ''' <summary>
    ''' Num_Est is both the only key and the identity. That is why the insert leaves it out and
    ''' the delete uses nothing else.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' A one-element array. The string has to match ColumnNames.Num_Est and the parameter name
        ' without "@".
        Return New String() {"Num_Est"}
    End Function


    Protected Overrides Function GetIdentityField() As String
        ' Same column as the key. GetInsertCommand does not call this; it leaves the column out by
        ' comparing parameter names.
        Return "Num_Est"
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so each
    ''' call costs Index moves. Index 3 rewinds and calls MoveNext three times, landing on the
    ''' fourth row. Zero or a negative Index goes to the first row. An Index at or beyond
    ''' RowCount steps RowCount - 1 times and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            ' An upper bound of RowCount - 2 gives RowCount - 1 steps. With RowCount 0, the range
            ' 0 To -2 is empty and the cursor stays rewound.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' An upper bound of Index - 1 gives exactly Index steps; Index 1 moves once, to the
            ' second row.
            For i As Integer = 0 To Index - 1

                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Backing field for Joins; stays Nothing until the first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created and handed to the query only once. Later reads return the same
    ''' instance, so joins added through it stay registered with the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Called only inside the Nothing test, and _joins is never reset, so the query
                ' receives this proxy once per entity.
                MyBase.Query.SetJoins(_joins)

            End If

            Return _joins
        End Get
    End Property

#Region "Apenas Dados não nulos"


    ''' <summary>
    ''' Single entry point for the checks run by AddNew, Insert and Alter.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEstabelecimentoInfo As EstabelecimentoInfo)
        ' The Try block with a bare Throw passes any exception on unchanged, including
        ' ExceptionValoresInvalidos from ValidaDadosNotNull. The other methods below use the same
        ' pattern.
        Try
            ValidaDadosNotNull(objEstabelecimentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_Est As Short)
    End Sub

    ''' <summary>
    ''' Collects every missing required field before failing, so one exception names all of
    ''' them, e.g. "DataAlt_Est,UsrAlt_Est," with a trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEstabelecimentoInfo As EstabelecimentoInfo)
        ' Starts empty. Each failing check appends its column name followed by a comma.
        Dim strInvalidFields As String = ""
        Try

            ' A time-only literal converts to midnight of the default date, which is what an
            ' unassigned Date holds. This catches a DataAlt_Est that was never set.
            If objEstabelecimentoInfo.DataAlt_Est = CDate("#12:00:00 AM#") Then
                strInvalidFields &= "DataAlt_Est,"
            End If
            ' Only Nothing fails here; an empty string passes.
            If objEstabelecimentoInfo.UsrAlt_Est Is Nothing Then
                strInvalidFields &= "UsrAlt_Est,"
            End If

            ' Any appended name makes the string non-empty, so a single exception reports all
            ' failures.
            If strInvalidFields <> "" Then
                ' The first argument is empty; the second carries the comma-separated column list.
                Throw New ExceptionValoresInvalidos("", strInvalidFields)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Copies an info object into the recordset. When rows are loaded, it first looks for the
    ''' same key and overwrites that row in place. A new row is added only if no match is found
    ''' or nothing is loaded. Validation runs before any row is touched, so a missing
    ''' DataAlt_Est or UsrAlt_Est leaves the recordset unchanged. Num_Est is never copied here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEstabelecimentoInfo As EstabelecimentoInfo)

        Try

            ValidaDados(objEstabelecimentoInfo)
            ' With RowCount 0 the lookup is skipped, so an empty recordset always gets a new row.
            If RowCount <> 0 Then
                ' The lookup moves the cursor and does not restore it. On a match, the assignments
                ' below overwrite that row.
                Me.FindByPrimaryKey(objEstabelecimentoInfo)
                ' EOF after the lookup means the key is not among the loaded rows.
                If Me.DefaultView.EOF Then
                    ' The new row becomes current, and the assignments below fill it.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' CodEmp_Est, DataAlt_Est and UsrAlt_Est are copied unconditionally. For every
            ' other column, a null in the info is carried over as a null rather than a default
            ' value.
            Me.CodEmp_Est = objEstabelecimentoInfo.CodEmp_Est
            ' The null test uses the info's own ColumnNames(), and SetColumnNull on this entity
            ' receives the same name string.
            If objEstabelecimentoInfo.IsColumnNull(objEstabelecimentoInfo.ColumnNames().CodObr_Est) Then
                Me.SetColumnNull(objEstabelecimentoInfo.ColumnNames().CodObr_Est)
            Else
                Me.CodObr_Est = objEstabelecimentoInfo.CodObr_Est
            End If
            If objEstabelecimentoInfo.IsColumnNull(objEstabelecimentoInfo.ColumnNames().CodAtvEco_Est) Then
                Me.SetColumnNull(objEstabelecimentoInfo.ColumnNames().CodAtvEco_Est)
            Else
                Me.CodAtvEco_Est = objEstabelecimentoInfo.CodAtvEco_Est
            End If
            If objEstabelecimentoInfo.IsColumnNull(objEstabelecimentoInfo.ColumnNames().AliqGilRat_Est) Then
                Me.SetColumnNull(objEstabelecimentoInfo.ColumnNames().AliqGilRat_Est)
            Else
                Me.AliqGilRat_Est = objEstabelecimentoInfo.AliqGilRat_Est
            End If
            If objEstabelecimentoInfo.IsColumnNull(objEstabelecimentoInfo.ColumnNames().NumProcRat_Est) Then
                Me.SetColumnNull(objEstabelecimentoInfo.ColumnNames().NumProcRat_Est)
            Else
                Me.NumProcRat_Est = objEstabelecimentoInfo.NumProcRat_Est
            End If
            If objEstabelecimentoInfo.IsColumnNull(objEstabelecimentoInfo.ColumnNames().Fap_Est) Then
                Me.SetColumnNull(objEstabelecimentoInfo.ColumnNames().Fap_Est)
            Else
                Me.Fap_Est = objEstabelecimentoInfo.Fap_Est
            End If
            If objEstabelecimentoInfo.IsColumnNull(objEstabelecimentoInfo.ColumnNames().NumProcFap_Est) Then
                Me.SetColumnNull(objEstabelecimentoInfo.ColumnNames().NumProcFap_Est)
            Else
                Me.NumProcFap_Est = objEstabelecimentoInfo.NumProcFap_Est
            End If
            If objEstabelecimentoInfo.IsColumnNull(objEstabelecimentoInfo.ColumnNames().TipoCaepf_Est) Then
                Me.SetColumnNull(objEstabelecimentoInfo.ColumnNames().TipoCaepf_Est)
            Else
                Me.TipoCaepf_Est = objEstabelecimentoInfo.TipoCaepf_Est
            End If
            If objEstabelecimentoInfo.IsColumnNull(objEstabelecimentoInfo.ColumnNames().IndSubstPatrObra_Est) Then
                Me.SetColumnNull(objEstabelecimentoInfo.ColumnNames().IndSubstPatrObra_Est)
            Else
                Me.IndSubstPatrObra_Est = objEstabelecimentoInfo.IndSubstPatrObra_Est
            End If
            If objEstabelecimentoInfo.IsColumnNull(objEstabelecimentoInfo.ColumnNames().NumProcAprendiz_Est) Then
                Me.SetColumnNull(objEstabelecimentoInfo.ColumnNames().NumProcAprendiz_Est)
            Else
                Me.NumProcAprendiz_Est = objEstabelecimentoInfo.NumProcAprendiz_Est
            End If
            If objEstabelecimentoInfo.IsColumnNull(objEstabelecimentoInfo.ColumnNames().NumProcPCD_Est) Then
                Me.SetColumnNull(objEstabelecimentoInfo.ColumnNames().NumProcPCD_Est)
            Else
                Me.NumProcPCD_Est = objEstabelecimentoInfo.NumProcPCD_Est
            End If
            If objEstabelecimentoInfo.IsColumnNull(objEstabelecimentoInfo.ColumnNames().DataInicio_Est) Then
                Me.SetColumnNull(objEstabelecimentoInfo.ColumnNames().DataInicio_Est)
            Else
                Me.DataInicio_Est = objEstabelecimentoInfo.DataInicio_Est
            End If
            If objEstabelecimentoInfo.IsColumnNull(objEstabelecimentoInfo.ColumnNames().DataTermino_Est) Then
                Me.SetColumnNull(objEstabelecimentoInfo.ColumnNames().DataTermino_Est)
            Else
                Me.DataTermino_Est = objEstabelecimentoInfo.DataTermino_Est
            End If
            ' These are the two fields ValidaDadosNotNull requires, so they are assigned
            ' without a null check.
            Me.DataAlt_Est = objEstabelecimentoInfo.DataAlt_Est
            Me.UsrAlt_Est = objEstabelecimentoInfo.UsrAlt_Est
            If objEstabelecimentoInfo.IsColumnNull(objEstabelecimentoInfo.ColumnNames().EnviaFAPeSocial_Est) Then
                Me.SetColumnNull(objEstabelecimentoInfo.ColumnNames().EnviaFAPeSocial_Est)
            Else
                Me.EnviaFAPeSocial_Est = objEstabelecimentoInfo.EnviaFAPeSocial_Est
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, inserts through the base class, and then returns the Num_Est the info holds
    ''' after that call, widened from Short to Integer.
    ''' </summary>
    Public Overloads Function Insert(ByVal objEstabelecimentoInfo As EstabelecimentoInfo) As Integer

        ' Validation runs here and not inside MyBase.Insert, so a missing DataAlt_Est or
        ' UsrAlt_Est fails before the base insert is called.
        Try

            ValidaDados(objEstabelecimentoInfo)
            MyBase.Insert(objEstabelecimentoInfo)
            Return objEstabelecimentoInfo.Num_Est


        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Overloads Sub Alter(ByVal objEstabelecimentoInfo As EstabelecimentoInfo)

        ' Same validation as Insert and AddNew, followed by the base Alter.
        Try

            ValidaDados(objEstabelecimentoInfo)
            MyBase.Alter(objEstabelecimentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the key is set on the info passed on; all other fields stay unset.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_Est As Short)

        Try
            ValidaDELETE(Num_Est)
            ' A fresh info is built so that the overload below can run its key lookup with only
            ' Num_Est set.
            Dim objEstabelecimentoInfo As EstabelecimentoInfo = New EstabelecimentoInfo()

            objEstabelecimentoInfo.Num_Est = Num_Est

            ' Calls the info overload, which deletes in the database and then removes the row from
            ' the loaded rows.
            Delete(objEstabelecimentoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row in the database and then removes the same key from the loaded recordset,
    ''' so the in-memory rows stay in step without a reload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objEstabelecimentoInfo As EstabelecimentoInfo)

        Dim infoEstabelecimento As New Estabelecimento

        Try
            ValidaDELETE(objEstabelecimentoInfo.Num_Est)
            ' The database delete runs first. If it throws, the loaded rows stay as they were.
            MyBase.Delete(objEstabelecimentoInfo)

            ' With nothing loaded there is no local row to remove.
            If Me.RowCount <> 0 Then
                ' Position and filter are saved because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts the caller back where it was.
                Me.ArmazenarPosicaoEFiltro()

                Dim infoLinhaAtual As New EstabelecimentoInfo

                ' A separate info holding only the key is used for the lookup, which leaves the
                ' caller's info untouched.
                infoLinhaAtual.Num_Est = objEstabelecimentoInfo.Num_Est

                Me.FindByPrimaryKey(infoLinhaAtual)

                ' EOF means the key is not among the loaded rows, and nothing local is removed.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' The local removal is accepted at once so it is not left as a pending
                    ' change on the recordset.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was found, on both outcomes of the EOF test.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds an info from the current row. Only a recordset with no current row, where BOF or
    ''' EOF is true, returns an info with no fields set.
    ''' </summary>
    Public Function GetInfoData() As EstabelecimentoInfo
        ' The info starts empty, so any field skipped below stays unset.
        Dim objEstabelecimentoInfo As EstabelecimentoInfo = New EstabelecimentoInfo
        ' Both tests are needed because a recordset can be at BOF without being at EOF, as after
        ' moving back past the first row.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            ' Num_Est, CodEmp_Est, DataAlt_Est and UsrAlt_Est are read without a null check.
            ' For the other columns, a null leaves the matching info field unset.
            objEstabelecimentoInfo.Num_Est = Num_Est
            ' CodEmp_Est is read without a null check, matching AddNew, which also copies it
            ' unconditionally.
            objEstabelecimentoInfo.CodEmp_Est = CodEmp_Est
            If Not IsColumnNull("CodObr_Est") Then
                objEstabelecimentoInfo.CodObr_Est = CodObr_Est
            End If
            If Not IsColumnNull("CodAtvEco_Est") Then
                objEstabelecimentoInfo.CodAtvEco_Est = CodAtvEco_Est
            End If
            If Not IsColumnNull("AliqGilRat_Est") Then
                objEstabelecimentoInfo.AliqGilRat_Est = AliqGilRat_Est
            End If
            If Not IsColumnNull("NumProcRat_Est") Then
                objEstabelecimentoInfo.NumProcRat_Est = NumProcRat_Est
            End If
            If Not IsColumnNull("Fap_Est") Then
                objEstabelecimentoInfo.Fap_Est = Fap_Est
            End If
            If Not IsColumnNull("NumProcFap_Est") Then
                objEstabelecimentoInfo.NumProcFap_Est = NumProcFap_Est
            End If
            If Not IsColumnNull("TipoCaepf_Est") Then
                objEstabelecimentoInfo.TipoCaepf_Est = TipoCaepf_Est
            End If
            If Not IsColumnNull("IndSubstPatrObra_Est") Then
                objEstabelecimentoInfo.IndSubstPatrObra_Est = IndSubstPatrObra_Est
            End If
            If Not IsColumnNull("NumProcAprendiz_Est") Then
                objEstabelecimentoInfo.NumProcAprendiz_Est = NumProcAprendiz_Est
            End If
            If Not IsColumnNull("NumProcPCD_Est") Then
                objEstabelecimentoInfo.NumProcPCD_Est = NumProcPCD_Est
            End If
            If Not IsColumnNull("DataInicio_Est") Then
                objEstabelecimentoInfo.DataInicio_Est = DataInicio_Est
            End If
            If Not IsColumnNull("DataTermino_Est") Then
                objEstabelecimentoInfo.DataTermino_Est = DataTermino_Est
            End If
            ' Read without a null check, matching the columns ValidaDadosNotNull requires on the
            ' way in.
            objEstabelecimentoInfo.DataAlt_Est = DataAlt_Est
            objEstabelecimentoInfo.UsrAlt_Est = UsrAlt_Est
            If Not IsColumnNull("EnviaFAPeSocial_Est") Then
                objEstabelecimentoInfo.EnviaFAPeSocial_Est = EnviaFAPeSocial_Est
            End If
        End If

        Return objEstabelecimentoInfo
    End Function

    ''' <summary>
    ''' Each read calls CriaADODBAParameter again rather than returning a stored object. The
    ''' names are the column names prefixed with "@", and GetInsertCommand and
    ''' JoinClause.AddJoinCondition strip that prefix to recover the column. The declared sizes
    ''' limit CodObr_Est to 5 characters and CodAtvEco_Est and UsrAlt_Est to 8.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' SmallInt, which the typed property exposes as Short. A size of 0 is passed for every
        ''' SqlDbType that is not VarChar.
        ''' </summary>
        Public Shared ReadOnly Property Num_Est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Est", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmp_Est() As Parameter
            Get
                ' SmallInt, like Num_Est; the typed property is a Short.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_Est", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodObr_Est() As Parameter
            Get
                ' Size 5 is the only place in this class that states CodObr_Est's length.
                Return UAUADODBUtil.CriaADODBAParameter("@CodObr_Est", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodAtvEco_Est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodAtvEco_Est", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property AliqGilRat_Est() As Parameter
            Get
                ' The two rate columns are described with an ADO DataTypeEnum value instead of
                ' SqlDbType.
                Return UAUADODBUtil.CriaADODBAParameter("@AliqGilRat_Est", DataTypeEnum.adDouble, 8, CShort(5))
            End Get
        End Property

        Public Shared ReadOnly Property NumProcRat_Est() As Parameter
            Get
                ' Int with size 0, matching the Integer typed property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProcRat_Est", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Fap_Est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Fap_Est", DataTypeEnum.adDouble, 8, CShort(5))
            End Get
        End Property

        Public Shared ReadOnly Property NumProcFap_Est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProcFap_Est", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoCaepf_Est() As Parameter
            Get
                ' TinyInt, matching the Byte typed property.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCaepf_Est", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IndSubstPatrObra_Est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IndSubstPatrObra_Est", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProcAprendiz_Est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProcAprendiz_Est", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProcPCD_Est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProcPCD_Est", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_Est() As Parameter
            Get
                ' DateTime, shared in form with the other two date columns and DataAlt_Est.
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_Est", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataTermino_Est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_Est", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_Est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Est", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_Est() As Parameter
            Get
                ' VarChar with size 8, the same declared size as CodAtvEco_Est.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Est", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property EnviaFAPeSocial_Est() As Parameter
            Get
                ' Bit, matching the Boolean typed property.
                Return UAUADODBUtil.CriaADODBAParameter("@EnviaFAPeSocial_Est", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    '''	Represents the column names available for this entity.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' These strings must match the database columns and the Parameters names without "@",
        ''' because join conditions and null checks look columns up by them.
        ''' </summary>
        Public Const Num_Est As String = "Num_Est"
        ''' <summary>
        ''' Used as the key for join conditions and null checks, and compared against parameter
        ''' names after "@" is removed.
        ''' </summary>
        Public Const CodEmp_Est As String = "CodEmp_Est"
        Public Const CodObr_Est As String = "CodObr_Est"
        Public Const CodAtvEco_Est As String = "CodAtvEco_Est"
        Public Const AliqGilRat_Est As String = "AliqGilRat_Est"
        Public Const NumProcRat_Est As String = "NumProcRat_Est"
        Public Const Fap_Est As String = "Fap_Est"
        Public Const NumProcFap_Est As String = "NumProcFap_Est"
        Public Const TipoCaepf_Est As String = "TipoCaepf_Est"
        Public Const IndSubstPatrObra_Est As String = "IndSubstPatrObra_Est"
        Public Const NumProcAprendiz_Est As String = "NumProcAprendiz_Est"
        Public Const NumProcPCD_Est As String = "NumProcPCD_Est"
        Public Const DataInicio_Est As String = "DataInicio_Est"
        Public Const DataTermino_Est As String = "DataTermino_Est"
        Public Const DataAlt_Est As String = "DataAlt_Est"
        Public Const UsrAlt_Est As String = "UsrAlt_Est"
        Public Const EnviaFAPeSocial_Est As String = "EnviaFAPeSocial_Est"

    End Class

    ''' <summary>
    ''' Exposes the same column names to COM callers, since ColumnNames and the other nested
    ''' classes are marked ComVisible(False).
    ''' </summary>
    <ComClass()>
    Public Class EstabelecimentoColumnNames

        ''' <summary>
        ''' Returns its own literal rather than ColumnNames.Num_Est, so the two lists have to be
        ''' kept in step by hand.
        ''' </summary>
        Public ReadOnly Property Num_Est() As String
            Get
                Return "Num_Est"
            End Get
        End Property

        ''' <summary>
        ''' Same string as ColumnNames.CodEmp_Est, written out again as a literal.
        ''' </summary>
        Public ReadOnly Property CodEmp_Est() As String
            Get
                Return "CodEmp_Est"
            End Get
        End Property

        Public ReadOnly Property CodObr_Est() As String
            Get
                Return "CodObr_Est"
            End Get
        End Property

        Public ReadOnly Property CodAtvEco_Est() As String
            Get
                Return "CodAtvEco_Est"
            End Get
        End Property

        Public ReadOnly Property AliqGilRat_Est() As String
            Get
                Return "AliqGilRat_Est"
            End Get
        End Property

        Public ReadOnly Property NumProcRat_Est() As String
            Get
                Return "NumProcRat_Est"
            End Get
        End Property

        Public ReadOnly Property Fap_Est() As String
            Get
                Return "Fap_Est"
            End Get
        End Property

        Public ReadOnly Property NumProcFap_Est() As String
            Get
                Return "NumProcFap_Est"
            End Get
        End Property

        Public ReadOnly Property TipoCaepf_Est() As String
            Get
                Return "TipoCaepf_Est"
            End Get
        End Property

        Public ReadOnly Property IndSubstPatrObra_Est() As String
            Get
                Return "IndSubstPatrObra_Est"
            End Get
        End Property

        Public ReadOnly Property NumProcAprendiz_Est() As String
            Get
                Return "NumProcAprendiz_Est"
            End Get
        End Property

        Public ReadOnly Property NumProcPCD_Est() As String
            Get
                Return "NumProcPCD_Est"
            End Get
        End Property

        Public ReadOnly Property DataInicio_Est() As String
            Get
                Return "DataInicio_Est"
            End Get
        End Property

        Public ReadOnly Property DataTermino_Est() As String
            Get
                Return "DataTermino_Est"
            End Get
        End Property

        Public ReadOnly Property DataAlt_Est() As String
            Get
                Return "DataAlt_Est"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Est() As String
            Get
                Return "UsrAlt_Est"
            End Get
        End Property

        Public ReadOnly Property EnviaFAPeSocial_Est() As String
            Get
                ' The last COM-visible name. Adding a column means adding a property here as well
                ' as a constant in ColumnNames.
                Return "EnviaFAPeSocial_Est"
            End Get
        End Property

    End Class
End Class
