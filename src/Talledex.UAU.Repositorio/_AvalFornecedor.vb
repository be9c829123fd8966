' Maps one table onto an ADO-backed entity. Typed properties read and write the columns of the
' current row, and string twins with an s_ prefix turn an empty string into a null. Whole rows
' move in and out through info objects via AddNew and GetInfoData. Queries are composed before a
' load by reading properties of the nested Where, Aggregate and Joins helpers, each of which
' registers conditions or parameters on the entity's shared Query object. The INSERT and the
' update command share one list of 25 column parameters appended in a fixed order by
' CreateParameters. The DELETE and LoadByPrimaryKey bind only the three key parameters.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Base entity for the AvalFornecedor table, keyed by CodPes_AvalFor, Emp_AvalFor and Num_AvalFor.
''' It builds its own INSERT and DELETE text and keeps the loaded rows in step with deletes.
''' </summary>
Public MustInherit Class _AvalFornecedor
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One set of cached Field references per entity, read by every typed property.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Filled on the first ColumnNamesCOM call and returned by every later call, so all COM callers
    ''' of one entity share a single AvalFornecedorColumnNames instance.
    ''' </summary>
    Private _columnNamesCOM As AvalFornecedorColumnNames

#Region "Where Clause"
    ''' <summary>
    ''' Builds the WHERE conditions for this entity. Each named property creates its condition on
    ''' first read and returns that same condition afterwards, so using one column twice through it
    ''' reuses a single condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity so this clause and its tear-off can both reach the entity's Query and
        ''' QuerySource. Apart from the cached references below, the clause holds no conditions
        ''' itself.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Num_AvalFor is one of the three columns GetPrimaryKeyFields names. The first read goes
        ''' through TearOff, which builds the condition with Operand.Equal and registers it; later
        ''' reads skip TearOff entirely and return the stored object.
        ''' </summary>
        Public ReadOnly Property Num_AvalFor() As WhereParameter 
            Get
                ' The condition is cached so it is registered with the query only once, whereas
                ' TearOff registers a new one on every read.
                If _Num_AvalFor_W Is Nothing Then
                    _Num_AvalFor_W = TearOff.Num_AvalFor
                End If
                Return _Num_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' CodPes_AvalFor is another key column. Its condition carries the Int parameter built by
        ''' Parameters.CodPes_AvalFor, the same Int type LoadByPrimaryKey passes for this column.
        ''' </summary>
        Public ReadOnly Property CodPes_AvalFor() As WhereParameter 
            Get
                If _CodPes_AvalFor_W Is Nothing Then
                    _CodPes_AvalFor_W = TearOff.CodPes_AvalFor
                End If
                Return _CodPes_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' DtFornec_AvalFor is a DateTime column. Because the condition is cached, reading this
        ''' property twice to express a range on the date still yields one condition object, not
        ''' two; two independent conditions on the column need two reads of
        ''' TearOff.DtFornec_AvalFor.
        ''' </summary>
        Public ReadOnly Property DtFornec_AvalFor() As WhereParameter 
            Get
                If _DtFornec_AvalFor_W Is Nothing Then
                    _DtFornec_AvalFor_W = TearOff.DtFornec_AvalFor
                End If
                Return _DtFornec_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' Doc_AvalFor conditions carry the VarChar parameter of size 50 declared in
        ''' Parameters.Doc_AvalFor; the clause adds no type or size of its own.
        ''' </summary>
        Public ReadOnly Property Doc_AvalFor() As WhereParameter 
            Get
                If _Doc_AvalFor_W Is Nothing Then
                    _Doc_AvalFor_W = TearOff.Doc_AvalFor
                End If
                Return _Doc_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' NotaQualidade_AvalFor is an Int column, unlike NotaAtend_AvalFor, which is TinyInt; the
        ''' cached condition simply takes whatever type its Parameters entry declares.
        ''' </summary>
        Public ReadOnly Property NotaQualidade_AvalFor() As WhereParameter 
            Get
                If _NotaQualidade_AvalFor_W Is Nothing Then
                    _NotaQualidade_AvalFor_W = TearOff.NotaQualidade_AvalFor
                End If
                Return _NotaQualidade_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' NotaPrazo_AvalFor shares the Int type of NotaQualidade_AvalFor, so conditions on these
        ''' two scores carry the same parameter type while NotaAtend_AvalFor differs.
        ''' </summary>
        Public ReadOnly Property NotaPrazo_AvalFor() As WhereParameter 
            Get
                If _NotaPrazo_AvalFor_W Is Nothing Then
                    _NotaPrazo_AvalFor_W = TearOff.NotaPrazo_AvalFor
                End If
                Return _NotaPrazo_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' NotaAtend_AvalFor conditions use the TinyInt parameter, matching the Byte typed property
        ''' of the same column.
        ''' </summary>
        Public ReadOnly Property NotaAtend_AvalFor() As WhereParameter 
            Get
                If _NotaAtend_AvalFor_W Is Nothing Then
                    _NotaAtend_AvalFor_W = TearOff.NotaAtend_AvalFor
                End If
                Return _NotaAtend_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property Obs_AvalFor() As WhereParameter 
            Get
                If _Obs_AvalFor_W Is Nothing Then
                    _Obs_AvalFor_W = TearOff.Obs_AvalFor
                End If
                Return _Obs_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property Resp_AvalFor() As WhereParameter 
            Get
                If _Resp_AvalFor_W Is Nothing Then
                    _Resp_AvalFor_W = TearOff.Resp_AvalFor
                End If
                Return _Resp_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' The name keeps the capital O of NOtaMedia_AvalFor. The property, its cache field and the
        ''' tear-off member all use that exact spelling, and the condition carries the adDouble
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property NOtaMedia_AvalFor() As WhereParameter 
            Get
                If _NOtaMedia_AvalFor_W Is Nothing Then
                    _NOtaMedia_AvalFor_W = TearOff.NOtaMedia_AvalFor
                End If
                Return _NOtaMedia_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_AvalFor() As WhereParameter 
            Get
                If _UsrCad_AvalFor_W Is Nothing Then
                    _UsrCad_AvalFor_W = TearOff.UsrCad_AvalFor
                End If
                Return _UsrCad_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property DtCad_AvalFor() As WhereParameter 
            Get
                If _DtCad_AvalFor_W Is Nothing Then
                    _DtCad_AvalFor_W = TearOff.DtCad_AvalFor
                End If
                Return _DtCad_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' UsrAltAvalFor and DtAltAvalFor, below, have no underscore before AvalFor. The clause
        ''' follows the column names exactly, so these two property names break the pattern of the
        ''' others.
        ''' </summary>
        Public ReadOnly Property UsrAltAvalFor() As WhereParameter 
            Get
                If _UsrAltAvalFor_W Is Nothing Then
                    _UsrAltAvalFor_W = TearOff.UsrAltAvalFor
                End If
                Return _UsrAltAvalFor_W
            End Get
        End Property

        Public ReadOnly Property DtAltAvalFor() As WhereParameter 
            Get
                If _DtAltAvalFor_W Is Nothing Then
                    _DtAltAvalFor_W = TearOff.DtAltAvalFor
                End If
                Return _DtAltAvalFor_W
            End Get
        End Property

        Public ReadOnly Property CodResp_AvalFor() As WhereParameter 
            Get
                If _CodResp_AvalFor_W Is Nothing Then
                    _CodResp_AvalFor_W = TearOff.CodResp_AvalFor
                End If
                Return _CodResp_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' Emp_AvalFor is the SmallInt key column. Equality conditions through this property,
        ''' Num_AvalFor and CodPes_AvalFor together filter on the full key that LoadByPrimaryKey
        ''' also uses.
        ''' </summary>
        Public ReadOnly Property Emp_AvalFor() As WhereParameter 
            Get
                If _Emp_AvalFor_W Is Nothing Then
                    _Emp_AvalFor_W = TearOff.Emp_AvalFor
                End If
                Return _Emp_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property Anexos_AvalFor() As WhereParameter 
            Get
                If _Anexos_AvalFor_W Is Nothing Then
                    _Anexos_AvalFor_W = TearOff.Anexos_AvalFor
                End If
                Return _Anexos_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property Origem_AvalFor() As WhereParameter 
            Get
                If _Origem_AvalFor_W Is Nothing Then
                    _Origem_AvalFor_W = TearOff.Origem_AvalFor
                End If
                Return _Origem_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' Entregue_AvalFor is a Bit column, so its condition pairs with a Bit parameter;
        ''' Parcela_AvalFor, next, is the only other Bit column.
        ''' </summary>
        Public ReadOnly Property Entregue_AvalFor() As WhereParameter 
            Get
                If _Entregue_AvalFor_W Is Nothing Then
                    _Entregue_AvalFor_W = TearOff.Entregue_AvalFor
                End If
                Return _Entregue_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property Parcela_AvalFor() As WhereParameter 
            Get
                If _Parcela_AvalFor_W Is Nothing Then
                    _Parcela_AvalFor_W = TearOff.Parcela_AvalFor
                End If
                Return _Parcela_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property CodObr_AvalFor() As WhereParameter 
            Get
                If _CodObr_AvalFor_W Is Nothing Then
                    _CodObr_AvalFor_W = TearOff.CodObr_AvalFor
                End If
                Return _CodObr_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property ProcCont_AvalFor() As WhereParameter 
            Get
                If _ProcCont_AvalFor_W Is Nothing Then
                    _ProcCont_AvalFor_W = TearOff.ProcCont_AvalFor
                End If
                Return _ProcCont_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property ParcMed_AvalFor() As WhereParameter 
            Get
                If _ParcMed_AvalFor_W Is Nothing Then
                    _ParcMed_AvalFor_W = TearOff.ParcMed_AvalFor
                End If
                Return _ParcMed_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property TipoAval_AvalFor() As WhereParameter 
            Get
                If _TipoAval_AvalFor_W Is Nothing Then
                    _TipoAval_AvalFor_W = TearOff.TipoAval_AvalFor
                End If
                Return _TipoAval_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' LocalOrigem_AvalFor is the last column in every full column list here. A new column
        ''' would need a property, a cache field and a line in WhereClauseReset in this class, plus
        ''' a matching member in the tear-off.
        ''' </summary>
        Public ReadOnly Property LocalOrigem_AvalFor() As WhereParameter 
            Get
                If _LocalOrigem_AvalFor_W Is Nothing Then
                    _LocalOrigem_AvalFor_W = TearOff.LocalOrigem_AvalFor
                End If
                Return _LocalOrigem_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' Each field caches one column's condition. Nothing means the column has not been read
        ''' through this clause since the clause was created or since WhereClauseReset last ran.
        ''' </summary>
        Private _Num_AvalFor_W As WhereParameter = Nothing
        Private _CodPes_AvalFor_W As WhereParameter = Nothing
        Private _DtFornec_AvalFor_W As WhereParameter = Nothing
        Private _Doc_AvalFor_W As WhereParameter = Nothing
        Private _NotaQualidade_AvalFor_W As WhereParameter = Nothing
        Private _NotaPrazo_AvalFor_W As WhereParameter = Nothing
        Private _NotaAtend_AvalFor_W As WhereParameter = Nothing
        Private _Obs_AvalFor_W As WhereParameter = Nothing
        Private _Resp_AvalFor_W As WhereParameter = Nothing
        Private _NOtaMedia_AvalFor_W As WhereParameter = Nothing
        Private _UsrCad_AvalFor_W As WhereParameter = Nothing
        Private _DtCad_AvalFor_W As WhereParameter = Nothing
        Private _UsrAltAvalFor_W As WhereParameter = Nothing
        Private _DtAltAvalFor_W As WhereParameter = Nothing
        Private _CodResp_AvalFor_W As WhereParameter = Nothing
        Private _Emp_AvalFor_W As WhereParameter = Nothing
        Private _Anexos_AvalFor_W As WhereParameter = Nothing
        Private _Origem_AvalFor_W As WhereParameter = Nothing
        Private _Entregue_AvalFor_W As WhereParameter = Nothing
        Private _Parcela_AvalFor_W As WhereParameter = Nothing
        Private _CodObr_AvalFor_W As WhereParameter = Nothing
        Private _ProcCont_AvalFor_W As WhereParameter = Nothing
        Private _ParcMed_AvalFor_W As WhereParameter = Nothing
        Private _TipoAval_AvalFor_W As WhereParameter = Nothing
        Private _LocalOrigem_AvalFor_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached conditions first, then the query's own list. Clearing only the fields
        ''' would leave the old conditions in the query. Flushing only the query would leave the
        ''' properties returning conditions the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' All 25 cache fields must appear in this list. A column added to the clause but left
            ' out here would keep returning a condition that FlushWhereParameters has just removed
            ' from the query.
            _Num_AvalFor_W = Nothing
            _CodPes_AvalFor_W = Nothing
            _DtFornec_AvalFor_W = Nothing
            _Doc_AvalFor_W = Nothing
            _NotaQualidade_AvalFor_W = Nothing
            _NotaPrazo_AvalFor_W = Nothing
            _NotaAtend_AvalFor_W = Nothing
            _Obs_AvalFor_W = Nothing
            _Resp_AvalFor_W = Nothing
            _NOtaMedia_AvalFor_W = Nothing
            _UsrCad_AvalFor_W = Nothing
            _DtCad_AvalFor_W = Nothing
            _UsrAltAvalFor_W = Nothing
            _DtAltAvalFor_W = Nothing
            _CodResp_AvalFor_W = Nothing
            _Emp_AvalFor_W = Nothing
            _Anexos_AvalFor_W = Nothing
            _Origem_AvalFor_W = Nothing
            _Entregue_AvalFor_W = Nothing
            _Parcela_AvalFor_W = Nothing
            _CodObr_AvalFor_W = Nothing
            _ProcCont_AvalFor_W = Nothing
            _ParcMed_AvalFor_W = Nothing
            _TipoAval_AvalFor_W = Nothing
            _LocalOrigem_AvalFor_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' Read by the nested tear-off as _clause._entity; a nested class may reach the private
        ''' fields of the class that contains it.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Nothing until TearOff is first read. From then on the named properties and any direct
        ''' TearOff reads share this one instance, and WhereClauseReset leaves it in place.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

#Region "WhereParameter TearOff's"

        ''' <summary>
        ''' Each property creates and registers a new condition on every read, starting with
        ''' Operand.Equal. Reading the same property twice therefore gives two conditions on one
        ''' column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning clause rather than the entity and goes through it to the query on
            ''' each read, so conditions always land on the query of the entity that created the
            ''' clause.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_AvalFor() As WhereParameter
                Get
                    ' Pairs the column name with its typed parameter, so the condition carries the
                    ' column's SQL type and size.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_AvalFor, Parameters.Num_AvalFor, WhereParameter.Operand.Equal)
                    ' Registered against QuerySource, the table name set in the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_AvalFor() As WhereParameter
                Get
                    ' Every tear-off property takes the same three steps as Num_AvalFor: build
                    ' from the ColumnNames and Parameters entries of one column, register against
                    ' QuerySource, and return. Pairing one column's name with another column's
                    ' parameter would give the condition the wrong SQL type.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_AvalFor, Parameters.CodPes_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtFornec_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtFornec_AvalFor, Parameters.DtFornec_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Doc_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Doc_AvalFor, Parameters.Doc_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NotaQualidade_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NotaQualidade_AvalFor, Parameters.NotaQualidade_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NotaPrazo_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NotaPrazo_AvalFor, Parameters.NotaPrazo_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NotaAtend_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NotaAtend_AvalFor, Parameters.NotaAtend_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_AvalFor, Parameters.Obs_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Resp_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Resp_AvalFor, Parameters.Resp_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NOtaMedia_AvalFor() As WhereParameter
                Get
                    ' The column name with its capital O comes from ColumnNames.NOtaMedia_AvalFor
                    ' and is paired with the adDouble parameter, the one Parameters entry not
                    ' declared by SqlDbType.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NOtaMedia_AvalFor, Parameters.NOtaMedia_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_AvalFor, Parameters.UsrCad_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCad_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCad_AvalFor, Parameters.DtCad_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAltAvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAltAvalFor, Parameters.UsrAltAvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAltAvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAltAvalFor, Parameters.DtAltAvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodResp_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodResp_AvalFor, Parameters.CodResp_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_AvalFor() As WhereParameter
                Get
                    ' Emp_AvalFor pairs with the SmallInt parameter, the same type that
                    ' LoadByPrimaryKey and GetDeleteCommand bind for this key column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_AvalFor, Parameters.Emp_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_AvalFor, Parameters.Anexos_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_AvalFor, Parameters.Origem_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Entregue_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Entregue_AvalFor, Parameters.Entregue_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Parcela_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Parcela_AvalFor, Parameters.Parcela_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodObr_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodObr_AvalFor, Parameters.CodObr_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProcCont_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ProcCont_AvalFor, Parameters.ProcCont_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParcMed_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ParcMed_AvalFor, Parameters.ParcMed_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAval_AvalFor() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAval_AvalFor, Parameters.TipoAval_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LocalOrigem_AvalFor() As WhereParameter
                Get
                    ' LocalOrigem_AvalFor is torn off with its TinyInt parameter, like
                    ' TipoAval_AvalFor and NotaAtend_AvalFor, the three TinyInt columns in
                    ' Parameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.LocalOrigem_AvalFor, Parameters.LocalOrigem_AvalFor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor and never changed, so all conditions from this tear-off
            ''' go to the same entity's query.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Created once per clause and kept, so all named properties share one tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Me is passed so the tear-off can reach this clause's private _entity.
                ' WhereClauseReset never clears _tearOff, so the same tear-off survives any number
                ' of resets.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same pattern as WhereClause for aggregate parameters: the named properties cache
    ''' their parameter, while TearOff adds a new parameter on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity whose Query receives every aggregate parameter made through this clause
        ''' or its tear-off.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Created on first use and kept. AggregateClauseReset leaves it in place and
                ' clears only the cached parameters.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Num_AvalFor, a key column, gets one cached aggregate parameter per clause. A second
        ''' aggregate over the same column has to come from TearOff.Num_AvalFor, which adds a new
        ''' parameter on each read.
        ''' </summary>
        Public ReadOnly Property Num_AvalFor() As AggregateParameter
            Get
                If _Num_AvalFor_W Is Nothing Then
                    _Num_AvalFor_W = TearOff.Num_AvalFor
                End If
                Return _Num_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property CodPes_AvalFor() As AggregateParameter
            Get
                If _CodPes_AvalFor_W Is Nothing Then
                    _CodPes_AvalFor_W = TearOff.CodPes_AvalFor
                End If
                Return _CodPes_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' DtFornec_AvalFor aggregates carry the DateTime parameter from Parameters; the clause
        ''' adds no type of its own.
        ''' </summary>
        Public ReadOnly Property DtFornec_AvalFor() As AggregateParameter
            Get
                If _DtFornec_AvalFor_W Is Nothing Then
                    _DtFornec_AvalFor_W = TearOff.DtFornec_AvalFor
                End If
                Return _DtFornec_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property Doc_AvalFor() As AggregateParameter
            Get
                If _Doc_AvalFor_W Is Nothing Then
                    _Doc_AvalFor_W = TearOff.Doc_AvalFor
                End If
                Return _Doc_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property NotaQualidade_AvalFor() As AggregateParameter
            Get
                If _NotaQualidade_AvalFor_W Is Nothing Then
                    _NotaQualidade_AvalFor_W = TearOff.NotaQualidade_AvalFor
                End If
                Return _NotaQualidade_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property NotaPrazo_AvalFor() As AggregateParameter
            Get
                If _NotaPrazo_AvalFor_W Is Nothing Then
                    _NotaPrazo_AvalFor_W = TearOff.NotaPrazo_AvalFor
                End If
                Return _NotaPrazo_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property NotaAtend_AvalFor() As AggregateParameter
            Get
                If _NotaAtend_AvalFor_W Is Nothing Then
                    _NotaAtend_AvalFor_W = TearOff.NotaAtend_AvalFor
                End If
                Return _NotaAtend_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property Obs_AvalFor() As AggregateParameter
            Get
                If _Obs_AvalFor_W Is Nothing Then
                    _Obs_AvalFor_W = TearOff.Obs_AvalFor
                End If
                Return _Obs_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property Resp_AvalFor() As AggregateParameter
            Get
                If _Resp_AvalFor_W Is Nothing Then
                    _Resp_AvalFor_W = TearOff.Resp_AvalFor
                End If
                Return _Resp_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' NOtaMedia_AvalFor is the Double column; its aggregate parameter carries the adDouble
        ''' parameter declared with the extra arguments 18 and 2.
        ''' </summary>
        Public ReadOnly Property NOtaMedia_AvalFor() As AggregateParameter
            Get
                If _NOtaMedia_AvalFor_W Is Nothing Then
                    _NOtaMedia_AvalFor_W = TearOff.NOtaMedia_AvalFor
                End If
                Return _NOtaMedia_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_AvalFor() As AggregateParameter
            Get
                If _UsrCad_AvalFor_W Is Nothing Then
                    _UsrCad_AvalFor_W = TearOff.UsrCad_AvalFor
                End If
                Return _UsrCad_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property DtCad_AvalFor() As AggregateParameter
            Get
                If _DtCad_AvalFor_W Is Nothing Then
                    _DtCad_AvalFor_W = TearOff.DtCad_AvalFor
                End If
                Return _DtCad_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property UsrAltAvalFor() As AggregateParameter
            Get
                If _UsrAltAvalFor_W Is Nothing Then
                    _UsrAltAvalFor_W = TearOff.UsrAltAvalFor
                End If
                Return _UsrAltAvalFor_W
            End Get
        End Property

        Public ReadOnly Property DtAltAvalFor() As AggregateParameter
            Get
                If _DtAltAvalFor_W Is Nothing Then
                    _DtAltAvalFor_W = TearOff.DtAltAvalFor
                End If
                Return _DtAltAvalFor_W
            End Get
        End Property

        Public ReadOnly Property CodResp_AvalFor() As AggregateParameter
            Get
                If _CodResp_AvalFor_W Is Nothing Then
                    _CodResp_AvalFor_W = TearOff.CodResp_AvalFor
                End If
                Return _CodResp_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' Emp_AvalFor aggregates carry the SmallInt parameter of this key column.
        ''' </summary>
        Public ReadOnly Property Emp_AvalFor() As AggregateParameter
            Get
                If _Emp_AvalFor_W Is Nothing Then
                    _Emp_AvalFor_W = TearOff.Emp_AvalFor
                End If
                Return _Emp_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property Anexos_AvalFor() As AggregateParameter
            Get
                If _Anexos_AvalFor_W Is Nothing Then
                    _Anexos_AvalFor_W = TearOff.Anexos_AvalFor
                End If
                Return _Anexos_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property Origem_AvalFor() As AggregateParameter
            Get
                If _Origem_AvalFor_W Is Nothing Then
                    _Origem_AvalFor_W = TearOff.Origem_AvalFor
                End If
                Return _Origem_AvalFor_W
            End Get
        End Property

        ''' <summary>
        ''' Entregue_AvalFor is a Bit column, and its aggregate parameter carries that Bit parameter
        ''' unchanged.
        ''' </summary>
        Public ReadOnly Property Entregue_AvalFor() As AggregateParameter
            Get
                If _Entregue_AvalFor_W Is Nothing Then
                    _Entregue_AvalFor_W = TearOff.Entregue_AvalFor
                End If
                Return _Entregue_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property Parcela_AvalFor() As AggregateParameter
            Get
                If _Parcela_AvalFor_W Is Nothing Then
                    _Parcela_AvalFor_W = TearOff.Parcela_AvalFor
                End If
                Return _Parcela_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property CodObr_AvalFor() As AggregateParameter
            Get
                If _CodObr_AvalFor_W Is Nothing Then
                    _CodObr_AvalFor_W = TearOff.CodObr_AvalFor
                End If
                Return _CodObr_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property ProcCont_AvalFor() As AggregateParameter
            Get
                If _ProcCont_AvalFor_W Is Nothing Then
                    _ProcCont_AvalFor_W = TearOff.ProcCont_AvalFor
                End If
                Return _ProcCont_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property ParcMed_AvalFor() As AggregateParameter
            Get
                If _ParcMed_AvalFor_W Is Nothing Then
                    _ParcMed_AvalFor_W = TearOff.ParcMed_AvalFor
                End If
                Return _ParcMed_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property TipoAval_AvalFor() As AggregateParameter
            Get
                If _TipoAval_AvalFor_W Is Nothing Then
                    _TipoAval_AvalFor_W = TearOff.TipoAval_AvalFor
                End If
                Return _TipoAval_AvalFor_W
            End Get
        End Property

        Public ReadOnly Property LocalOrigem_AvalFor() As AggregateParameter
            Get
                If _LocalOrigem_AvalFor_W Is Nothing Then
                    _LocalOrigem_AvalFor_W = TearOff.LocalOrigem_AvalFor
                End If
                Return _LocalOrigem_AvalFor_W
            End Get
        End Property


        ''' <summary>
        ''' Cache fields, one per column. They are separate from the same-named fields in
        ''' WhereClause, so resetting one clause leaves the other clause's cache as it was.
        ''' </summary>
        Private _Num_AvalFor_W As AggregateParameter = Nothing
        Private _CodPes_AvalFor_W As AggregateParameter = Nothing
        Private _DtFornec_AvalFor_W As AggregateParameter = Nothing
        Private _Doc_AvalFor_W As AggregateParameter = Nothing
        Private _NotaQualidade_AvalFor_W As AggregateParameter = Nothing
        Private _NotaPrazo_AvalFor_W As AggregateParameter = Nothing
        Private _NotaAtend_AvalFor_W As AggregateParameter = Nothing
        Private _Obs_AvalFor_W As AggregateParameter = Nothing
        Private _Resp_AvalFor_W As AggregateParameter = Nothing
        Private _NOtaMedia_AvalFor_W As AggregateParameter = Nothing
        Private _UsrCad_AvalFor_W As AggregateParameter = Nothing
        Private _DtCad_AvalFor_W As AggregateParameter = Nothing
        Private _UsrAltAvalFor_W As AggregateParameter = Nothing
        Private _DtAltAvalFor_W As AggregateParameter = Nothing
        Private _CodResp_AvalFor_W As AggregateParameter = Nothing
        Private _Emp_AvalFor_W As AggregateParameter = Nothing
        Private _Anexos_AvalFor_W As AggregateParameter = Nothing
        Private _Origem_AvalFor_W As AggregateParameter = Nothing
        Private _Entregue_AvalFor_W As AggregateParameter = Nothing
        Private _Parcela_AvalFor_W As AggregateParameter = Nothing
        Private _CodObr_AvalFor_W As AggregateParameter = Nothing
        Private _ProcCont_AvalFor_W As AggregateParameter = Nothing
        Private _ParcMed_AvalFor_W As AggregateParameter = Nothing
        Private _TipoAval_AvalFor_W As AggregateParameter = Nothing
        Private _LocalOrigem_AvalFor_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and then flushes the query's aggregate parameters, so the two stay in
        ''' step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' All 25 cache fields must be listed here. One left out would keep returning an aggregate
        ' parameter that the flush on the last line removes from the query.
        _Num_AvalFor_W = Nothing
        _CodPes_AvalFor_W = Nothing
        _DtFornec_AvalFor_W = Nothing
        _Doc_AvalFor_W = Nothing
        _NotaQualidade_AvalFor_W = Nothing
        _NotaPrazo_AvalFor_W = Nothing
        _NotaAtend_AvalFor_W = Nothing
        _Obs_AvalFor_W = Nothing
        _Resp_AvalFor_W = Nothing
        _NOtaMedia_AvalFor_W = Nothing
        _UsrCad_AvalFor_W = Nothing
        _DtCad_AvalFor_W = Nothing
        _UsrAltAvalFor_W = Nothing
        _DtAltAvalFor_W = Nothing
        _CodResp_AvalFor_W = Nothing
        _Emp_AvalFor_W = Nothing
        _Anexos_AvalFor_W = Nothing
        _Origem_AvalFor_W = Nothing
        _Entregue_AvalFor_W = Nothing
        _Parcela_AvalFor_W = Nothing
        _CodObr_AvalFor_W = Nothing
        _ProcCont_AvalFor_W = Nothing
        _ParcMed_AvalFor_W = Nothing
        _TipoAval_AvalFor_W = Nothing
        _LocalOrigem_AvalFor_W = Nothing
            ' Where conditions are not touched here. WhereClauseReset clears those separately, so
            ' both resets are needed to drop both kinds of parameter.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        ''' <summary>
        ''' Reached by the tear-off through _clause._entity, the same arrangement as in WhereClause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the owning clause so each read can reach the entity's Query through it.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
        Public ReadOnly Property Num_AvalFor() As AggregateParameter
            Get
                ' An aggregate parameter is built from only the column name and typed parameter,
                ' with no operand. AddAggregateParameter is also called without the QuerySource
                ' argument that where conditions pass.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_AvalFor, Parameters.Num_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodPes_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_AvalFor, Parameters.CodPes_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DtFornec_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtFornec_AvalFor, Parameters.DtFornec_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Doc_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Doc_AvalFor, Parameters.Doc_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NotaQualidade_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NotaQualidade_AvalFor, Parameters.NotaQualidade_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NotaPrazo_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NotaPrazo_AvalFor, Parameters.NotaPrazo_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NotaAtend_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NotaAtend_AvalFor, Parameters.NotaAtend_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Obs_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_AvalFor, Parameters.Obs_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Resp_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Resp_AvalFor, Parameters.Resp_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NOtaMedia_AvalFor() As AggregateParameter
            Get
                ' The NOtaMedia_AvalFor spelling, with its capital O, must match in both the
                ' ColumnNames constant and the Parameters member read on this line.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NOtaMedia_AvalFor, Parameters.NOtaMedia_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_AvalFor, Parameters.UsrCad_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DtCad_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCad_AvalFor, Parameters.DtCad_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAltAvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAltAvalFor, Parameters.UsrAltAvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DtAltAvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAltAvalFor, Parameters.DtAltAvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodResp_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodResp_AvalFor, Parameters.CodResp_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Emp_AvalFor() As AggregateParameter
            Get
                ' Emp_AvalFor aggregates use the SmallInt key parameter, as the where tear-off
                ' does for the same column.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_AvalFor, Parameters.Emp_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_AvalFor, Parameters.Anexos_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Origem_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_AvalFor, Parameters.Origem_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Entregue_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Entregue_AvalFor, Parameters.Entregue_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Parcela_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parcela_AvalFor, Parameters.Parcela_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodObr_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodObr_AvalFor, Parameters.CodObr_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ProcCont_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProcCont_AvalFor, Parameters.ProcCont_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ParcMed_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParcMed_AvalFor, Parameters.ParcMed_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoAval_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAval_AvalFor, Parameters.TipoAval_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property LocalOrigem_AvalFor() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LocalOrigem_AvalFor, Parameters.LocalOrigem_AvalFor)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            ''' <summary>
            ''' Set by the constructor and read on every property access, so all parameters from
            ''' this tear-off go to one entity's query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region	

    End Class
#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins. JoinsProxy returns a new JoinClause on each
    ''' lookup, so the cached fields below last only as long as that wrapper. The conditions
    ''' themselves stay in the JoinParameter and are found again by key.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
        ''' <summary>
        ''' Wraps exactly one JoinParameter. Conditions and result columns added through this
        ''' wrapper all land on that parameter and outlive the wrapper.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
        ''' <summary>
        ''' The tear-off receives the JoinParameter rather than this wrapper, so the conditions it
        ''' finds or creates do not depend on which wrapper asked for them.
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
        ''' The name is handed on unchanged to the JoinParameter as a result column taken from the
        ''' joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        ''' <summary>
        ''' Clears only the result columns from the joined table. Join conditions and the cached
        ''' references below stay as they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
		
        ''' <summary>
        ''' Clears the stored conditions and every cached reference together, so no property can
        ''' return a condition the JoinParameter no longer holds. Because it is Protected, only
        ''' JoinClause and classes derived from it can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_AvalFor_J = Nothing
            Me._CodPes_AvalFor_J = Nothing
            Me._DtFornec_AvalFor_J = Nothing
            Me._Doc_AvalFor_J = Nothing
            Me._NotaQualidade_AvalFor_J = Nothing
            Me._NotaPrazo_AvalFor_J = Nothing
            Me._NotaAtend_AvalFor_J = Nothing
            Me._Obs_AvalFor_J = Nothing
            Me._Resp_AvalFor_J = Nothing
            Me._NOtaMedia_AvalFor_J = Nothing
            Me._UsrCad_AvalFor_J = Nothing
            Me._DtCad_AvalFor_J = Nothing
            Me._UsrAltAvalFor_J = Nothing
            Me._DtAltAvalFor_J = Nothing
            Me._CodResp_AvalFor_J = Nothing
            Me._Emp_AvalFor_J = Nothing
            Me._Anexos_AvalFor_J = Nothing
            Me._Origem_AvalFor_J = Nothing
            Me._Entregue_AvalFor_J = Nothing
            Me._Parcela_AvalFor_J = Nothing
            Me._CodObr_AvalFor_J = Nothing
            Me._ProcCont_AvalFor_J = Nothing
            Me._ParcMed_AvalFor_J = Nothing
            Me._TipoAval_AvalFor_J = Nothing
            Me._LocalOrigem_AvalFor_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a join condition keyed by the column it names. When the key is already
        ''' present, the stored condition is returned, and the ColumnParameter and Operand of that
        ''' later call are not applied to it.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JoinAS As String
            If FromJoinClause Is Nothing Then
                ' With no FromJoinClause the key is the bare column name; for example
                ' "@Emp_AvalFor" gives "Emp_AvalFor". Replace drops every "@", and each Parameters
                ' name has only the leading one.
                JoinAS = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause whose JoinedAlias is "F", the same parameter gives the key
                ' "[F].[Emp_AvalFor]". The brackets keep these keys apart from bare column names,
                ' so such a condition is never returned by a tear-off lookup.
                JoinAS = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim where As JoinCondition
            If (Me._joinparameter.JoinConditions.ContainsKey(JoinAS)) Then
                where = Me._joinparameter.JoinConditions(JoinAS)
            Else
                ' Unlike the tear-off conditions, this one passes Nothing rather than
                ' "AvalFornecedor" as its last argument and uses the caller's Operand instead of
                ' always Equal.
                where = New JoinCondition(JoinAS, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
            End If
            Return where
        End Function


        ''' <summary>
        ''' Cached only for this wrapper's lifetime. Since JoinsProxy builds a new wrapper per
        ''' lookup, it is the key check inside TearOff that keeps a later lookup of the same alias
        ''' from adding a second Num_AvalFor condition.
        ''' </summary>
        Public ReadOnly Property Num_AvalFor() As JoinCondition
            Get
                If Me._Num_AvalFor_J Is Nothing Then
                    _Num_AvalFor_J = TearOff.Num_AvalFor
                End If
                Return _Num_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property CodPes_AvalFor() As JoinCondition
            Get
                If Me._CodPes_AvalFor_J Is Nothing Then
                    _CodPes_AvalFor_J = TearOff.CodPes_AvalFor
                End If
                Return _CodPes_AvalFor_J
            End Get
        End Property

        ''' <summary>
        ''' DtFornec_AvalFor joins carry the DateTime parameter; as with every property here, a
        ''' repeated read on this wrapper skips TearOff and returns the cached condition.
        ''' </summary>
        Public ReadOnly Property DtFornec_AvalFor() As JoinCondition
            Get
                If Me._DtFornec_AvalFor_J Is Nothing Then
                    _DtFornec_AvalFor_J = TearOff.DtFornec_AvalFor
                End If
                Return _DtFornec_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property Doc_AvalFor() As JoinCondition
            Get
                If Me._Doc_AvalFor_J Is Nothing Then
                    _Doc_AvalFor_J = TearOff.Doc_AvalFor
                End If
                Return _Doc_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property NotaQualidade_AvalFor() As JoinCondition
            Get
                If Me._NotaQualidade_AvalFor_J Is Nothing Then
                    _NotaQualidade_AvalFor_J = TearOff.NotaQualidade_AvalFor
                End If
                Return _NotaQualidade_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property NotaPrazo_AvalFor() As JoinCondition
            Get
                If Me._NotaPrazo_AvalFor_J Is Nothing Then
                    _NotaPrazo_AvalFor_J = TearOff.NotaPrazo_AvalFor
                End If
                Return _NotaPrazo_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property NotaAtend_AvalFor() As JoinCondition
            Get
                If Me._NotaAtend_AvalFor_J Is Nothing Then
                    _NotaAtend_AvalFor_J = TearOff.NotaAtend_AvalFor
                End If
                Return _NotaAtend_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property Obs_AvalFor() As JoinCondition
            Get
                If Me._Obs_AvalFor_J Is Nothing Then
                    _Obs_AvalFor_J = TearOff.Obs_AvalFor
                End If
                Return _Obs_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property Resp_AvalFor() As JoinCondition
            Get
                If Me._Resp_AvalFor_J Is Nothing Then
                    _Resp_AvalFor_J = TearOff.Resp_AvalFor
                End If
                Return _Resp_AvalFor_J
            End Get
        End Property

        ''' <summary>
        ''' NOtaMedia_AvalFor keeps its capital O across this property, its cache field and the
        ''' tear-off member that supplies the condition.
        ''' </summary>
        Public ReadOnly Property NOtaMedia_AvalFor() As JoinCondition
            Get
                If Me._NOtaMedia_AvalFor_J Is Nothing Then
                    _NOtaMedia_AvalFor_J = TearOff.NOtaMedia_AvalFor
                End If
                Return _NOtaMedia_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_AvalFor() As JoinCondition
            Get
                If Me._UsrCad_AvalFor_J Is Nothing Then
                    _UsrCad_AvalFor_J = TearOff.UsrCad_AvalFor
                End If
                Return _UsrCad_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property DtCad_AvalFor() As JoinCondition
            Get
                If Me._DtCad_AvalFor_J Is Nothing Then
                    _DtCad_AvalFor_J = TearOff.DtCad_AvalFor
                End If
                Return _DtCad_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property UsrAltAvalFor() As JoinCondition
            Get
                If Me._UsrAltAvalFor_J Is Nothing Then
                    _UsrAltAvalFor_J = TearOff.UsrAltAvalFor
                End If
                Return _UsrAltAvalFor_J
            End Get
        End Property

        Public ReadOnly Property DtAltAvalFor() As JoinCondition
            Get
                If Me._DtAltAvalFor_J Is Nothing Then
                    _DtAltAvalFor_J = TearOff.DtAltAvalFor
                End If
                Return _DtAltAvalFor_J
            End Get
        End Property

        Public ReadOnly Property CodResp_AvalFor() As JoinCondition
            Get
                If Me._CodResp_AvalFor_J Is Nothing Then
                    _CodResp_AvalFor_J = TearOff.CodResp_AvalFor
                End If
                Return _CodResp_AvalFor_J
            End Get
        End Property

        ''' <summary>
        ''' Emp_AvalFor joins on the SmallInt key column. Through this wrapper a repeated read
        ''' returns the cached condition, and through a newer wrapper the TearOff lookup finds the
        ''' same one.
        ''' </summary>
        Public ReadOnly Property Emp_AvalFor() As JoinCondition
            Get
                If Me._Emp_AvalFor_J Is Nothing Then
                    _Emp_AvalFor_J = TearOff.Emp_AvalFor
                End If
                Return _Emp_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property Anexos_AvalFor() As JoinCondition
            Get
                If Me._Anexos_AvalFor_J Is Nothing Then
                    _Anexos_AvalFor_J = TearOff.Anexos_AvalFor
                End If
                Return _Anexos_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property Origem_AvalFor() As JoinCondition
            Get
                If Me._Origem_AvalFor_J Is Nothing Then
                    _Origem_AvalFor_J = TearOff.Origem_AvalFor
                End If
                Return _Origem_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property Entregue_AvalFor() As JoinCondition
            Get
                If Me._Entregue_AvalFor_J Is Nothing Then
                    _Entregue_AvalFor_J = TearOff.Entregue_AvalFor
                End If
                Return _Entregue_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property Parcela_AvalFor() As JoinCondition
            Get
                If Me._Parcela_AvalFor_J Is Nothing Then
                    _Parcela_AvalFor_J = TearOff.Parcela_AvalFor
                End If
                Return _Parcela_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property CodObr_AvalFor() As JoinCondition
            Get
                If Me._CodObr_AvalFor_J Is Nothing Then
                    _CodObr_AvalFor_J = TearOff.CodObr_AvalFor
                End If
                Return _CodObr_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property ProcCont_AvalFor() As JoinCondition
            Get
                If Me._ProcCont_AvalFor_J Is Nothing Then
                    _ProcCont_AvalFor_J = TearOff.ProcCont_AvalFor
                End If
                Return _ProcCont_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property ParcMed_AvalFor() As JoinCondition
            Get
                If Me._ParcMed_AvalFor_J Is Nothing Then
                    _ParcMed_AvalFor_J = TearOff.ParcMed_AvalFor
                End If
                Return _ParcMed_AvalFor_J
            End Get
        End Property

        Public ReadOnly Property TipoAval_AvalFor() As JoinCondition
            Get
                If Me._TipoAval_AvalFor_J Is Nothing Then
                    _TipoAval_AvalFor_J = TearOff.TipoAval_AvalFor
                End If
                Return _TipoAval_AvalFor_J
            End Get
        End Property

        ''' <summary>
        ''' LocalOrigem_AvalFor is the last column. A new column would need a property and cache
        ''' field here, a line in ClearJoinConditions, and a tear-off member with a matching key
        ''' literal.
        ''' </summary>
        Public ReadOnly Property LocalOrigem_AvalFor() As JoinCondition
            Get
                If Me._LocalOrigem_AvalFor_J Is Nothing Then
                    _LocalOrigem_AvalFor_J = TearOff.LocalOrigem_AvalFor
                End If
                Return _LocalOrigem_AvalFor_J
            End Get
        End Property


        ''' <summary>
        ''' Cache fields for this wrapper only. ClearJoinConditions resets all 25 of them together
        ''' with the stored conditions.
        ''' </summary>
        Private _Num_AvalFor_J As JoinCondition = Nothing
        Private _CodPes_AvalFor_J As JoinCondition = Nothing
        Private _DtFornec_AvalFor_J As JoinCondition = Nothing
        Private _Doc_AvalFor_J As JoinCondition = Nothing
        Private _NotaQualidade_AvalFor_J As JoinCondition = Nothing
        Private _NotaPrazo_AvalFor_J As JoinCondition = Nothing
        Private _NotaAtend_AvalFor_J As JoinCondition = Nothing
        Private _Obs_AvalFor_J As JoinCondition = Nothing
        Private _Resp_AvalFor_J As JoinCondition = Nothing
        Private _NOtaMedia_AvalFor_J As JoinCondition = Nothing
        Private _UsrCad_AvalFor_J As JoinCondition = Nothing
        Private _DtCad_AvalFor_J As JoinCondition = Nothing
        Private _UsrAltAvalFor_J As JoinCondition = Nothing
        Private _DtAltAvalFor_J As JoinCondition = Nothing
        Private _CodResp_AvalFor_J As JoinCondition = Nothing
        Private _Emp_AvalFor_J As JoinCondition = Nothing
        Private _Anexos_AvalFor_J As JoinCondition = Nothing
        Private _Origem_AvalFor_J As JoinCondition = Nothing
        Private _Entregue_AvalFor_J As JoinCondition = Nothing
        Private _Parcela_AvalFor_J As JoinCondition = Nothing
        Private _CodObr_AvalFor_J As JoinCondition = Nothing
        Private _ProcCont_AvalFor_J As JoinCondition = Nothing
        Private _ParcMed_AvalFor_J As JoinCondition = Nothing
        Private _TipoAval_AvalFor_J As JoinCondition = Nothing
        Private _LocalOrigem_AvalFor_J As JoinCondition = Nothing

        ''' <summary>
        ''' The one piece of state shared by every wrapper made for the same alias. All reads and
        ''' writes of conditions go through it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Nothing until TearOff is first read. ClearJoinConditions leaves it set, since the
        ''' tear-off reads JoinConditions live on every access and caches nothing of its own.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

#Region "JoinConditions TearOff's"

        ''' <summary>
        ''' Its keys are bare column names, the same form AddJoinCondition uses when no
        ''' FromJoinClause is given, so a condition made either way is found by the other. Each new
        ''' condition names "AvalFornecedor" as its table.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Takes the JoinParameter itself, so each read looks up and adds to its JoinConditions
            ''' directly.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


        Public ReadOnly Property Num_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                ' Looks up the key before adding, so a second read returns the same condition
                ' instead of a duplicate.
                If Me._clause.JoinConditions.ContainsKey("Num_AvalFor") Then
                    ' The literal looked up here is the same text as ColumnNames.Num_AvalFor, the
                    ' name the new condition is built with, so the condition added on a first read
                    ' is the one found on the next.
                    where = Me._clause.JoinConditions("Num_AvalFor")
                Else
                    ' Only the column name, its typed parameter and the key literal change between
                    ' properties. The empty string, False, Nothing and the table name
                    ' "AvalFornecedor" are passed the same way for every column.
                    where = New JoinCondition(ColumnNames.Num_AvalFor, Parameters.Num_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    ' Added only on a miss, after the new condition is built, so JoinConditions
                    ' holds at most one condition per bare column name from this tear-off.
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property CodPes_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("CodPes_AvalFor") Then
                    where = Me._clause.JoinConditions("CodPes_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.CodPes_AvalFor, Parameters.CodPes_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property DtFornec_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("DtFornec_AvalFor") Then
                    where = Me._clause.JoinConditions("DtFornec_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.DtFornec_AvalFor, Parameters.DtFornec_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Doc_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Doc_AvalFor") Then
                    where = Me._clause.JoinConditions("Doc_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.Doc_AvalFor, Parameters.Doc_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property NotaQualidade_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("NotaQualidade_AvalFor") Then
                    where = Me._clause.JoinConditions("NotaQualidade_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.NotaQualidade_AvalFor, Parameters.NotaQualidade_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property NotaPrazo_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("NotaPrazo_AvalFor") Then
                    where = Me._clause.JoinConditions("NotaPrazo_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.NotaPrazo_AvalFor, Parameters.NotaPrazo_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property NotaAtend_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("NotaAtend_AvalFor") Then
                    where = Me._clause.JoinConditions("NotaAtend_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.NotaAtend_AvalFor, Parameters.NotaAtend_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Obs_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Obs_AvalFor") Then
                    where = Me._clause.JoinConditions("Obs_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.Obs_AvalFor, Parameters.Obs_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Resp_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Resp_AvalFor") Then
                    where = Me._clause.JoinConditions("Resp_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.Resp_AvalFor, Parameters.Resp_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property NOtaMedia_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("NOtaMedia_AvalFor") Then
                    where = Me._clause.JoinConditions("NOtaMedia_AvalFor")
                Else
                    ' The key literal and the ColumnNames constant both keep the capital O of
                    ' NOtaMedia_AvalFor. If either were spelled differently, the lookup would miss
                    ' and each read would add another condition.
                    where = New JoinCondition(ColumnNames.NOtaMedia_AvalFor, Parameters.NOtaMedia_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("UsrCad_AvalFor") Then
                    where = Me._clause.JoinConditions("UsrCad_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.UsrCad_AvalFor, Parameters.UsrCad_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property DtCad_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("DtCad_AvalFor") Then
                    where = Me._clause.JoinConditions("DtCad_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.DtCad_AvalFor, Parameters.DtCad_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAltAvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("UsrAltAvalFor") Then
                    where = Me._clause.JoinConditions("UsrAltAvalFor")
                Else
                    where = New JoinCondition(ColumnNames.UsrAltAvalFor, Parameters.UsrAltAvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property DtAltAvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("DtAltAvalFor") Then
                    where = Me._clause.JoinConditions("DtAltAvalFor")
                Else
                    where = New JoinCondition(ColumnNames.DtAltAvalFor, Parameters.DtAltAvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property CodResp_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("CodResp_AvalFor") Then
                    where = Me._clause.JoinConditions("CodResp_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.CodResp_AvalFor, Parameters.CodResp_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Emp_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Emp_AvalFor") Then
                    where = Me._clause.JoinConditions("Emp_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.Emp_AvalFor, Parameters.Emp_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Anexos_AvalFor") Then
                    where = Me._clause.JoinConditions("Anexos_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.Anexos_AvalFor, Parameters.Anexos_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Origem_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Origem_AvalFor") Then
                    where = Me._clause.JoinConditions("Origem_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.Origem_AvalFor, Parameters.Origem_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Entregue_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Entregue_AvalFor") Then
                    where = Me._clause.JoinConditions("Entregue_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.Entregue_AvalFor, Parameters.Entregue_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Parcela_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Parcela_AvalFor") Then
                    where = Me._clause.JoinConditions("Parcela_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.Parcela_AvalFor, Parameters.Parcela_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property CodObr_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("CodObr_AvalFor") Then
                    where = Me._clause.JoinConditions("CodObr_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.CodObr_AvalFor, Parameters.CodObr_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property ProcCont_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("ProcCont_AvalFor") Then
                    where = Me._clause.JoinConditions("ProcCont_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.ProcCont_AvalFor, Parameters.ProcCont_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property ParcMed_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("ParcMed_AvalFor") Then
                    where = Me._clause.JoinConditions("ParcMed_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.ParcMed_AvalFor, Parameters.ParcMed_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property TipoAval_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("TipoAval_AvalFor") Then
                    where = Me._clause.JoinConditions("TipoAval_AvalFor")
                Else
                    where = New JoinCondition(ColumnNames.TipoAval_AvalFor, Parameters.TipoAval_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property LocalOrigem_AvalFor() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("LocalOrigem_AvalFor") Then
                    where = Me._clause.JoinConditions("LocalOrigem_AvalFor")
                Else
                    ' Built on a miss with the TinyInt parameter of LocalOrigem_AvalFor, like
                    ' every other miss in this class, and with the same fixed "AvalFornecedor"
                    ' table name.
                    where = New JoinCondition(ColumnNames.LocalOrigem_AvalFor, Parameters.LocalOrigem_AvalFor, "", WhereParameter.Operand.Equal, False, Nothing, "AvalFornecedor")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property


            ''' <summary>
            ''' Set by the constructor; every condition this tear-off creates is added to this one
            ''' JoinParameter.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region	

    End Class

#End Region	

	''' <summary>
	''' QuerySource is the table name used by every statement built here.
	''' </summary>
	Public Sub New() 
		' The join tear-off passes the literal "AvalFornecedor" instead of reading QuerySource, so
		' a different value here would not change the table named by those join conditions.
		Me.QuerySource = "AvalFornecedor"
	End Sub

	''' <summary>
	''' Only forwards to the base. The info-object overload of AddNew calls MyBase.AddNew directly
	''' rather than going through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
    End Sub

	''' <summary>
	''' Selects every row and column of QuerySource. Unlike LoadByPrimaryKey, it builds no parameter
	''' declaration and does not bracket the table name.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' Nothing is passed as the parameter list because the statement text has no placeholders.
		Dim parametros As ListDictionary = Nothing

		' The only load here with no WHERE clause; no parameters are passed.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Loads the single row identified by the three-part key.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodPes_AvalFor As Integer, ByVal Emp_AvalFor As Short, ByVal Num_AvalFor As Integer) As Boolean

		' A ListDictionary keeps insertion order, so its entries are enumerated in the Num,
		' CodPes, Emp order in which they are added below.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim Sql As String = ""

		' Added in Num, CodPes, Emp order, the same order GetDeleteCommand appends its parameters.
		' This differs from the CodPes, Emp, Num order of GetPrimaryKeyFields.
		parametros.Add(Parameters.Num_AvalFor, Num_AvalFor)
		parametros.Add(Parameters.CodPes_AvalFor, CodPes_AvalFor)
		parametros.Add(Parameters.Emp_AvalFor, Emp_AvalFor)
		' The declaration text is built from the same ListDictionary instance that is later passed
		' to LoadFromSql with the statement.
		Dim declaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' Sql is still empty at this point, so this text ends with "WHERE ". The key predicate
		' from GetWherePrimaryKey is appended only in the LoadFromSql call below.
		declaracao += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & Sql
		
		Sql = Me.GetWherePrimaryKey()

		
		' The final text is the parameter declaration, then the SELECT, then the key predicate,
		' and parametros is passed along with it.
		Return MyBase.LoadFromSql(declaracao & Sql, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

    ''' <summary>
    ''' Created on the first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As AvalFornecedorColumnNames
        ' Created once and kept for the entity's lifetime; nothing in this class resets
        ' _columnNamesCOM.
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New AvalFornecedorColumnNames()
        End If
        Return _columnNamesCOM
    End Function
	

#Region "ColumnNames"
    ''' <summary>
    ''' A COM-visible copy of the ColumnNames constants, exposed as read-only properties. Each value
    ''' must stay identical to its constant below.
    ''' </summary>
    <ComClass()> Public Class AvalFornecedorColumnNames
        ''' <summary>
        ''' The ComClass attribute exposes these read-only properties to COM clients, which read
        ''' column names through ColumnNamesCOM.
        ''' </summary>
        Public ReadOnly Property Num_AvalFor() As String
            Get
                Return "Num_AvalFor"
            End Get
        End Property
        Public ReadOnly Property CodPes_AvalFor() As String
            Get
                Return "CodPes_AvalFor"
            End Get
        End Property
        Public ReadOnly Property DtFornec_AvalFor() As String
            Get
                Return "DtFornec_AvalFor"
            End Get
        End Property
        Public ReadOnly Property Doc_AvalFor() As String
            Get
                Return "Doc_AvalFor"
            End Get
        End Property
        Public ReadOnly Property NotaQualidade_AvalFor() As String
            Get
                Return "NotaQualidade_AvalFor"
            End Get
        End Property
        Public ReadOnly Property NotaPrazo_AvalFor() As String
            Get
                Return "NotaPrazo_AvalFor"
            End Get
        End Property
        Public ReadOnly Property NotaAtend_AvalFor() As String
            Get
                Return "NotaAtend_AvalFor"
            End Get
        End Property
        Public ReadOnly Property Obs_AvalFor() As String
            Get
                Return "Obs_AvalFor"
            End Get
        End Property
        Public ReadOnly Property Resp_AvalFor() As String
            Get
                Return "Resp_AvalFor"
            End Get
        End Property
        Public ReadOnly Property NOtaMedia_AvalFor() As String
            Get
                ' Keeps the capital O, exactly as the ColumnNames constant does.
                Return "NOtaMedia_AvalFor"
            End Get
        End Property
        Public ReadOnly Property UsrCad_AvalFor() As String
            Get
                Return "UsrCad_AvalFor"
            End Get
        End Property
        Public ReadOnly Property DtCad_AvalFor() As String
            Get
                Return "DtCad_AvalFor"
            End Get
        End Property
        Public ReadOnly Property UsrAltAvalFor() As String
            Get
                Return "UsrAltAvalFor"
            End Get
        End Property
        Public ReadOnly Property DtAltAvalFor() As String
            Get
                Return "DtAltAvalFor"
            End Get
        End Property
        Public ReadOnly Property CodResp_AvalFor() As String
            Get
                Return "CodResp_AvalFor"
            End Get
        End Property
        ''' <summary>
        ''' Emp_AvalFor is the third key column; with Num_AvalFor and CodPes_AvalFor it gives a COM
        ''' caller the full key.
        ''' </summary>
        Public ReadOnly Property Emp_AvalFor() As String
            Get
                Return "Emp_AvalFor"
            End Get
        End Property
        Public ReadOnly Property Anexos_AvalFor() As String
            Get
                Return "Anexos_AvalFor"
            End Get
        End Property
        Public ReadOnly Property Origem_AvalFor() As String
            Get
                Return "Origem_AvalFor"
            End Get
        End Property
        Public ReadOnly Property Entregue_AvalFor() As String
            Get
                Return "Entregue_AvalFor"
            End Get
        End Property
        Public ReadOnly Property Parcela_AvalFor() As String
            Get
                Return "Parcela_AvalFor"
            End Get
        End Property
        Public ReadOnly Property CodObr_AvalFor() As String
            Get
                Return "CodObr_AvalFor"
            End Get
        End Property
        Public ReadOnly Property ProcCont_AvalFor() As String
            Get
                Return "ProcCont_AvalFor"
            End Get
        End Property
        Public ReadOnly Property ParcMed_AvalFor() As String
            Get
                Return "ParcMed_AvalFor"
            End Get
        End Property
        Public ReadOnly Property TipoAval_AvalFor() As String
            Get
                Return "TipoAval_AvalFor"
            End Get
        End Property
        Public ReadOnly Property LocalOrigem_AvalFor() As String
            Get
                Return "LocalOrigem_AvalFor"
            End Get
        End Property
    End Class

	''' <summary>
	''' GetInfoData uses these same names as string literals, so renaming a column means changing
	''' both places, including the capital O in NOtaMedia_AvalFor.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames  	
		
		''' <summary>
		''' Num_AvalFor heads every full column list in this class, including CreateParameters, the
		''' clauses and MyFields, although GetPrimaryKeyFields puts it last of the three key
		''' columns.
		''' </summary>
		Public Const Num_AvalFor As String = "Num_AvalFor"
		Public Const CodPes_AvalFor As String = "CodPes_AvalFor"
		Public Const DtFornec_AvalFor As String = "DtFornec_AvalFor"
		Public Const Doc_AvalFor As String = "Doc_AvalFor"
		Public Const NotaQualidade_AvalFor As String = "NotaQualidade_AvalFor"
		Public Const NotaPrazo_AvalFor As String = "NotaPrazo_AvalFor"
		Public Const NotaAtend_AvalFor As String = "NotaAtend_AvalFor"
		Public Const Obs_AvalFor As String = "Obs_AvalFor"
		Public Const Resp_AvalFor As String = "Resp_AvalFor"
		Public Const NOtaMedia_AvalFor As String = "NOtaMedia_AvalFor"
		Public Const UsrCad_AvalFor As String = "UsrCad_AvalFor"
		Public Const DtCad_AvalFor As String = "DtCad_AvalFor"
		''' <summary>
		''' UsrAltAvalFor and DtAltAvalFor have no underscore before AvalFor, unlike the other 23
		''' columns, so code that builds these names by pattern would get them wrong.
		''' </summary>
		Public Const UsrAltAvalFor As String = "UsrAltAvalFor"
		Public Const DtAltAvalFor As String = "DtAltAvalFor"
		Public Const CodResp_AvalFor As String = "CodResp_AvalFor"
		''' <summary>
		''' Emp_AvalFor is the only SmallInt column, read and written as Int16 through GetShort and
		''' SetShort.
		''' </summary>
		Public Const Emp_AvalFor As String = "Emp_AvalFor"
		Public Const Anexos_AvalFor As String = "Anexos_AvalFor"
		Public Const Origem_AvalFor As String = "Origem_AvalFor"
		Public Const Entregue_AvalFor As String = "Entregue_AvalFor"
		Public Const Parcela_AvalFor As String = "Parcela_AvalFor"
		Public Const CodObr_AvalFor As String = "CodObr_AvalFor"
		Public Const ProcCont_AvalFor As String = "ProcCont_AvalFor"
		Public Const ParcMed_AvalFor As String = "ParcMed_AvalFor"
		Public Const TipoAval_AvalFor As String = "TipoAval_AvalFor"
		''' <summary>
		''' LocalOrigem_AvalFor is the last constant and the last column in CreateParameters, so it
		''' is bound to the 25th placeholder of the INSERT.
		''' </summary>
		Public Const LocalOrigem_AvalFor As String = "LocalOrigem_AvalFor"
		
	End Class
#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Each property builds a parameter named "@" plus the column name, with that column's SQL type
    ''' and size. The name must keep this form because GetInsertCommand strips the "@" to get the
    ''' column. Each read calls CriaADODBAParameter again.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters
		
		Public Shared ReadOnly Property Num_AvalFor() As UAUADODB.Parameter
			Get
				' Size 0 is passed for fixed-size types such as Int, DateTime, Bit and TinyInt.
				' Only the seven VarChar parameters and NOtaMedia_AvalFor pass a nonzero size.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_AvalFor", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodPes_AvalFor() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_AvalFor", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DtFornec_AvalFor() As UAUADODB.Parameter
			Get
				' DateTime is also the type of DtCad_AvalFor and DtAltAvalFor; all three date
				' columns pass size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@DtFornec_AvalFor", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Doc_AvalFor() As UAUADODB.Parameter
			Get
				' The size 50 is part of the parameter object that both the INSERT and the update
				' command receive from CreateParameters.
				Return UAUADODBUtil.CriaADODBAParameter("@Doc_AvalFor", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property NotaQualidade_AvalFor() As UAUADODB.Parameter
			Get
				' NotaQualidade_AvalFor is Int, read and written as Int32 through GetInteger and
				' SetInteger.
				Return UAUADODBUtil.CriaADODBAParameter("@NotaQualidade_AvalFor", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NotaPrazo_AvalFor() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NotaPrazo_AvalFor", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NotaAtend_AvalFor() As UAUADODB.Parameter
			Get
				' NotaAtend is TinyInt, read as a Byte (0 to 255), while NotaQualidade and
				' NotaPrazo are Int, read as Int32. The three scores do not share one type.
				Return UAUADODBUtil.CriaADODBAParameter("@NotaAtend_AvalFor", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obs_AvalFor() As UAUADODB.Parameter
			Get
				' Obs_AvalFor is the widest text parameter, VarChar of size 255. The others are
				' Resp_AvalFor at 150, Origem_AvalFor at 100, Doc_AvalFor at 50, the two user
				' columns at 8 and CodObr_AvalFor at 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_AvalFor", System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property
		
		Public Shared ReadOnly Property Resp_AvalFor() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Resp_AvalFor", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property
		
		Public Shared ReadOnly Property NOtaMedia_AvalFor() As UAUADODB.Parameter
			Get
				' This is the only parameter declared with an ADO DataTypeEnum instead of a
				' SqlDbType; it matches the Double property NOtaMedia_AvalFor.
				Return UAUADODBUtil.CriaADODBAParameter("@NOtaMedia_AvalFor", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_AvalFor() As UAUADODB.Parameter
			Get
				' UsrCad_AvalFor and UsrAltAvalFor share VarChar size 8.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_AvalFor", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DtCad_AvalFor() As UAUADODB.Parameter
			Get
				' DtCad_AvalFor uses the same DateTime declaration with size 0 as the other two
				' date columns.
				Return UAUADODBUtil.CriaADODBAParameter("@DtCad_AvalFor", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAltAvalFor() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAltAvalFor", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DtAltAvalFor() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtAltAvalFor", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodResp_AvalFor() As UAUADODB.Parameter
			Get
				' CodResp_AvalFor is Int, like the key columns Num_AvalFor and CodPes_AvalFor.
				Return UAUADODBUtil.CriaADODBAParameter("@CodResp_AvalFor", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Emp_AvalFor() As UAUADODB.Parameter
			Get
				' SmallInt, matching the Int16 property and the Short argument of
				' LoadByPrimaryKey, so values above 32767 do not fit.
				Return UAUADODBUtil.CriaADODBAParameter("@Emp_AvalFor", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_AvalFor() As UAUADODB.Parameter
			Get
				' Anexos_AvalFor is Int, so the typed property reads it as Int32 through
				' GetInteger.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_AvalFor", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Origem_AvalFor() As UAUADODB.Parameter
			Get
				' Origem_AvalFor is VarChar of size 100 and is read as a String.
				Return UAUADODBUtil.CriaADODBAParameter("@Origem_AvalFor", System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property
		
		Public Shared ReadOnly Property Entregue_AvalFor() As UAUADODB.Parameter
			Get
				' Entregue and Parcela are Bit columns, read and written as Boolean.
				Return UAUADODBUtil.CriaADODBAParameter("@Entregue_AvalFor", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Parcela_AvalFor() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Parcela_AvalFor", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodObr_AvalFor() As UAUADODB.Parameter
			Get
				' CodObr_AvalFor is the narrowest text parameter, VarChar of size 5.
				Return UAUADODBUtil.CriaADODBAParameter("@CodObr_AvalFor", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property ProcCont_AvalFor() As UAUADODB.Parameter
			Get
				' ProcCont_AvalFor and ParcMed_AvalFor, next, are both Int and are read as Int32.
				Return UAUADODBUtil.CriaADODBAParameter("@ProcCont_AvalFor", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ParcMed_AvalFor() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ParcMed_AvalFor", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoAval_AvalFor() As UAUADODB.Parameter
			Get
				' TinyInt, read and written as Byte, so values run from 0 to 255;
				' LocalOrigem_AvalFor below is the same.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoAval_AvalFor", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property LocalOrigem_AvalFor() As UAUADODB.Parameter
			Get
				' TinyInt like TipoAval_AvalFor; both are copied without a null check in AddNew
				' and GetInfoData.
				Return UAUADODBUtil.CriaADODBAParameter("@LocalOrigem_AvalFor", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
	End Class
#End Region	

	''' <summary>
	''' Lists every column, including the three key columns, so the key values written come from the
	''' row itself.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' A new command is made on each call, so no parameter from an earlier insert carries over.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strCampos As New StringBuilder
        Dim strparams As New StringBuilder
		' adCmdText marks the command text as a SQL statement rather than a stored procedure or
		' table name.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Must run before the loop, which reads cmd.Parameters to build both the column list and
		' the placeholders.
		CreateParameters(cmd)


		' Each parameter name, minus its "@", becomes a column name. A parameter's name must
		' therefore be "@" followed by its exact column name, as every entry in Parameters is.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			' Each column name is bracketed, the same quoting the statement uses for the table
			' name.
			strCampos.Append("[")
			strCampos.Append(param.Name.Replace("@", ""))
			strCampos.Append("],")
			' The placeholders are positional "?", so the n-th parameter value is bound to the
			' n-th column listed. The order in CreateParameters fixes both lists at once.
			strparams.Append("?" & ",")
		Next
		
        ' Both builders end with a comma, and the Length - 1 slice drops it. With only @A and @B
        ' the text would be "INSERT INTO [AvalFornecedor] ([A],[B]) VALUES (?,?)".
        ' CreateParameters always appends 25 parameters, so neither builder is ever empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCampos.ToString(0, strCampos.Length - 1), strparams.ToString(0, strparams.Length - 1))

		Return cmd

    End Function

    ''' <summary>
    ''' Uses the same 25 parameters as the insert; the statement text itself comes from
    ''' GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' GetSQLUpdate receives the complete parameter list, key columns included; how it splits
        ' that list between updated columns and the key is decided in the base class.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
       
        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strCampos As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' adCmdText, as in the insert and update commands, because the text is a declaration
        ' followed by a DELETE statement.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the three key parameters are appended, in the Num, CodPes, Emp order that
        ' LoadByPrimaryKey also uses.
        cmd.Parameters.Append(Parameters.Num_AvalFor)
        cmd.Parameters.Append(Parameters.CodPes_AvalFor)
        cmd.Parameters.Append(Parameters.Emp_AvalFor)

        ' The declaration text built from these three parameters comes first, followed by the
        ' DELETE and its key predicate.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' GetWherePrimaryKey supplies the same predicate text that LoadByPrimaryKey appends after
        ' its SELECT, so both statements match rows through one key predicate.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()


        Return cmd

    End Function

    ''' <summary>
    ''' Appends all 25 column parameters. This order is the column and placeholder order of the
    ''' INSERT and the list handed to GetSQLUpdate, so reordering changes both statements together.
    ''' Emp_AvalFor is part of the key but sits between CodResp_AvalFor and Anexos_AvalFor.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' Position 1 of 25, so Num_AvalFor is the first bracketed column and is bound to the first
        ' "?" in the INSERT.
        cmd.Parameters.Append(Parameters.Num_AvalFor)
        cmd.Parameters.Append(Parameters.CodPes_AvalFor)
        ' DtFornec_AvalFor is position 3, the first column after the two key columns that open the
        ' list.
        cmd.Parameters.Append(Parameters.DtFornec_AvalFor)
        cmd.Parameters.Append(Parameters.Doc_AvalFor)
        cmd.Parameters.Append(Parameters.NotaQualidade_AvalFor)
        cmd.Parameters.Append(Parameters.NotaPrazo_AvalFor)
        cmd.Parameters.Append(Parameters.NotaAtend_AvalFor)
        cmd.Parameters.Append(Parameters.Obs_AvalFor)
        cmd.Parameters.Append(Parameters.Resp_AvalFor)
        ' Position 10: NOtaMedia_AvalFor, the only parameter declared with an ADO DataTypeEnum.
        cmd.Parameters.Append(Parameters.NOtaMedia_AvalFor)
        cmd.Parameters.Append(Parameters.UsrCad_AvalFor)
        cmd.Parameters.Append(Parameters.DtCad_AvalFor)
        cmd.Parameters.Append(Parameters.UsrAltAvalFor)
        cmd.Parameters.Append(Parameters.DtAltAvalFor)
        cmd.Parameters.Append(Parameters.CodResp_AvalFor)
        ' Position 16 of 25. Moving this line would also move Emp_AvalFor's column and placeholder
        ' in the INSERT.
        cmd.Parameters.Append(Parameters.Emp_AvalFor)
        cmd.Parameters.Append(Parameters.Anexos_AvalFor)
        cmd.Parameters.Append(Parameters.Origem_AvalFor)
        cmd.Parameters.Append(Parameters.Entregue_AvalFor)
        cmd.Parameters.Append(Parameters.Parcela_AvalFor)
        cmd.Parameters.Append(Parameters.CodObr_AvalFor)
        cmd.Parameters.Append(Parameters.ProcCont_AvalFor)
        cmd.Parameters.Append(Parameters.ParcMed_AvalFor)
        cmd.Parameters.Append(Parameters.TipoAval_AvalFor)
        ' Position 25, the last. With all 25 appended, the INSERT lists 25 bracketed columns and
        ' 25 placeholders.
        cmd.Parameters.Append(Parameters.LocalOrigem_AvalFor)
    End Sub

    ''' <summary>
    ''' The key order is CodPes, Emp, Num, matching the argument order of LoadByPrimaryKey and
    ''' Delete.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' This order is set independently of the parameter order in LoadByPrimaryKey and
        ' GetDeleteCommand, which is Num, CodPes, Emp.
        Return New String() {ColumnNames.CodPes_AvalFor, ColumnNames.Emp_AvalFor, ColumnNames.Num_AvalFor}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so each call costs
    ''' Index moves. Example: with 5 rows, Item(3) makes three MoveNext calls and lands on the
    ''' fourth row. Item(7) makes four and leaves the cursor on the last row. Item(0) or any
    ''' negative value stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or beyond RowCount steps through every row and ends on the last row.
        If Index >= Me.RowCount Then

            ' Rewind first, so the moves below always count from the first row, whatever row was
            ' current before the call.
            Me.Rewind()

            ' With RowCount 5 the loop runs for i from 0 to 3, four MoveNext calls, landing on the
            ' fifth row. With RowCount 0 the range is empty and only the Rewind runs.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

        ElseIf Index <= 0 Then
            ' Both zero and every negative index end on the first row, with no MoveNext call.
            Me.Rewind()

        Else
            Me.Rewind()

            Dim lcv As Integer
            ' Index MoveNext calls after Rewind land on zero-based row Index; for example, Index 2
            ' makes two moves and ends on the third row.
            For lcv = 0 To Index - 1
                Me.MoveNext()
            Next

        End If

    End Sub

	#Region "Joins"
    ''' <summary>
    ''' Nothing until Joins is first read. It is never replaced afterwards, so SetJoins runs at most
    ''' once per entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
	
    ''' <summary>
    ''' Created on first read and handed to the query once; later reads return the same list without
    ''' calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy	
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				' SetJoins is called only here, on the first read, with the same object that every
				' later read returns.
				Me.Query.SetJoins(_joins)
			End If	
			
			Return _joins
		End Get
    End Property

    ''' <summary>
    ''' Adds to ListJoinsParameter only a default lookup by alias that returns a JoinClause wrapper.
    ''' Storage and Contains come from the base list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check the result
        ''' before using it. Each call wraps the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Public Default ReadOnly Property Simple(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias gives Nothing rather than
                ' reaching MyBase.Item with a key the list does not hold.
                If Me.Contains(JoinedAlias) = True Then

                    ' A new wrapper on each lookup. Cached conditions on an earlier wrapper do not
                    ' carry over, but the JoinParameter they refer to is the same.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else

                    Return Nothing
                End If

            End Get
        End Property
    End Class
	#End Region
	
#Region "AddNew Methods"

    Private Sub ValidaDados(ByVal objAvalFornecedorInfo As AvalFornecedorInfo)
        Try
            ValidaDadosNotNull(objAvalFornecedorInfo)

        Catch ex As Exception
            ' A bare Throw rethrows the same exception object with its stack trace intact. The
            ' same pattern closes every public method in the AddNew and Save regions.
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal CodPes_AvalFor As Int32, ByVal Emp_AvalFor As Int16, ByVal Num_AvalFor As Int32)
    End Sub
    Private Sub ValidaDadosNotNull(ByVal objAvalFornecedorInfo As AvalFornecedorInfo)
        Dim strMsgValores As String = ""
        Try

            If strMsgValores <> "" Then
                Throw New ExceptionValoresInvalidos("", strMsgValores)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies an info object into the loaded rows. When rows are loaded, a row already holding the
    ''' same key is overwritten in place. A new row is added only when no loaded row matches, so
    ''' calling this twice with one key does not create two rows.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAvalFornecedorInfo As AvalFornecedorInfo)
        Try
            ' Runs before any row is added or searched for, so an exception here leaves the loaded
            ' rows and the current position unchanged.
            ValidaDados(objAvalFornecedorInfo)

            If (Me.RowCount <> 0) Then
                ' FindByPrimaryKey receives the whole info object. Delete passes an info object
                ' holding only the key to the same call.
                FindByPrimaryKey(objAvalFornecedorInfo)
                ' EOF after the search means no loaded row has this key.
                If Me.DefaultView.EOF = True Then
                    ' This is the only place on the loaded-rows path that adds a row. The typed
                    ' setters below then write to whichever row is current after this branch.
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to search, so a row is always added.
                MyBase.AddNew()
            End If

            ' The key columns are copied without a null check.
            Num_AvalFor = objAvalFornecedorInfo.Num_AvalFor

            ' CodPes_AvalFor goes through the typed Int32 setter like Num_AvalFor, onto the row
            ' found by the search or just added.
            CodPes_AvalFor = objAvalFornecedorInfo.CodPes_AvalFor

            ' A column marked null in the info object is set null here, rather than receiving the
            ' info object's default value.
            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.DtFornec_AvalFor) Then
                ' SetColumnNull is handed the column name from the info object's ColumnNames,
                ' which must be the same text as this entity's constant for the right column to be
                ' nulled.
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.DtFornec_AvalFor)
            Else
                ' The DateTime setter runs only when the info object does not mark
                ' DtFornec_AvalFor as null.
                DtFornec_AvalFor = objAvalFornecedorInfo.DtFornec_AvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.Doc_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.Doc_AvalFor)
            Else
                Doc_AvalFor = objAvalFornecedorInfo.Doc_AvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.NotaQualidade_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.NotaQualidade_AvalFor)
            Else
                ' NotaQualidade_AvalFor is copied as Int32, while NotaAtend_AvalFor a few lines
                ' below is copied as a Byte.
                NotaQualidade_AvalFor = objAvalFornecedorInfo.NotaQualidade_AvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.NotaPrazo_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.NotaPrazo_AvalFor)
            Else
                NotaPrazo_AvalFor = objAvalFornecedorInfo.NotaPrazo_AvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.NotaAtend_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.NotaAtend_AvalFor)
            Else
                ' The Byte setter takes values from 0 to 255, the TinyInt range declared in
                ' Parameters.
                NotaAtend_AvalFor = objAvalFornecedorInfo.NotaAtend_AvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.Obs_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.Obs_AvalFor)
            Else
                Obs_AvalFor = objAvalFornecedorInfo.Obs_AvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.Resp_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.Resp_AvalFor)
            Else
                Resp_AvalFor = objAvalFornecedorInfo.Resp_AvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.NOtaMedia_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.NOtaMedia_AvalFor)
            Else
                ' NOtaMedia_AvalFor is copied as a Double through the setter that keeps its
                ' capital O.
                NOtaMedia_AvalFor = objAvalFornecedorInfo.NOtaMedia_AvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.UsrCad_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.UsrCad_AvalFor)
            Else
                UsrCad_AvalFor = objAvalFornecedorInfo.UsrCad_AvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.DtCad_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.DtCad_AvalFor)
            Else
                ' DtCad_AvalFor and DtAltAvalFor, below, follow the same null-or-copy rule as
                ' DtFornec_AvalFor.
                DtCad_AvalFor = objAvalFornecedorInfo.DtCad_AvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.UsrAltAvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.UsrAltAvalFor)
            Else
                UsrAltAvalFor = objAvalFornecedorInfo.UsrAltAvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.DtAltAvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.DtAltAvalFor)
            Else
                ' DtAltAvalFor is copied only when not null, so a new row starts with the
                ' alteration date null unless the info object supplies one.
                DtAltAvalFor = objAvalFornecedorInfo.DtAltAvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.CodResp_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.CodResp_AvalFor)
            Else
                ' CodResp_AvalFor is Int, copied only when the info object does not mark it null.
                CodResp_AvalFor = objAvalFornecedorInfo.CodResp_AvalFor
            End If

            ' Emp_AvalFor is part of the key and is copied without a null check, as are Entregue,
            ' Parcela, TipoAval and LocalOrigem below.
            Emp_AvalFor = objAvalFornecedorInfo.Emp_AvalFor

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.Anexos_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.Anexos_AvalFor)
            Else
                ' Anexos_AvalFor is an Int copied only when not null.
                Anexos_AvalFor = objAvalFornecedorInfo.Anexos_AvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.Origem_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.Origem_AvalFor)
            Else
                ' Origem_AvalFor text is copied only when not null, through the String setter.
                Origem_AvalFor = objAvalFornecedorInfo.Origem_AvalFor
            End If

            ' Entregue_AvalFor and Parcela_AvalFor are written directly, so a null in the info
            ' object is never carried over for these two columns.
            Entregue_AvalFor = objAvalFornecedorInfo.Entregue_AvalFor

            Parcela_AvalFor = objAvalFornecedorInfo.Parcela_AvalFor

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.CodObr_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.CodObr_AvalFor)
            Else
                ' CodObr_AvalFor is copied only when not null; its parameter allows up to 5
                ' characters.
                CodObr_AvalFor = objAvalFornecedorInfo.CodObr_AvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.ProcCont_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.ProcCont_AvalFor)
            Else
                ' ProcCont_AvalFor and ParcMed_AvalFor, next, are Int columns with the usual null
                ' check.
                ProcCont_AvalFor = objAvalFornecedorInfo.ProcCont_AvalFor
            End If

            If objAvalFornecedorInfo.IsColumnNull(objAvalFornecedorInfo.ColumnNames.ParcMed_AvalFor) Then
                MyBase.SetColumnNull(objAvalFornecedorInfo.ColumnNames.ParcMed_AvalFor)
            Else
                ParcMed_AvalFor = objAvalFornecedorInfo.ParcMed_AvalFor
            End If

            ' TipoAval_AvalFor and LocalOrigem_AvalFor are Byte columns copied without a null
            ' check; their values range from 0 to 255.
            TipoAval_AvalFor = objAvalFornecedorInfo.TipoAval_AvalFor

            ' The last of the 25 columns written. Every column of the current row has now been
            ' either set from the info object or set null.
            LocalOrigem_AvalFor = objAvalFornecedorInfo.LocalOrigem_AvalFor

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Save"


    Public Sub Insert(ByVal objAvalFornecedorInfo As AvalFornecedorInfo)
        Try
            ' ValidaDados runs before the base Insert, so if it throws, the base Insert is never
            ' called.
            ValidaDados(objAvalFornecedorInfo)

            ' The base Insert receives the info object unchanged; GetInsertCommand above is this
            ' class's override that builds the INSERT text.
            MyBase.Insert(objAvalFornecedorInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objAvalFornecedorInfo As AvalFornecedorInfo)
        Try
            ' Same order as Insert: validate first, then hand the whole info object to the base
            ' Alter.
            ValidaDados(objAvalFornecedorInfo)

            MyBase.Alter(objAvalFornecedorInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds an info object that holds only the key and delegates to the other Delete overload.
    ''' </summary>
    Public Sub Delete(ByVal CodPes_AvalFor As Int32, ByVal Emp_AvalFor As Int16, ByVal Num_AvalFor As Int32)

        Try
          
            ValidaDELETE(CodPes_AvalFor, Emp_AvalFor, Num_AvalFor)
            ' Only the three key fields are set. Every other field of objInfo keeps its default,
            ' and GetDeleteCommand appends only the three key parameters.
            Dim objInfo As New AvalFornecedorInfo
            objInfo.Num_AvalFor = Num_AvalFor
            objInfo.CodPes_AvalFor = CodPes_AvalFor
            objInfo.Emp_AvalFor = Emp_AvalFor

            ' Calls the info-object overload below, so the in-memory removal runs on this path
            ' too.
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes through the base class first, then removes the same row from the loaded rows so the
    ''' in-memory set matches.
    ''' </summary>
    Public Sub Delete(ByVal objAvalFornecedorInfo As AvalFornecedorInfo)
        Dim objAvalFornecedor As New AvalFornecedor

        Try
            ValidaDELETE(objAvalFornecedorInfo.CodPes_AvalFor, objAvalFornecedorInfo.Emp_AvalFor, objAvalFornecedorInfo.Num_AvalFor)
            ' The in-memory removal below runs only after this returns, so if it throws, the
            ' loaded rows are left unchanged.
            MyBase.Delete(objAvalFornecedorInfo)


            ' With no loaded rows there is nothing to search or restore, so both position calls
            ' are skipped as well.
            If (Me.RowCount <> 0) Then
                ' Paired with RestaurarPosicaoFiltro below, which runs whether or not a matching
                ' row was found.
                ArmazenarPosicaoEFiltro()

                ' A fresh info object carrying only the three key fields is enough for the search.
                Dim objInfo As New AvalFornecedorInfo
                ' The key values are copied from the caller's object, so the caller's other fields
                ' play no part in the search.
                objInfo.Num_AvalFor = objAvalFornecedorInfo.Num_AvalFor
                objInfo.CodPes_AvalFor = objAvalFornecedorInfo.CodPes_AvalFor
                objInfo.Emp_AvalFor = objAvalFornecedorInfo.Emp_AvalFor

                ' The search moves the current row, which is why the position was saved first and
                ' is restored after the removal.
                FindByPrimaryKey(objInfo)
                ' Not EOF means a loaded row has this key. When none does, nothing in memory
                ' changes.
                If Me.DefaultView.EOF = False Then
                   
                    ' Both calls act only on the current record, the one found above, and leave
                    ' the other loaded rows alone.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs only on the branch where ArmazenarPosicaoEFiltro ran, keeping the two calls
                ' paired.
                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Copies the current row into a new info object.
    ''' </summary>
    Public Function GetInfoData() As AvalFornecedorInfo

        ' A new info object on every call, so changes to it never reach the loaded rows.
        Dim objAvalFornecedorInfo As New AvalFornecedorInfo

        ' With no current row the recordset is at BOF or EOF; in that case the returned
        ' object holds only defaults.
        If Not (Me.DefaultView.EOF = True OrElse Me.DefaultView.BOF = True) Then

            ' Num_AvalFor and CodPes_AvalFor are copied unconditionally, matching how AddNew
            ' writes them.
            objAvalFornecedorInfo.Num_AvalFor = Num_AvalFor
            objAvalFornecedorInfo.CodPes_AvalFor = CodPes_AvalFor

            ' A null column leaves the info field at its default; the null itself is not copied
            ' into the info object.
            If Not IsColumnNull("DtFornec_AvalFor") Then
                ' The column name is passed as a literal here, while AddNew uses the info object's
                ' ColumnNames for the same check.
                objAvalFornecedorInfo.DtFornec_AvalFor = DtFornec_AvalFor
            End If

            If Not IsColumnNull("Doc_AvalFor") Then
                objAvalFornecedorInfo.Doc_AvalFor = Doc_AvalFor
            End If

            If Not IsColumnNull("NotaQualidade_AvalFor") Then
                objAvalFornecedorInfo.NotaQualidade_AvalFor = NotaQualidade_AvalFor
            End If

            If Not IsColumnNull("NotaPrazo_AvalFor") Then
                objAvalFornecedorInfo.NotaPrazo_AvalFor = NotaPrazo_AvalFor
            End If

            If Not IsColumnNull("NotaAtend_AvalFor") Then
                ' NotaAtend_AvalFor is copied as a Byte, while the two other scores above are
                ' Int32.
                objAvalFornecedorInfo.NotaAtend_AvalFor = NotaAtend_AvalFor
            End If

            If Not IsColumnNull("Obs_AvalFor") Then
                objAvalFornecedorInfo.Obs_AvalFor = Obs_AvalFor
            End If

            If Not IsColumnNull("Resp_AvalFor") Then
                objAvalFornecedorInfo.Resp_AvalFor = Resp_AvalFor
            End If

            If Not IsColumnNull("NOtaMedia_AvalFor") Then
                ' NOtaMedia_AvalFor is copied as a Double only when the column is not null.
                objAvalFornecedorInfo.NOtaMedia_AvalFor = NOtaMedia_AvalFor
            End If

            If Not IsColumnNull("UsrCad_AvalFor") Then
                objAvalFornecedorInfo.UsrCad_AvalFor = UsrCad_AvalFor
            End If

            If Not IsColumnNull("DtCad_AvalFor") Then
                objAvalFornecedorInfo.DtCad_AvalFor = DtCad_AvalFor
            End If

            If Not IsColumnNull("UsrAltAvalFor") Then
                objAvalFornecedorInfo.UsrAltAvalFor = UsrAltAvalFor
            End If

            If Not IsColumnNull("DtAltAvalFor") Then
                objAvalFornecedorInfo.DtAltAvalFor = DtAltAvalFor
            End If

            If Not IsColumnNull("CodResp_AvalFor") Then
                objAvalFornecedorInfo.CodResp_AvalFor = CodResp_AvalFor
            End If

            ' Emp_AvalFor, Entregue, Parcela, TipoAval and LocalOrigem are read without a null
            ' check.
            objAvalFornecedorInfo.Emp_AvalFor = Emp_AvalFor

            If Not IsColumnNull("Anexos_AvalFor") Then
                objAvalFornecedorInfo.Anexos_AvalFor = Anexos_AvalFor
            End If

            If Not IsColumnNull("Origem_AvalFor") Then
                objAvalFornecedorInfo.Origem_AvalFor = Origem_AvalFor
            End If

            ' Entregue_AvalFor and Parcela_AvalFor are read through GetBoolean whether or not the
            ' column is null.
            objAvalFornecedorInfo.Entregue_AvalFor = Entregue_AvalFor

            objAvalFornecedorInfo.Parcela_AvalFor = Parcela_AvalFor

            If Not IsColumnNull("CodObr_AvalFor") Then
                objAvalFornecedorInfo.CodObr_AvalFor = CodObr_AvalFor
            End If

            If Not IsColumnNull("ProcCont_AvalFor") Then
                objAvalFornecedorInfo.ProcCont_AvalFor = ProcCont_AvalFor
            End If

            If Not IsColumnNull("ParcMed_AvalFor") Then
                objAvalFornecedorInfo.ParcMed_AvalFor = ParcMed_AvalFor
            End If

            ' TipoAval_AvalFor and LocalOrigem_AvalFor are read through GetByte whatever the
            ' column holds, null included.
            objAvalFornecedorInfo.TipoAval_AvalFor = TipoAval_AvalFor

            objAvalFornecedorInfo.LocalOrigem_AvalFor = LocalOrigem_AvalFor

        End If

        ' Returned whether or not a row was current, so a Nothing check on the result never
        ' detects a missing row.
        Return objAvalFornecedorInfo

    End Function


    ''' <summary>
    ''' A typed accessor for the current row; every column property below goes through GetField in
    ''' the same way.
    ''' </summary>
    Public Overridable Property Num_AvalFor() As Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_AvalFor, ColumnNames.Num_AvalFor))
        End Get
        Set(ByVal Value As Int32)
            ' The setter goes through the same GetField call as the getter and writes through
            ' SetInteger.
            MyBase.SetInteger(MyBase.GetField(fields.Num_AvalFor, ColumnNames.Num_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property CodPes_AvalFor() As Int32

        Get
            ' CodPes_AvalFor reads as Int32 through GetInteger, the same path as Num_AvalFor.
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_AvalFor, ColumnNames.CodPes_AvalFor))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_AvalFor, ColumnNames.CodPes_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property DtFornec_AvalFor() As DateTime

        Get
            ' DateTime columns read through GetDateTime; DtCad_AvalFor and DtAltAvalFor use the
            ' same pair of calls.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtFornec_AvalFor, ColumnNames.DtFornec_AvalFor))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtFornec_AvalFor, ColumnNames.DtFornec_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property Doc_AvalFor() As String

        Get
            ' Text columns read through GetString and write through SetString.
            Return MyBase.GetString(MyBase.GetField(fields.Doc_AvalFor, ColumnNames.Doc_AvalFor))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Doc_AvalFor, ColumnNames.Doc_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property NotaQualidade_AvalFor() As Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NotaQualidade_AvalFor, ColumnNames.NotaQualidade_AvalFor))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NotaQualidade_AvalFor, ColumnNames.NotaQualidade_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property NotaPrazo_AvalFor() As Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NotaPrazo_AvalFor, ColumnNames.NotaPrazo_AvalFor))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NotaPrazo_AvalFor, ColumnNames.NotaPrazo_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property NotaAtend_AvalFor() As Byte

        Get
            ' Byte columns read through GetByte, matching the TinyInt parameter of this column.
            Return MyBase.GetByte(MyBase.GetField(fields.NotaAtend_AvalFor, ColumnNames.NotaAtend_AvalFor))
        End Get
        Set(ByVal Value As Byte)
            ' SetByte takes a Byte, so a value outside 0 to 255 cannot even reach this setter from
            ' Visual Basic without a conversion.
            MyBase.SetByte(MyBase.GetField(fields.NotaAtend_AvalFor, ColumnNames.NotaAtend_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property Obs_AvalFor() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obs_AvalFor, ColumnNames.Obs_AvalFor))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obs_AvalFor, ColumnNames.Obs_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property Resp_AvalFor() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Resp_AvalFor, ColumnNames.Resp_AvalFor))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Resp_AvalFor, ColumnNames.Resp_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property NOtaMedia_AvalFor() As Double

        Get
            ' The one Double column, read through GetDouble.
            Return MyBase.GetDouble(MyBase.GetField(fields.NOtaMedia_AvalFor, ColumnNames.NOtaMedia_AvalFor))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.NOtaMedia_AvalFor, ColumnNames.NOtaMedia_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_AvalFor() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_AvalFor, ColumnNames.UsrCad_AvalFor))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_AvalFor, ColumnNames.UsrCad_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property DtCad_AvalFor() As DateTime

        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtCad_AvalFor, ColumnNames.DtCad_AvalFor))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtCad_AvalFor, ColumnNames.DtCad_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property UsrAltAvalFor() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAltAvalFor, ColumnNames.UsrAltAvalFor))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAltAvalFor, ColumnNames.UsrAltAvalFor), Value)
        End Set
    End Property

    Public Overridable Property DtAltAvalFor() As DateTime

        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtAltAvalFor, ColumnNames.DtAltAvalFor))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtAltAvalFor, ColumnNames.DtAltAvalFor), Value)
        End Set
    End Property

    Public Overridable Property CodResp_AvalFor() As Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodResp_AvalFor, ColumnNames.CodResp_AvalFor))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodResp_AvalFor, ColumnNames.CodResp_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property Emp_AvalFor() As Int16

        Get
            ' Emp_AvalFor is the one Int16 column, read through GetShort and written through
            ' SetShort.
            Return MyBase.GetShort(MyBase.GetField(fields.Emp_AvalFor, ColumnNames.Emp_AvalFor))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Emp_AvalFor, ColumnNames.Emp_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property Anexos_AvalFor() As Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Anexos_AvalFor, ColumnNames.Anexos_AvalFor))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Anexos_AvalFor, ColumnNames.Anexos_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property Origem_AvalFor() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Origem_AvalFor, ColumnNames.Origem_AvalFor))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Origem_AvalFor, ColumnNames.Origem_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property Entregue_AvalFor() As Boolean

        Get
            ' Bit columns read through GetBoolean; Parcela_AvalFor, next, does the same.
            Return MyBase.GetBoolean(MyBase.GetField(fields.Entregue_AvalFor, ColumnNames.Entregue_AvalFor))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Entregue_AvalFor, ColumnNames.Entregue_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property Parcela_AvalFor() As Boolean

        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Parcela_AvalFor, ColumnNames.Parcela_AvalFor))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Parcela_AvalFor, ColumnNames.Parcela_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property CodObr_AvalFor() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodObr_AvalFor, ColumnNames.CodObr_AvalFor))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodObr_AvalFor, ColumnNames.CodObr_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property ProcCont_AvalFor() As Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.ProcCont_AvalFor, ColumnNames.ProcCont_AvalFor))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.ProcCont_AvalFor, ColumnNames.ProcCont_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property ParcMed_AvalFor() As Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.ParcMed_AvalFor, ColumnNames.ParcMed_AvalFor))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.ParcMed_AvalFor, ColumnNames.ParcMed_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property TipoAval_AvalFor() As Byte

        Get
            ' TipoAval_AvalFor reads through GetByte like NotaAtend_AvalFor and
            ' LocalOrigem_AvalFor.
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAval_AvalFor, ColumnNames.TipoAval_AvalFor))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoAval_AvalFor, ColumnNames.TipoAval_AvalFor), Value)
        End Set
    End Property

    Public Overridable Property LocalOrigem_AvalFor() As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.LocalOrigem_AvalFor, ColumnNames.LocalOrigem_AvalFor))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.LocalOrigem_AvalFor, ColumnNames.LocalOrigem_AvalFor), Value)
        End Set
    End Property

	
    ''' <summary>
    ''' Maps to AvalFornecedor.Num_AvalFor
    ''' </summary>
    Public Overridable Property s_Num_AvalFor() As String
        Get
            ' Null and empty string are treated as the same here, so a null column reads as
            ' String.Empty.
            If IsColumnNull(ColumnNames.Num_AvalFor) Then
                Return String.Empty
            Else
                ' A non-null value goes through GetIntegerAsString on the same Field and column
                ' name that the typed property uses.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_AvalFor, ColumnNames.Num_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, Nothing compares equal to String.Empty, so both Nothing and "" set
            ' the column null. Any other text goes through SetIntegerAsString.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_AvalFor)
            Else
                ' SetIntegerAsString converts the text, and the result goes through the typed
                ' Num_AvalFor setter, so both routes write the column the same way.
                Me.Num_AvalFor = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.CodPes_AvalFor
    ''' </summary>
    Public Overridable Property s_CodPes_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.CodPes_AvalFor) Then
                Return String.Empty
            Else
                ' Same null-to-empty rule as s_Num_AvalFor, so an empty result cannot be told
                ' apart from a null key column.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_AvalFor, ColumnNames.CodPes_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            ' Assigning "" here makes a key column null.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodPes_AvalFor)
            Else
                Me.CodPes_AvalFor = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.DtFornec_AvalFor
    ''' </summary>
    Public Overridable Property s_DtFornec_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.DtFornec_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtFornec_AvalFor, ColumnNames.DtFornec_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtFornec_AvalFor)
            Else
                ' SetDateTimeAsString turns the text into a DateTime before the typed setter runs.
                Me.DtFornec_AvalFor = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.Doc_AvalFor
    ''' </summary>
    Public Overridable Property s_Doc_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.Doc_AvalFor) Then
                Return String.Empty
            Else
                ' GetStringAsString returns the stored text; only a null column gives String.Empty
                ' here.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Doc_AvalFor, ColumnNames.Doc_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            ' For this text column, assigning "" stores null rather than an empty string, so an
            ' empty value cannot be stored through the s_ string properties.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Doc_AvalFor)
            Else
                ' A nonempty string passes through SetStringAsString and then the typed setter.
                Me.Doc_AvalFor = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.NotaQualidade_AvalFor
    ''' </summary>
    Public Overridable Property s_NotaQualidade_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.NotaQualidade_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NotaQualidade_AvalFor, ColumnNames.NotaQualidade_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NotaQualidade_AvalFor)
            Else
                Me.NotaQualidade_AvalFor = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.NotaPrazo_AvalFor
    ''' </summary>
    Public Overridable Property s_NotaPrazo_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.NotaPrazo_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NotaPrazo_AvalFor, ColumnNames.NotaPrazo_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NotaPrazo_AvalFor)
            Else
                Me.NotaPrazo_AvalFor = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.NotaAtend_AvalFor
    ''' </summary>
    Public Overridable Property s_NotaAtend_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.NotaAtend_AvalFor) Then
                Return String.Empty
            Else
                ' A non-null Byte is turned to text by GetByteAsString.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NotaAtend_AvalFor, ColumnNames.NotaAtend_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NotaAtend_AvalFor)
            Else
                ' SetByteAsString turns the text into a Byte before the typed NotaAtend_AvalFor
                ' setter runs.
                Me.NotaAtend_AvalFor = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.Obs_AvalFor
    ''' </summary>
    Public Overridable Property s_Obs_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.Obs_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_AvalFor, ColumnNames.Obs_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obs_AvalFor)
            Else
                Me.Obs_AvalFor = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.Resp_AvalFor
    ''' </summary>
    Public Overridable Property s_Resp_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.Resp_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Resp_AvalFor, ColumnNames.Resp_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Resp_AvalFor)
            Else
                Me.Resp_AvalFor = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.NOtaMedia_AvalFor
    ''' </summary>
    Public Overridable Property s_NOtaMedia_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.NOtaMedia_AvalFor) Then
                Return String.Empty
            Else
                ' The Double value is turned to text by GetDoubleAsString.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.NOtaMedia_AvalFor, ColumnNames.NOtaMedia_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NOtaMedia_AvalFor)
            Else
                ' SetDoubleAsString converts the text, and the typed NOtaMedia_AvalFor setter
                ' writes the result.
                Me.NOtaMedia_AvalFor = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.UsrCad_AvalFor
    ''' </summary>
    Public Overridable Property s_UsrCad_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.UsrCad_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_AvalFor, ColumnNames.UsrCad_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_AvalFor)
            Else
                Me.UsrCad_AvalFor = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.DtCad_AvalFor
    ''' </summary>
    Public Overridable Property s_DtCad_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.DtCad_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCad_AvalFor, ColumnNames.DtCad_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtCad_AvalFor)
            Else
                Me.DtCad_AvalFor = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.UsrAltAvalFor
    ''' </summary>
    Public Overridable Property s_UsrAltAvalFor() As String
        Get
            If IsColumnNull(ColumnNames.UsrAltAvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAltAvalFor, ColumnNames.UsrAltAvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAltAvalFor)
            Else
                Me.UsrAltAvalFor = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.DtAltAvalFor
    ''' </summary>
    Public Overridable Property s_DtAltAvalFor() As String
        Get
            If IsColumnNull(ColumnNames.DtAltAvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAltAvalFor, ColumnNames.DtAltAvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtAltAvalFor)
            Else
                Me.DtAltAvalFor = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.CodResp_AvalFor
    ''' </summary>
    Public Overridable Property s_CodResp_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.CodResp_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodResp_AvalFor, ColumnNames.CodResp_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodResp_AvalFor)
            Else
                Me.CodResp_AvalFor = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.Emp_AvalFor
    ''' </summary>
    Public Overridable Property s_Emp_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.Emp_AvalFor) Then
                Return String.Empty
            Else
                ' GetShortAsString turns the Int16 key value to text.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Emp_AvalFor, ColumnNames.Emp_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Emp_AvalFor)
            Else
                ' Assigning "" nulls the Emp_AvalFor key column, which AddNew and GetInfoData
                ' otherwise never do for this column.
                Me.Emp_AvalFor = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.Anexos_AvalFor
    ''' </summary>
    Public Overridable Property s_Anexos_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.Anexos_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Anexos_AvalFor, ColumnNames.Anexos_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_AvalFor)
            Else
                Me.Anexos_AvalFor = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.Origem_AvalFor
    ''' </summary>
    Public Overridable Property s_Origem_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.Origem_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Origem_AvalFor, ColumnNames.Origem_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Origem_AvalFor)
            Else
                Me.Origem_AvalFor = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.Entregue_AvalFor
    ''' </summary>
    Public Overridable Property s_Entregue_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.Entregue_AvalFor) Then
                Return String.Empty
            Else
                ' GetBooleanAsString turns the Bit value to text when the column is not null.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Entregue_AvalFor, ColumnNames.Entregue_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            ' s_Entregue_AvalFor and s_Parcela_AvalFor can set these columns null, which AddNew
            ' and GetInfoData never do.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Entregue_AvalFor)
            Else
                Me.Entregue_AvalFor = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.Parcela_AvalFor
    ''' </summary>
    Public Overridable Property s_Parcela_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.Parcela_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Parcela_AvalFor, ColumnNames.Parcela_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Parcela_AvalFor)
            Else
                ' SetBooleanAsString converts the text before the typed Parcela_AvalFor setter
                ' runs.
                Me.Parcela_AvalFor = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.CodObr_AvalFor
    ''' </summary>
    Public Overridable Property s_CodObr_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.CodObr_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodObr_AvalFor, ColumnNames.CodObr_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodObr_AvalFor)
            Else
                Me.CodObr_AvalFor = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.ProcCont_AvalFor
    ''' </summary>
    Public Overridable Property s_ProcCont_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.ProcCont_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ProcCont_AvalFor, ColumnNames.ProcCont_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ProcCont_AvalFor)
            Else
                Me.ProcCont_AvalFor = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.ParcMed_AvalFor
    ''' </summary>
    Public Overridable Property s_ParcMed_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.ParcMed_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ParcMed_AvalFor, ColumnNames.ParcMed_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ParcMed_AvalFor)
            Else
                Me.ParcMed_AvalFor = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.TipoAval_AvalFor
    ''' </summary>
    Public Overridable Property s_TipoAval_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.TipoAval_AvalFor) Then
                Return String.Empty
            Else
                ' TipoAval_AvalFor text goes through the Byte conversions in both directions.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoAval_AvalFor, ColumnNames.TipoAval_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoAval_AvalFor)
            Else
                Me.TipoAval_AvalFor = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to AvalFornecedor.LocalOrigem_AvalFor
    ''' </summary>
    Public Overridable Property s_LocalOrigem_AvalFor() As String
        Get
            If IsColumnNull(ColumnNames.LocalOrigem_AvalFor) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.LocalOrigem_AvalFor, ColumnNames.LocalOrigem_AvalFor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.LocalOrigem_AvalFor)
            Else
                ' The last s_ property; like the others, any text other than "" goes through a
                ' typed conversion and then the typed setter.
                Me.LocalOrigem_AvalFor = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Nothing until Where is first read, then kept for the entity's lifetime.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' One WhereClause per entity, created on first read; Aggregate below follows the same rule.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Me is passed so the clause can reach this entity's Query and QuerySource.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Aggregate is first read, then kept for the entity's lifetime.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Built once per entity, so all aggregate parameters made through Aggregate go to this
            ' one clause's cache.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Holds one ADO Field reference per column, which each typed property passes to GetField
    ''' together with the column name.
    ''' </summary>
    Private Class MyFields
		
        ''' <summary>
        ''' Each getter and setter only reads or writes its backing field; the typed properties pass
        ''' these properties to GetField as its first argument.
        ''' </summary>
        Public Property Num_AvalFor() As UAUADODB.Field
			Get
                Return _Num_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _Num_AvalFor = Value
			End Set
		End Property
		''' <summary>
		''' One backing field per column, 25 in all, in the same column order as CreateParameters.
		''' </summary>
		Private _Num_AvalFor As UAUADODB.Field
		
		Public Property CodPes_AvalFor() As UAUADODB.Field
			Get
                Return _CodPes_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _CodPes_AvalFor = Value
			End Set
		End Property
		Private _CodPes_AvalFor As UAUADODB.Field
		
		Public Property DtFornec_AvalFor() As UAUADODB.Field
			Get
                Return _DtFornec_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _DtFornec_AvalFor = Value
			End Set
		End Property
		Private _DtFornec_AvalFor As UAUADODB.Field
		
		Public Property Doc_AvalFor() As UAUADODB.Field
			Get
                Return _Doc_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _Doc_AvalFor = Value
			End Set
		End Property
		Private _Doc_AvalFor As UAUADODB.Field
		
		Public Property NotaQualidade_AvalFor() As UAUADODB.Field
			Get
                Return _NotaQualidade_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _NotaQualidade_AvalFor = Value
			End Set
		End Property
		Private _NotaQualidade_AvalFor As UAUADODB.Field
		
		Public Property NotaPrazo_AvalFor() As UAUADODB.Field
			Get
                Return _NotaPrazo_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _NotaPrazo_AvalFor = Value
			End Set
		End Property
		Private _NotaPrazo_AvalFor As UAUADODB.Field
		
		Public Property NotaAtend_AvalFor() As UAUADODB.Field
			Get
                Return _NotaAtend_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _NotaAtend_AvalFor = Value
			End Set
		End Property
		Private _NotaAtend_AvalFor As UAUADODB.Field
		
		Public Property Obs_AvalFor() As UAUADODB.Field
			Get
                Return _Obs_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _Obs_AvalFor = Value
			End Set
		End Property
		Private _Obs_AvalFor As UAUADODB.Field
		
		Public Property Resp_AvalFor() As UAUADODB.Field
			Get
                Return _Resp_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _Resp_AvalFor = Value
			End Set
		End Property
		Private _Resp_AvalFor As UAUADODB.Field
		
		Public Property NOtaMedia_AvalFor() As UAUADODB.Field
			Get
                Return _NOtaMedia_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _NOtaMedia_AvalFor = Value
			End Set
		End Property
		Private _NOtaMedia_AvalFor As UAUADODB.Field
		
		Public Property UsrCad_AvalFor() As UAUADODB.Field
			Get
                Return _UsrCad_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _UsrCad_AvalFor = Value
			End Set
		End Property
		Private _UsrCad_AvalFor As UAUADODB.Field
		
		Public Property DtCad_AvalFor() As UAUADODB.Field
			Get
                Return _DtCad_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _DtCad_AvalFor = Value
			End Set
		End Property
		Private _DtCad_AvalFor As UAUADODB.Field
		
		Public Property UsrAltAvalFor() As UAUADODB.Field
			Get
                Return _UsrAltAvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _UsrAltAvalFor = Value
			End Set
		End Property
		Private _UsrAltAvalFor As UAUADODB.Field
		
		Public Property DtAltAvalFor() As UAUADODB.Field
			Get
                Return _DtAltAvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _DtAltAvalFor = Value
			End Set
		End Property
		Private _DtAltAvalFor As UAUADODB.Field
		
		Public Property CodResp_AvalFor() As UAUADODB.Field
			Get
                Return _CodResp_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _CodResp_AvalFor = Value
			End Set
		End Property
		Private _CodResp_AvalFor As UAUADODB.Field
		
		''' <summary>
		''' Emp_AvalFor's Field sits between CodResp_AvalFor and Anexos_AvalFor here too, matching
		''' its place in CreateParameters.
		''' </summary>
		Public Property Emp_AvalFor() As UAUADODB.Field
			Get
                Return _Emp_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _Emp_AvalFor = Value
			End Set
		End Property
		Private _Emp_AvalFor As UAUADODB.Field
		
		Public Property Anexos_AvalFor() As UAUADODB.Field
			Get
                Return _Anexos_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _Anexos_AvalFor = Value
			End Set
		End Property
		Private _Anexos_AvalFor As UAUADODB.Field
		
		Public Property Origem_AvalFor() As UAUADODB.Field
			Get
                Return _Origem_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _Origem_AvalFor = Value
			End Set
		End Property
		Private _Origem_AvalFor As UAUADODB.Field
		
		Public Property Entregue_AvalFor() As UAUADODB.Field
			Get
                Return _Entregue_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _Entregue_AvalFor = Value
			End Set
		End Property
		Private _Entregue_AvalFor As UAUADODB.Field
		
		Public Property Parcela_AvalFor() As UAUADODB.Field
			Get
                Return _Parcela_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _Parcela_AvalFor = Value
			End Set
		End Property
		Private _Parcela_AvalFor As UAUADODB.Field
		
		Public Property CodObr_AvalFor() As UAUADODB.Field
			Get
                Return _CodObr_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _CodObr_AvalFor = Value
			End Set
		End Property
		Private _CodObr_AvalFor As UAUADODB.Field
		
		Public Property ProcCont_AvalFor() As UAUADODB.Field
			Get
                Return _ProcCont_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _ProcCont_AvalFor = Value
			End Set
		End Property
		Private _ProcCont_AvalFor As UAUADODB.Field
		
		Public Property ParcMed_AvalFor() As UAUADODB.Field
			Get
                Return _ParcMed_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _ParcMed_AvalFor = Value
			End Set
		End Property
		Private _ParcMed_AvalFor As UAUADODB.Field
		
		Public Property TipoAval_AvalFor() As UAUADODB.Field
			Get
                Return _TipoAval_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _TipoAval_AvalFor = Value
			End Set
		End Property
		Private _TipoAval_AvalFor As UAUADODB.Field
		
		Public Property LocalOrigem_AvalFor() As UAUADODB.Field
			Get
                Return _LocalOrigem_AvalFor
			End Get
			Set(ByVal Value As UAUADODB.Field)
                _LocalOrigem_AvalFor = Value
			End Set
		End Property
		Private _LocalOrigem_AvalFor As UAUADODB.Field
		
	End Class

End Class
