' Maps the EventoConsulta table onto an ADO-backed entity. Typed properties and text-based s_
' properties read and write the current row, and the insert, update and delete commands are built
' from one ordered parameter list filled by CreateParameters. Three helpers created on first use,
' Where, Aggregate and Joins, register conditions, aggregates and join conditions with the base
' Query as their properties are read. EventoConsultaInfo objects come in through AddNew, Insert
' and Alter, each checked by ValidaDados first, and go out through GetInfoData. Parameter order,
' parameter names and ColumnNames constants must stay in step, because the insert derives column
' names and marker positions from them.
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Base entity for the EventoConsulta table. QuerySource holds the table name, and NumSeq_EvtCon is
''' both the only key column and the identity column.
''' </summary>
Public MustInherit Class _EventoConsulta
	Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is assigned here, before any load, command or condition can read it. Every
    ''' statement built below uses this value as the table name, and so does every where condition
    ''' registered under it, so a derived class that changed it would change all of them at once.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "EventoConsulta"
    End Sub

    ''' <summary>
    ''' Adds an empty row with no checks. The overload that takes EventoConsultaInfo validates and
    ''' copies the values.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' Only forwards to the base class. AddNew(info) calls MyBase.AddNew directly rather than
        ' this method, so an override of this method in a derived class would not run for rows
        ' added through the info overload.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns the Boolean from LoadFromSql directly. The whole table is brought into the entity,
    ''' and Item, GetInfoData and FindByPrimaryKey then work over that full set of rows.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listParams As ListDictionary = Nothing
        ' The statement has no placeholders, so no parameter list is passed. It loads every row of
        ' the table with no filter.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParams, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Overridable, so a derived entity can replace the key load. The key value goes only into
    ''' listParams, while the condition text comes from GetWherePrimaryKey in the base class. The
    ''' two meet when LoadFromSql runs the finished batch.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumSeq_EvtCon As Int32) As Boolean
        ' ListDictionary keeps its entries in insertion order. Here it holds a single pair, the
        ' NumSeq_EvtCon parameter object mapped to the key value, and the same dictionary feeds
        ' both the declaration text and LoadFromSql.
        Dim listParams As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""

        ' The key value travels as a parameter, not as literal text inside the SQL.
        listParams.Add(_EventoConsulta.Parameters.NumSeq_EvtCon, NumSeq_EvtCon)

        ' The declaration text built from listParams comes first in the batch, before the SELECT
        ' that uses the parameter.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
        ' strWhere is still empty at this point, so strSql ends with "WHERE ". The key condition
        ' is added only once, when strWhere is appended in the LoadFromSql call.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()

        ' The final text is declarations, then "SELECT * FROM [EventoConsulta] WHERE ", then the
        ' base class's key condition. It returns the Boolean from LoadFromSql.
        Return MyBase.LoadFromSql(strSql & strWhere, listParams, CommandTypeEnum.adCmdText)
    End Function
	
#Region "Where Clause"
    ''' <summary>
    ''' WhereClause keeps the entity it was built for and sends every condition to that entity's
    ''' Query, registered under QuerySource. Reading a property of this class caches one condition
    ''' per column, while TearOff adds a new one on every read. The two paths can be mixed to put
    ''' more than one condition on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Typed as BusinessEntity, so only general members such as Query and QuerySource are
        ''' reached through it. Nothing specific to this table is read from the entity here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' The tear-off keeps only a reference back to this clause. One instance can therefore
        ''' serve every read, and it is created on the first one.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property builds a WhereParameter from a ColumnNames constant and a fresh Parameters
        ''' object with the Equal operand. It hands that object to AddWhereParemeter and returns the
        ''' same object, so the caller adjusts the condition it has just registered.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Holding the clause lets the properties reach its private _entity field. VB allows
            ''' this because the class is nested inside WhereClause.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
            ''' <summary>
            ''' Each access creates and registers a new condition, starting with the Equal operand.
            ''' Reading this property twice adds two conditions on the same column.
            ''' </summary>
            Public ReadOnly Property NumSeq_EvtCon() As WhereParameter
                Get
                    ' Parameters.NumSeq_EvtCon is read here, so each condition gets its own new
                    ' parameter object rather than sharing one with other conditions or with the
                    ' commands built by CreateParameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_EvtCon, Parameters.NumSeq_EvtCon, WhereParameter.Operand.Equal)
                    ' Registered under the table name held in QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same shape as every property in this class. CodEmpresa_EvtCon conditions carry the
            ''' SmallInt parameter, and two reads leave two separate WhereParameter objects in the
            ''' query.
            ''' </summary>
            Public ReadOnly Property CodEmpresa_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmpresa_EvtCon, Parameters.CodEmpresa_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoConsulta_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoConsulta_EvtCon, Parameters.TipoConsulta_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEvento_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoEvento_EvtCon, Parameters.TipoEvento_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_EvtCon, Parameters.DataInicio_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_EvtCon, Parameters.DataTermino_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesAno_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesAno_EvtCon, Parameters.MesAno_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The CPF_EvtCon condition is bound through the VarChar parameter that Parameters
            ''' declares with size 11, the same declaration the insert and update commands use.
            ''' </summary>
            Public ReadOnly Property CPF_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CPF_EvtCon, Parameters.CPF_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_EvtCon, Parameters.Status_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_EvtCon, Parameters.Origem_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChaveEvento_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ChaveEvento_EvtCon, Parameters.ChaveEvento_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRespostaIdChave_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodRespostaIdChave_EvtCon, Parameters.CodRespostaIdChave_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescRespostaIdChave_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescRespostaIdChave_EvtCon, Parameters.DescRespostaIdChave_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ArqRespostaIdChaveXML_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ArqRespostaIdChaveXML_EvtCon, Parameters.ArqRespostaIdChaveXML_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_EvtCon conditions use the DateTime parameter. Each read registers another
            ''' condition, which is how two bounds on one date column can be placed through this
            ''' tear-off.
            ''' </summary>
            Public ReadOnly Property DataCad_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_EvtCon, Parameters.DataCad_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_EvtCon, Parameters.UsrCad_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_EvtCon, Parameters.DataAlt_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_EvtCon, Parameters.UsrAlt_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' There is one property per column, 19 in all. A column added to the table needs a
            ''' property here, a cached property with its own field in WhereClause, and a line in
            ''' WhereClauseReset.
            ''' </summary>
            Public ReadOnly Property OpcaoData_EvtCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.OpcaoData_EvtCon, Parameters.OpcaoData_EvtCon, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor. Every property goes through _clause._entity, so
            ''' conditions always land on the entity that created the clause, whichever tear-off
            ''' reference the caller holds.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Cached. The first access registers one condition, and later accesses return that same
        ''' object until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumSeq_EvtCon() As WhereParameter 
            Get
                If _NumSeq_EvtCon_W Is Nothing Then
                    _NumSeq_EvtCon_W = TearOff.NumSeq_EvtCon
                End If
                Return _NumSeq_EvtCon_W
            End Get
        End Property

        ''' <summary>
        ''' Example of mixing the paths: reading Where.CodEmpresa_EvtCon twice and
        ''' Where.TearOff.CodEmpresa_EvtCon once leaves two conditions on CodEmpresa_EvtCon. One is
        ''' cached here and returned again, and the other is held only by the query.
        ''' </summary>
        Public ReadOnly Property CodEmpresa_EvtCon() As WhereParameter 
            Get
                If _CodEmpresa_EvtCon_W Is Nothing Then
                    _CodEmpresa_EvtCon_W = TearOff.CodEmpresa_EvtCon
                End If
                Return _CodEmpresa_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property TipoConsulta_EvtCon() As WhereParameter 
            Get
                If _TipoConsulta_EvtCon_W Is Nothing Then
                    _TipoConsulta_EvtCon_W = TearOff.TipoConsulta_EvtCon
                End If
                Return _TipoConsulta_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property TipoEvento_EvtCon() As WhereParameter 
            Get
                If _TipoEvento_EvtCon_W Is Nothing Then
                    _TipoEvento_EvtCon_W = TearOff.TipoEvento_EvtCon
                End If
                Return _TipoEvento_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_EvtCon() As WhereParameter 
            Get
                If _DataInicio_EvtCon_W Is Nothing Then
                    _DataInicio_EvtCon_W = TearOff.DataInicio_EvtCon
                End If
                Return _DataInicio_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_EvtCon() As WhereParameter 
            Get
                If _DataTermino_EvtCon_W Is Nothing Then
                    _DataTermino_EvtCon_W = TearOff.DataTermino_EvtCon
                End If
                Return _DataTermino_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property MesAno_EvtCon() As WhereParameter 
            Get
                If _MesAno_EvtCon_W Is Nothing Then
                    _MesAno_EvtCon_W = TearOff.MesAno_EvtCon
                End If
                Return _MesAno_EvtCon_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like the others, so code that sets a value on Where.CPF_EvtCon in two different
        ''' places is changing one and the same condition. The last assignment is the one that
        ''' counts.
        ''' </summary>
        Public ReadOnly Property CPF_EvtCon() As WhereParameter 
            Get
                If _CPF_EvtCon_W Is Nothing Then
                    _CPF_EvtCon_W = TearOff.CPF_EvtCon
                End If
                Return _CPF_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property Status_EvtCon() As WhereParameter 
            Get
                If _Status_EvtCon_W Is Nothing Then
                    _Status_EvtCon_W = TearOff.Status_EvtCon
                End If
                Return _Status_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property Origem_EvtCon() As WhereParameter 
            Get
                If _Origem_EvtCon_W Is Nothing Then
                    _Origem_EvtCon_W = TearOff.Origem_EvtCon
                End If
                Return _Origem_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property ChaveEvento_EvtCon() As WhereParameter 
            Get
                If _ChaveEvento_EvtCon_W Is Nothing Then
                    _ChaveEvento_EvtCon_W = TearOff.ChaveEvento_EvtCon
                End If
                Return _ChaveEvento_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property CodRespostaIdChave_EvtCon() As WhereParameter 
            Get
                If _CodRespostaIdChave_EvtCon_W Is Nothing Then
                    _CodRespostaIdChave_EvtCon_W = TearOff.CodRespostaIdChave_EvtCon
                End If
                Return _CodRespostaIdChave_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property DescRespostaIdChave_EvtCon() As WhereParameter 
            Get
                If _DescRespostaIdChave_EvtCon_W Is Nothing Then
                    _DescRespostaIdChave_EvtCon_W = TearOff.DescRespostaIdChave_EvtCon
                End If
                Return _DescRespostaIdChave_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property ArqRespostaIdChaveXML_EvtCon() As WhereParameter 
            Get
                If _ArqRespostaIdChaveXML_EvtCon_W Is Nothing Then
                    _ArqRespostaIdChaveXML_EvtCon_W = TearOff.ArqRespostaIdChaveXML_EvtCon
                End If
                Return _ArqRespostaIdChaveXML_EvtCon_W
            End Get
        End Property

        ''' <summary>
        ''' For a date range on one column, such as a lower and an upper bound on DataCad_EvtCon,
        ''' this cached property gives only one condition. The second bound has to come from
        ''' TearOff.DataCad_EvtCon.
        ''' </summary>
        Public ReadOnly Property DataCad_EvtCon() As WhereParameter 
            Get
                If _DataCad_EvtCon_W Is Nothing Then
                    _DataCad_EvtCon_W = TearOff.DataCad_EvtCon
                End If
                Return _DataCad_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_EvtCon() As WhereParameter 
            Get
                If _UsrCad_EvtCon_W Is Nothing Then
                    _UsrCad_EvtCon_W = TearOff.UsrCad_EvtCon
                End If
                Return _UsrCad_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_EvtCon() As WhereParameter 
            Get
                If _DataAlt_EvtCon_W Is Nothing Then
                    _DataAlt_EvtCon_W = TearOff.DataAlt_EvtCon
                End If
                Return _DataAlt_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_EvtCon() As WhereParameter 
            Get
                If _UsrAlt_EvtCon_W Is Nothing Then
                    _UsrAlt_EvtCon_W = TearOff.UsrAlt_EvtCon
                End If
                Return _UsrAlt_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property OpcaoData_EvtCon() As WhereParameter 
            Get
                If _OpcaoData_EvtCon_W Is Nothing Then
                    _OpcaoData_EvtCon_W = TearOff.OpcaoData_EvtCon
                End If
                Return _OpcaoData_EvtCon_W
            End Get
        End Property

        ''' <summary>
        ''' One slot per column, all starting as Nothing. Nothing is the only value the properties
        ''' test, so once a slot holds a condition no further condition is registered for that
        ''' column through the cached path.
        ''' </summary>
        Private _NumSeq_EvtCon_W As WhereParameter = Nothing
        Private _CodEmpresa_EvtCon_W As WhereParameter = Nothing
        Private _TipoConsulta_EvtCon_W As WhereParameter = Nothing
        Private _TipoEvento_EvtCon_W As WhereParameter = Nothing
        Private _DataInicio_EvtCon_W As WhereParameter = Nothing
        Private _DataTermino_EvtCon_W As WhereParameter = Nothing
        Private _MesAno_EvtCon_W As WhereParameter = Nothing
        Private _CPF_EvtCon_W As WhereParameter = Nothing
        Private _Status_EvtCon_W As WhereParameter = Nothing
        Private _Origem_EvtCon_W As WhereParameter = Nothing
        Private _ChaveEvento_EvtCon_W As WhereParameter = Nothing
        Private _CodRespostaIdChave_EvtCon_W As WhereParameter = Nothing
        Private _DescRespostaIdChave_EvtCon_W As WhereParameter = Nothing
        Private _ArqRespostaIdChaveXML_EvtCon_W As WhereParameter = Nothing
        Private _DataCad_EvtCon_W As WhereParameter = Nothing
        Private _UsrCad_EvtCon_W As WhereParameter = Nothing
        Private _DataAlt_EvtCon_W As WhereParameter = Nothing
        Private _UsrAlt_EvtCon_W As WhereParameter = Nothing
        Private _OpcaoData_EvtCon_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached conditions and flushes them from the query together. Clearing only the
        ''' cache would leave the old conditions in the query. Flushing only the query would leave
        ''' cached objects that the properties keep returning without registering them again.
        ''' </summary>
        Public Sub WhereClauseReset()

        ' Each slot is cleared by name. A field added for a new column must also be added to this
        ' list, or its cached condition would outlive the flush below and keep being returned.
        _NumSeq_EvtCon_W = Nothing
        _CodEmpresa_EvtCon_W = Nothing
        _TipoConsulta_EvtCon_W = Nothing
        _TipoEvento_EvtCon_W = Nothing
        _DataInicio_EvtCon_W = Nothing
        _DataTermino_EvtCon_W = Nothing
        _MesAno_EvtCon_W = Nothing
        _CPF_EvtCon_W = Nothing
        _Status_EvtCon_W = Nothing
        _Origem_EvtCon_W = Nothing
        _ChaveEvento_EvtCon_W = Nothing
        _CodRespostaIdChave_EvtCon_W = Nothing
        _DescRespostaIdChave_EvtCon_W = Nothing
        _ArqRespostaIdChaveXML_EvtCon_W = Nothing
        _DataCad_EvtCon_W = Nothing
        _UsrCad_EvtCon_W = Nothing
        _DataAlt_EvtCon_W = Nothing
        _UsrAlt_EvtCon_W = Nothing
        _OpcaoData_EvtCon_W = Nothing
            ' Conditions added through TearOff were never cached, and this call is the only step
            ' in the method that removes them from the query.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' Shared with the tear-off, which reads it as _clause._entity. It is set once and never
        ''' replaced.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Nothing until TearOff is first read. WhereClauseReset leaves it alone, and it needs no
        ''' clearing because it holds no conditions of its own.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first use and kept for the entity's lifetime.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Passing Me ties the clause to this entity's Query for as long as the entity
                ' lives.
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Kept after WhereClauseReset, which empties the clause's contents rather than replacing the
    ''' clause object.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause: TearOff properties add a new aggregate on every access, and the
    ''' cached properties add one per column until AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' As in WhereClause, only the entity's Query is reached through this reference.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created on first read and reused afterwards. It holds only the back reference to this
        ''' clause, so sharing one instance changes nothing about what each read adds.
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
        ''' Unlike the where tear-off, no table name and no operand are passed here. Each
        ''' AggregateParameter gets only the column name and a new parameter, and
        ''' AddAggregateParameter receives that single object.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Nested inside AggregateClause, so the properties may read the clause's private
            ''' _entity field.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
            ''' <summary>
            ''' Each access adds a new aggregate parameter on this column to the query.
            ''' </summary>
            Public ReadOnly Property NumSeq_EvtCon() As AggregateParameter
                Get
                    ' The local is named where, as in the where tear-off, though it holds an
                    ' AggregateParameter. The object returned is the one just added to the query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_EvtCon, Parameters.NumSeq_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmpresa_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmpresa_EvtCon, Parameters.CodEmpresa_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoConsulta_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoConsulta_EvtCon, Parameters.TipoConsulta_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEvento_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoEvento_EvtCon, Parameters.TipoEvento_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_EvtCon, Parameters.DataInicio_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_EvtCon, Parameters.DataTermino_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesAno_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesAno_EvtCon, Parameters.MesAno_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CPF_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CPF_EvtCon, Parameters.CPF_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_EvtCon, Parameters.Status_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_EvtCon, Parameters.Origem_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChaveEvento_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChaveEvento_EvtCon, Parameters.ChaveEvento_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRespostaIdChave_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodRespostaIdChave_EvtCon, Parameters.CodRespostaIdChave_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescRespostaIdChave_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescRespostaIdChave_EvtCon, Parameters.DescRespostaIdChave_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ArqRespostaIdChaveXML_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ArqRespostaIdChaveXML_EvtCon, Parameters.ArqRespostaIdChaveXML_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_EvtCon, Parameters.DataCad_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_EvtCon, Parameters.UsrCad_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_EvtCon, Parameters.DataAlt_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_EvtCon, Parameters.UsrAlt_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last of the 19 aggregate properties. A new column needs one here, a cached property
            ''' with its field in AggregateClause, and a line in AggregateClauseReset.
            ''' </summary>
            Public ReadOnly Property OpcaoData_EvtCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OpcaoData_EvtCon, Parameters.OpcaoData_EvtCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor and read by every property to reach the entity's Query.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Cached. Only the first access adds to the query.
        ''' </summary>
        Public ReadOnly Property NumSeq_EvtCon() As AggregateParameter 
            Get
                If _NumSeq_EvtCon_W Is Nothing Then
                    _NumSeq_EvtCon_W = TearOff.NumSeq_EvtCon
                End If
                Return _NumSeq_EvtCon_W
            End Get
        End Property

        ''' <summary>
        ''' Example: reading Aggregate.CodEmpresa_EvtCon three times adds one aggregate, while
        ''' reading Aggregate.TearOff.CodEmpresa_EvtCon three times adds three.
        ''' </summary>
        Public ReadOnly Property CodEmpresa_EvtCon() As AggregateParameter 
            Get
                If _CodEmpresa_EvtCon_W Is Nothing Then
                    _CodEmpresa_EvtCon_W = TearOff.CodEmpresa_EvtCon
                End If
                Return _CodEmpresa_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property TipoConsulta_EvtCon() As AggregateParameter 
            Get
                If _TipoConsulta_EvtCon_W Is Nothing Then
                    _TipoConsulta_EvtCon_W = TearOff.TipoConsulta_EvtCon
                End If
                Return _TipoConsulta_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property TipoEvento_EvtCon() As AggregateParameter 
            Get
                If _TipoEvento_EvtCon_W Is Nothing Then
                    _TipoEvento_EvtCon_W = TearOff.TipoEvento_EvtCon
                End If
                Return _TipoEvento_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_EvtCon() As AggregateParameter 
            Get
                If _DataInicio_EvtCon_W Is Nothing Then
                    _DataInicio_EvtCon_W = TearOff.DataInicio_EvtCon
                End If
                Return _DataInicio_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_EvtCon() As AggregateParameter 
            Get
                If _DataTermino_EvtCon_W Is Nothing Then
                    _DataTermino_EvtCon_W = TearOff.DataTermino_EvtCon
                End If
                Return _DataTermino_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property MesAno_EvtCon() As AggregateParameter 
            Get
                If _MesAno_EvtCon_W Is Nothing Then
                    _MesAno_EvtCon_W = TearOff.MesAno_EvtCon
                End If
                Return _MesAno_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property CPF_EvtCon() As AggregateParameter 
            Get
                If _CPF_EvtCon_W Is Nothing Then
                    _CPF_EvtCon_W = TearOff.CPF_EvtCon
                End If
                Return _CPF_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property Status_EvtCon() As AggregateParameter 
            Get
                If _Status_EvtCon_W Is Nothing Then
                    _Status_EvtCon_W = TearOff.Status_EvtCon
                End If
                Return _Status_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property Origem_EvtCon() As AggregateParameter 
            Get
                If _Origem_EvtCon_W Is Nothing Then
                    _Origem_EvtCon_W = TearOff.Origem_EvtCon
                End If
                Return _Origem_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property ChaveEvento_EvtCon() As AggregateParameter 
            Get
                If _ChaveEvento_EvtCon_W Is Nothing Then
                    _ChaveEvento_EvtCon_W = TearOff.ChaveEvento_EvtCon
                End If
                Return _ChaveEvento_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property CodRespostaIdChave_EvtCon() As AggregateParameter 
            Get
                If _CodRespostaIdChave_EvtCon_W Is Nothing Then
                    _CodRespostaIdChave_EvtCon_W = TearOff.CodRespostaIdChave_EvtCon
                End If
                Return _CodRespostaIdChave_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property DescRespostaIdChave_EvtCon() As AggregateParameter 
            Get
                If _DescRespostaIdChave_EvtCon_W Is Nothing Then
                    _DescRespostaIdChave_EvtCon_W = TearOff.DescRespostaIdChave_EvtCon
                End If
                Return _DescRespostaIdChave_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property ArqRespostaIdChaveXML_EvtCon() As AggregateParameter 
            Get
                If _ArqRespostaIdChaveXML_EvtCon_W Is Nothing Then
                    _ArqRespostaIdChaveXML_EvtCon_W = TearOff.ArqRespostaIdChaveXML_EvtCon
                End If
                Return _ArqRespostaIdChaveXML_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property DataCad_EvtCon() As AggregateParameter 
            Get
                If _DataCad_EvtCon_W Is Nothing Then
                    _DataCad_EvtCon_W = TearOff.DataCad_EvtCon
                End If
                Return _DataCad_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_EvtCon() As AggregateParameter 
            Get
                If _UsrCad_EvtCon_W Is Nothing Then
                    _UsrCad_EvtCon_W = TearOff.UsrCad_EvtCon
                End If
                Return _UsrCad_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_EvtCon() As AggregateParameter 
            Get
                If _DataAlt_EvtCon_W Is Nothing Then
                    _DataAlt_EvtCon_W = TearOff.DataAlt_EvtCon
                End If
                Return _DataAlt_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_EvtCon() As AggregateParameter 
            Get
                If _UsrAlt_EvtCon_W Is Nothing Then
                    _UsrAlt_EvtCon_W = TearOff.UsrAlt_EvtCon
                End If
                Return _UsrAlt_EvtCon_W
            End Get
        End Property

        Public ReadOnly Property OpcaoData_EvtCon() As AggregateParameter 
            Get
                If _OpcaoData_EvtCon_W Is Nothing Then
                    _OpcaoData_EvtCon_W = TearOff.OpcaoData_EvtCon
                End If
                Return _OpcaoData_EvtCon_W
            End Get
        End Property

        ''' <summary>
        ''' The _W suffix matches the where fields, but these hold AggregateParameter objects in a
        ''' separate class. Resetting one cache therefore leaves the other untouched.
        ''' </summary>
        Private _NumSeq_EvtCon_W As AggregateParameter = Nothing
        Private _CodEmpresa_EvtCon_W As AggregateParameter = Nothing
        Private _TipoConsulta_EvtCon_W As AggregateParameter = Nothing
        Private _TipoEvento_EvtCon_W As AggregateParameter = Nothing
        Private _DataInicio_EvtCon_W As AggregateParameter = Nothing
        Private _DataTermino_EvtCon_W As AggregateParameter = Nothing
        Private _MesAno_EvtCon_W As AggregateParameter = Nothing
        Private _CPF_EvtCon_W As AggregateParameter = Nothing
        Private _Status_EvtCon_W As AggregateParameter = Nothing
        Private _Origem_EvtCon_W As AggregateParameter = Nothing
        Private _ChaveEvento_EvtCon_W As AggregateParameter = Nothing
        Private _CodRespostaIdChave_EvtCon_W As AggregateParameter = Nothing
        Private _DescRespostaIdChave_EvtCon_W As AggregateParameter = Nothing
        Private _ArqRespostaIdChaveXML_EvtCon_W As AggregateParameter = Nothing
        Private _DataCad_EvtCon_W As AggregateParameter = Nothing
        Private _UsrCad_EvtCon_W As AggregateParameter = Nothing
        Private _DataAlt_EvtCon_W As AggregateParameter = Nothing
        Private _UsrAlt_EvtCon_W As AggregateParameter = Nothing
        Private _OpcaoData_EvtCon_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes the query's aggregates together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' A cache field added for a new column must also be listed here. Otherwise its aggregate
        ' would stay cached after the flush and never be added to the query again.
        _NumSeq_EvtCon_W = Nothing
        _CodEmpresa_EvtCon_W = Nothing
        _TipoConsulta_EvtCon_W = Nothing
        _TipoEvento_EvtCon_W = Nothing
        _DataInicio_EvtCon_W = Nothing
        _DataTermino_EvtCon_W = Nothing
        _MesAno_EvtCon_W = Nothing
        _CPF_EvtCon_W = Nothing
        _Status_EvtCon_W = Nothing
        _Origem_EvtCon_W = Nothing
        _ChaveEvento_EvtCon_W = Nothing
        _CodRespostaIdChave_EvtCon_W = Nothing
        _DescRespostaIdChave_EvtCon_W = Nothing
        _ArqRespostaIdChaveXML_EvtCon_W = Nothing
        _DataCad_EvtCon_W = Nothing
        _UsrCad_EvtCon_W = Nothing
        _DataAlt_EvtCon_W = Nothing
        _UsrAlt_EvtCon_W = Nothing
        _OpcaoData_EvtCon_W = Nothing
            ' Aggregates added through TearOff exist only in the query, so this flush is what
            ' removes them.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        ''' <summary>
        ''' Shared with the tear-off through _clause._entity and never replaced after construction.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first read like Where, with a cache of its own. WhereClauseReset does not touch
    ''' aggregates, and AggregateClauseReset does not touch where conditions.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Kept for the entity's lifetime. AggregateClauseReset empties the clause but keeps this
    ''' object.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' A new Command is built on every call, and CreateParameters fills it with new parameter
    ''' objects. The output direction set below therefore applies only to this one command.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        ' fields collects "[column]," pieces and _values collects one "?," per column. Both gain
        ' exactly one piece on each pass that is not skipped, so their entry counts always match.
        Dim fields As StringBuilder = new StringBuilder
        Dim _values As StringBuilder = new StringBuilder
	
        ' adCmdText makes ADO send CommandText as SQL rather than as a procedure name.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' After this call the command holds 19 parameters, with CodEmpresa_EvtCon first and
        ' NumSeq_EvtCon last.
        CreateParameters(cmd)

        ' Walked until MoveNext returns False, which happens after the 19th parameter. Each pass
        ' sees one parameter in append order.
        Dim paramEnum As IEnumerator = cmd.Parameters.GetEnumerator

        ' Parameters are walked in the order CreateParameters appended them. That keeps each
        ' column name in the list at the same position as its "?" marker.
        Do While paramEnum.MoveNext

            ' Current is typed Object, so it is cast to Parameter before Name is read.
            Dim p As UAUADODB.Parameter = CType(paramEnum.Current, UAUADODB.Parameter)

            ' The identity column is left out of both the column list and the value list, since
            ' SQL Server rejects an explicit value for an identity column unless IDENTITY_INSERT
            ' is on.
            if not p.Name = _eventoConsulta.Parameters.NumSeq_EvtCon.Name then			
                fields.Append("[")
                ' Column names come from parameter names without the "@", so "@CPF_EvtCon" becomes
                ' "[CPF_EvtCon]". Each parameter name must therefore be exactly its column name
                ' with "@" in front.
                fields.Append(p.Name.Replace("@", ""))
                ' The bracket and separator are appended together. With the 18 included columns,
                ' the list ends with "[UsrAlt_EvtCon],[OpcaoData_EvtCon]," before the final trim.
                fields.Append("],")
                ' One marker is added per included column, so the Nth column name, the Nth "?" and
                ' the Nth parameter all refer to the same column.
                _values.Append("?,")
            end if
        Loop

        Dim p2 as UAUADODB.Parameter = new UAUADODB.ParameterClass
        ' NumSeq_EvtCon becomes an output parameter, so the value selected from SCOPE_IDENTITY
        ' comes back through it. It is never sent as an input value, because the column is filled
        ' by the database.
        cmd.Parameters( _eventoConsulta.Parameters.NumSeq_EvtCon.Name ).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
	
		' INSERT and SELECT go out as one batch, so SCOPE_IDENTITY returns the identity made by
		' this INSERT in this scope, not one made by a trigger or another session. The "?" markers
		' bind by position. The 18 markers in VALUES take the first 18 parameters in
		' CreateParameters order, and the final marker, passed in as {3}, takes NumSeq_EvtCon,
		' which is appended last. That makes 19 markers for 19 parameters. ToString(0, Length - 1)
		' drops the trailing comma, so "[A],[B]," becomes "[A],[B]". The lists always hold the 18
		' non-key columns, so neither length is ever zero.
		cmd.CommandText = String.Format ("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
		 " SELECT {3} = SCOPE_IDENTITY() " & _
		 " ", _
        QuerySource, fields.ToString(0, fields.Length - 1), _values.ToString(0, _values.Length - 1), "?")
        ' The command is returned without running it. No parameter value is assigned in this
        ' method.
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        
		cmd.CommandType = CommandTypeEnum.adCmdText
		
        ' Same 19 parameters in the same order as the insert. NumSeq_EvtCon stays an ordinary
        ' parameter here, since no direction is changed on this command.
        CreateParameters(cmd)		

        ' The base class builds the update statement from the full parameter list, key included,
        ' that CreateParameters has just filled.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' The command carries one parameter, the key. Its text is the declaration block followed by
    ''' the DELETE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmdPk As StringBuilder = new StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The only parameter is the key, matching the single column returned by
        ' GetPrimaryKeyFields.
        cmd.Parameters.Append(_eventoConsulta.Parameters.NumSeq_EvtCon)
        ' CriaDeclaracaoParametros fills CommandText with the parameter declarations first. The
        ' DELETE is then added with &= so the declarations stay at the head of the batch. Plain
        ' assignment would drop them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The key condition comes from GetWherePrimaryKey, the same call LoadByPrimaryKey appends,
        ' so the delete and the key load filter rows the same way. The table name is bracketed
        ' here.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

        return cmd
    End Function
	
    ''' <summary>
    ''' The order here is a contract. The insert binds its "?" markers by position and expects
    ''' NumSeq_EvtCon to be the last parameter, and the update text is built from this same list. A
    ''' new column must be appended before NumSeq_EvtCon, never after it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' Every Append takes a new parameter instance, so two commands built through this method
        ' never share parameter objects, and settings changed on one do not reach the other.
        cmd.Parameters.Append(_eventoConsulta.Parameters.CodEmpresa_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.TipoConsulta_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.TipoEvento_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.DataInicio_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.DataTermino_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.MesAno_EvtCon)

        ' CPF_EvtCon is the 7th parameter, so in the insert it binds to the 7th "?" in the VALUES
        ' list.
        cmd.Parameters.Append(_eventoConsulta.Parameters.CPF_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.Status_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.Origem_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.ChaveEvento_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.CodRespostaIdChave_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.DescRespostaIdChave_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.ArqRespostaIdChaveXML_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.DataCad_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.UsrCad_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.DataAlt_EvtCon)

        cmd.Parameters.Append(_eventoConsulta.Parameters.UsrAlt_EvtCon)

        ' OpcaoData_EvtCon is the 18th parameter, the last one bound by the insert's VALUES list.
        cmd.Parameters.Append(_eventoConsulta.Parameters.OpcaoData_EvtCon)

        ' This must stay last, because the insert's trailing "SELECT ? = SCOPE_IDENTITY()" binds
        ' to the final parameter.
        cmd.Parameters.Append(_eventoConsulta.Parameters.NumSeq_EvtCon)

    End Sub

    ''' <summary>
    ''' The key and the identity are the same column. Inserts leave it out and read it back, while
    ''' deletes and key loads filter on it alone.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' A one-element array, so any key built from this list has exactly one column.
        Return new String() {ColumnNames.NumSeq_EvtCon}

    End Function
	
    ''' <summary>
    ''' Returns the key column again. The insert leaves this column out of its column list and reads
    ''' it back through the output parameter.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String 
        Return ColumnNames.NumSeq_EvtCon
    End Function

	
    ''' <summary>
    ''' Positions the cursor by zero-based index. Every call rewinds and steps forward, whatever the
    ''' current position, so the cost grows with the index. With RowCount 3, Item(2) rewinds and
    ''' moves twice to reach the third row. Item(0) and any negative index leave the cursor on the
    ''' first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount moves RowCount - 1 times from the first row, which ends
        ' on the last row. With RowCount 3, Item(5) moves twice.
        If Index >= Me.RowCount Then
            Me.Rewind()

            ' 0 To RowCount - 2 runs RowCount - 1 times. With RowCount 1 or 0 the range is empty,
            ' so only the rewind happens. With RowCount 0, every index at or above 0 takes this
            ' branch.
            For i As Integer = 0 To Me.RowCount -2
                Me.MoveNext()
            Next

        ElseIf Index <= 0 Then
            ' A zero or negative index is treated as the first row rather than rejected.
            Me.Rewind()
        Else 
            Me.Rewind()
            ' 0 To Index - 1 runs Index times, so Item(1) moves once and lands on the second row.
            ' Only indexes from 1 to RowCount - 1 reach this branch.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub
    ''' <summary>
    ''' Created and handed to the query on first access. Later accesses return the same list, so
    ''' joins added through it stay attached to the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                ' The cast works because JoinsProxy inherits ListJoinsParameter.
                MyBase.Query.SetJoins(ctype(_joins, ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property

	''' <summary>
	''' Nothing until Joins is first read, so SetJoins is called at most once per entity from this
	''' class.
	''' </summary>
	Private _joins as JoinsProxy = Nothing
	
    ''' <summary>
    ''' The single entry point for the checks shared by AddNew, Insert and Alter.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEventoConsultaInfo As EventoConsultaInfo)
        ' The Try adds no handling of its own. An ExceptionValoresInvalidos from the null checks
        ' reaches AddNew, Insert or Alter before any of them touches rows or the database.
        Try
            ValidaDadosNotNull(objEventoConsultaInfo)
        Catch ex As Exception
            ' Throw with no operand rethrows the same exception with its original stack trace, so
            ' callers see where it was raised.
            Throw
        End Try
    End Sub

	' Chamado quando remove um registro da tabela EVENTOCONSULTA
    Private Sub ValidaDELETE(ByVal NumSeq_EvtCon As Int32)

    End Sub

    ''' <summary>
    ''' Every required column is checked before anything is thrown, so one ExceptionValoresInvalidos
    ''' names all missing columns. Each name is followed by a comma, as in
    ''' "DataCad_EvtCon,UsrCad_EvtCon,". Only these two columns are checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEventoConsultaInfo As EventoConsultaInfo)
        ' Starts empty. Each failed check appends one name, and only a non-empty result leads to
        ' the throw.
        Dim strMensagem As String = ""
        Try

            If objEventoConsultaInfo.DataCad_EvtCon = "#12:00:00 AM#" Then
                strMensagem = strMensagem & "DataCad_EvtCon,"
            End If


            ' Only Nothing fails this check. An empty string passes.
            If objEventoConsultaInfo.UsrCad_EvtCon Is Nothing Then
                ' UsrCad_EvtCon is checked after DataCad_EvtCon, so the order of names in the
                ' message is fixed by the order of these checks.
                strMensagem = strMensagem & "UsrCad_EvtCon,"
            End If

            ' An empty message means every check passed. The exception's first argument is passed
            ' as an empty string.
            If strMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagem)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Validation runs before any row is touched, so a failed check leaves the loaded rows
	''' unchanged. When rows are loaded, the key of the info object is looked up first. A matching
	''' row is overwritten in place, and only a miss adds a new row. With no rows loaded, a new row
	''' is always added. NumSeq_EvtCon is never copied, so a new row has no key until the database
	''' assigns one.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEventoConsultaInfo As EventoConsultaInfo)
        Try

            ValidaDados(objEventoConsultaInfo)

            ' The key lookup only makes sense when rows are loaded. An empty set goes straight to
            ' adding a row.
            If Me.RowCount <> 0 Then

                ' Leaves the cursor on the matching row, or at EOF when there is none. The
                ' assignments below write to whatever row is current after this.
                Me.FindByPrimaryKey(objEventoConsultaInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' FindByPrimaryKey is not called on an empty set, so the cursor is not moved
                ' before the new row is added.
                MyBase.AddNew()
            End If

            ' Columns assigned directly are copied whatever the info object holds. Nullable
            ' columns go through IsColumnNull, so a null in the info object is stored as a
            ' database NULL rather than a default such as 0 or an empty string.
            Me.CodEmpresa_EvtCon = objEventoConsultaInfo.CodEmpresa_EvtCon
            ' TipoConsulta_EvtCon is copied directly, as are CodEmpresa_EvtCon, Status_EvtCon,
            ' Origem_EvtCon, DataCad_EvtCon and UsrCad_EvtCon. These six columns have no null
            ' branch in this method.
            Me.TipoConsulta_EvtCon = objEventoConsultaInfo.TipoConsulta_EvtCon
            ' A missing value stays NULL here. An unset CPF_EvtCon, for example, is stored as
            ' NULL, not as "".
            If objEventoConsultaInfo.IsColumnNull(objEventoConsultaInfo.ColumnNames.TipoEvento_EvtCon) Then
                ' SetColumnNull gets the name from the info object's ColumnNames. That name must
                ' equal this entity's column name for the right column to be cleared.
                Me.SetColumnNull(objEventoConsultaInfo.ColumnNames.TipoEvento_EvtCon)
            Else
                Me.TipoEvento_EvtCon = objEventoConsultaInfo.TipoEvento_EvtCon
            End If
            If objEventoConsultaInfo.IsColumnNull(objEventoConsultaInfo.ColumnNames.DataInicio_EvtCon) Then
                Me.SetColumnNull(objEventoConsultaInfo.ColumnNames.DataInicio_EvtCon)
            Else
                ' DataInicio_EvtCon, DataTermino_EvtCon and MesAno_EvtCon each take either the
                ' null branch or the typed setter, never both, so a column is never set and then
                ' cleared in one pass.
                Me.DataInicio_EvtCon = objEventoConsultaInfo.DataInicio_EvtCon
            End If
            If objEventoConsultaInfo.IsColumnNull(objEventoConsultaInfo.ColumnNames.DataTermino_EvtCon) Then
                Me.SetColumnNull(objEventoConsultaInfo.ColumnNames.DataTermino_EvtCon)
            Else
                Me.DataTermino_EvtCon = objEventoConsultaInfo.DataTermino_EvtCon
            End If
            If objEventoConsultaInfo.IsColumnNull(objEventoConsultaInfo.ColumnNames.MesAno_EvtCon) Then
                Me.SetColumnNull(objEventoConsultaInfo.ColumnNames.MesAno_EvtCon)
            Else
                Me.MesAno_EvtCon = objEventoConsultaInfo.MesAno_EvtCon
            End If
            If objEventoConsultaInfo.IsColumnNull(objEventoConsultaInfo.ColumnNames.CPF_EvtCon) Then
                Me.SetColumnNull(objEventoConsultaInfo.ColumnNames.CPF_EvtCon)
            Else
                Me.CPF_EvtCon = objEventoConsultaInfo.CPF_EvtCon
            End If
            Me.Status_EvtCon = objEventoConsultaInfo.Status_EvtCon
            Me.Origem_EvtCon = objEventoConsultaInfo.Origem_EvtCon
            If objEventoConsultaInfo.IsColumnNull(objEventoConsultaInfo.ColumnNames.ChaveEvento_EvtCon) Then
                Me.SetColumnNull(objEventoConsultaInfo.ColumnNames.ChaveEvento_EvtCon)
            Else
                Me.ChaveEvento_EvtCon = objEventoConsultaInfo.ChaveEvento_EvtCon
            End If
            If objEventoConsultaInfo.IsColumnNull(objEventoConsultaInfo.ColumnNames.CodRespostaIdChave_EvtCon) Then
                Me.SetColumnNull(objEventoConsultaInfo.ColumnNames.CodRespostaIdChave_EvtCon)
            Else
                Me.CodRespostaIdChave_EvtCon = objEventoConsultaInfo.CodRespostaIdChave_EvtCon
            End If
            If objEventoConsultaInfo.IsColumnNull(objEventoConsultaInfo.ColumnNames.DescRespostaIdChave_EvtCon) Then
                Me.SetColumnNull(objEventoConsultaInfo.ColumnNames.DescRespostaIdChave_EvtCon)
            Else
                Me.DescRespostaIdChave_EvtCon = objEventoConsultaInfo.DescRespostaIdChave_EvtCon
            End If
            If objEventoConsultaInfo.IsColumnNull(objEventoConsultaInfo.ColumnNames.ArqRespostaIdChaveXML_EvtCon) Then
                Me.SetColumnNull(objEventoConsultaInfo.ColumnNames.ArqRespostaIdChaveXML_EvtCon)
            Else
                Me.ArqRespostaIdChaveXML_EvtCon = objEventoConsultaInfo.ArqRespostaIdChaveXML_EvtCon
            End If
            ' DataCad_EvtCon and UsrCad_EvtCon went through ValidaDados above, so they are copied
            ' without a null check.
            Me.DataCad_EvtCon = objEventoConsultaInfo.DataCad_EvtCon
            ' ValidaDadosNotNull rejected only Nothing, so an empty string reaches this typed
            ' setter unchanged.
            Me.UsrCad_EvtCon = objEventoConsultaInfo.UsrCad_EvtCon
            If objEventoConsultaInfo.IsColumnNull(objEventoConsultaInfo.ColumnNames.DataAlt_EvtCon) Then
                Me.SetColumnNull(objEventoConsultaInfo.ColumnNames.DataAlt_EvtCon)
            Else
                Me.DataAlt_EvtCon = objEventoConsultaInfo.DataAlt_EvtCon
            End If
            If objEventoConsultaInfo.IsColumnNull(objEventoConsultaInfo.ColumnNames.UsrAlt_EvtCon) Then
                Me.SetColumnNull(objEventoConsultaInfo.ColumnNames.UsrAlt_EvtCon)
            Else
                Me.UsrAlt_EvtCon = objEventoConsultaInfo.UsrAlt_EvtCon
            End If
            If objEventoConsultaInfo.IsColumnNull(objEventoConsultaInfo.ColumnNames.OpcaoData_EvtCon) Then
                Me.SetColumnNull(objEventoConsultaInfo.ColumnNames.OpcaoData_EvtCon)
            Else
                Me.OpcaoData_EvtCon = objEventoConsultaInfo.OpcaoData_EvtCon
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then runs the base insert, then returns NumSeq_EvtCon as the info object holds it
    ''' after the base insert returns.
    ''' </summary>
    Public Function Insert(ByVal objEventoConsultaInfo As EventoConsultaInfo) As Int32
        Try

            ValidaDados(objEventoConsultaInfo)

            ' The base insert receives the info object itself, and the value returned below is
            ' read from that object afterwards.
            MyBase.Insert(objEventoConsultaInfo)

            Return objEventoConsultaInfo.NumSeq_EvtCon

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same checks as Insert before the base update, whose statement comes from
    ''' GetUpdateCommand.
    ''' </summary>
    Public Sub Alter(ByVal objEventoConsultaInfo As EventoConsultaInfo)
        Try
            ' A failed check throws before MyBase.Alter, so no statement is sent when validation
            ' fails.
            ValidaDados(objEventoConsultaInfo)

            ' The whole info object goes to the base update. The statement text comes from
            ' GetUpdateCommand, built over all 19 parameters.
            MyBase.Alter(objEventoConsultaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key, which is the only field the other overload reads
    ''' for its local lookup.
    ''' </summary>
    Public Sub Delete(ByVal NumSeq_EvtCon As Int32)
        Try

            ValidaDELETE(NumSeq_EvtCon)

            Dim objEventoConsultaInfo As New EventoConsultaInfo
            objEventoConsultaInfo.NumSeq_EvtCon = NumSeq_EvtCon

            ' Both the database delete and the local cleanup run inside the info overload, so the
            ' two overloads behave the same.
            Delete(objEventoConsultaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database first, then removes the same row from the loaded rows if it is
    ''' there, so the in-memory set matches the table. Only NumSeq_EvtCon of the argument is used
    ''' for the local lookup.
    ''' </summary>
    Public Sub Delete(ByVal objEventoConsultaInfo As EventoConsultaInfo)
        Dim objEventoConsulta As New EventoConsulta
        Try

            ValidaDELETE(objEventoConsultaInfo.NumSeq_EvtCon)

            ' The database delete runs before the loaded rows are checked. An exception here skips
            ' the local cleanup entirely, so the loaded set still holds the row.
            MyBase.Delete(objEventoConsultaInfo)

            ' With no rows loaded there is nothing local to remove, and only the database delete
            ' has run.
            If Me.RowCount <> 0 Then

                ' FindByPrimaryKey moves the cursor, so position and filter are saved here and
                ' restored once the local row is gone.
                Me.ArmazenarPosicaoEFiltro()


                ' The lookup uses a new info object holding only the key, so nothing else from the
                ' argument reaches FindByPrimaryKey.
                Dim objeventoConsultaInfoTemp As New EventoConsultaInfo
                objeventoConsultaInfoTemp.NumSeq_EvtCon = objEventoConsultaInfo.NumSeq_EvtCon

                Me.FindByPrimaryKey(objeventoConsultaInfoTemp)

                ' A row that was never loaded leaves the loaded rows untouched.
                If Not Me.DefaultView.EOF Then
                    ' The database row is already gone, so only the current local row is deleted
                    ' and its change accepted at once.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Restores the position and filter saved before the lookup, in both the found and
                ' the not-found case.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
	
	''' <summary>
	''' Copies the current row into a new EventoConsultaInfo. It reads whatever row is current, so
	''' callers position the cursor first, for example with Item.
	''' </summary>
	Public Function GetInfoData() As EventoConsultaInfo
        ' A new object is built on each call, so later changes to it leave the row as it is.
        Dim infoData As New EventoConsultaInfo

        ' Fields are copied unless the view is at BOF or EOF, which in ADO means there is no
        ' current row. In that case a blank info object with default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' The key, CodEmpresa_EvtCon and TipoConsulta_EvtCon are copied without a null check,
            ' as are Status_EvtCon, Origem_EvtCon, DataCad_EvtCon and UsrCad_EvtCon below. These
            ' are the same six columns AddNew assigns directly, plus the key.
            infoData.NumSeq_EvtCon  = Me.NumSeq_EvtCon
            infoData.CodEmpresa_EvtCon  = Me.CodEmpresa_EvtCon
            infoData.TipoConsulta_EvtCon  = Me.TipoConsulta_EvtCon
            ' Nullable columns are copied only when not null, so the info object keeps its own
            ' default for a column that is NULL in the row.
            If Not Me.IsColumnNull("TipoEvento_EvtCon") Then
                ' These null checks use string literals rather than ColumnNames constants. Each
                ' literal must match its constant, or the check reads a different column name from
                ' the one copied.
                infoData.TipoEvento_EvtCon  = Me.TipoEvento_EvtCon
            End If
            If Not Me.IsColumnNull("DataInicio_EvtCon") Then
                infoData.DataInicio_EvtCon  = Me.DataInicio_EvtCon
            End If
            If Not Me.IsColumnNull("DataTermino_EvtCon") Then
                infoData.DataTermino_EvtCon  = Me.DataTermino_EvtCon
            End If
            If Not Me.IsColumnNull("MesAno_EvtCon") Then
                infoData.MesAno_EvtCon  = Me.MesAno_EvtCon
            End If
            If Not Me.IsColumnNull("CPF_EvtCon") Then
                infoData.CPF_EvtCon  = Me.CPF_EvtCon
            End If
            infoData.Status_EvtCon  = Me.Status_EvtCon
            infoData.Origem_EvtCon  = Me.Origem_EvtCon
            If Not Me.IsColumnNull("ChaveEvento_EvtCon") Then
                infoData.ChaveEvento_EvtCon  = Me.ChaveEvento_EvtCon
            End If
            If Not Me.IsColumnNull("CodRespostaIdChave_EvtCon") Then
                infoData.CodRespostaIdChave_EvtCon  = Me.CodRespostaIdChave_EvtCon
            End If
            If Not Me.IsColumnNull("DescRespostaIdChave_EvtCon") Then
                infoData.DescRespostaIdChave_EvtCon  = Me.DescRespostaIdChave_EvtCon
            End If
            If Not Me.IsColumnNull("ArqRespostaIdChaveXML_EvtCon") Then
                infoData.ArqRespostaIdChaveXML_EvtCon  = Me.ArqRespostaIdChaveXML_EvtCon
            End If
            infoData.DataCad_EvtCon  = Me.DataCad_EvtCon
            infoData.UsrCad_EvtCon  = Me.UsrCad_EvtCon
            If Not Me.IsColumnNull("DataAlt_EvtCon") Then
                infoData.DataAlt_EvtCon  = Me.DataAlt_EvtCon
            End If
            If Not Me.IsColumnNull("UsrAlt_EvtCon") Then
                infoData.UsrAlt_EvtCon  = Me.UsrAlt_EvtCon
            End If
            If Not Me.IsColumnNull("OpcaoData_EvtCon") Then
                infoData.OpcaoData_EvtCon  = Me.OpcaoData_EvtCon
            End If

        End If

        ' At BOF or EOF this is the unfilled object, so a caller cannot tell from the result alone
        ' whether a row was current.
        Return infoData

    End Function
	
	''' <summary>
	''' Each property access calls CriaADODBAParameter again rather than returning a stored
	''' instance. Size 0 is passed for fixed-width types. For VarChar the size is the column's
	''' maximum length in characters: 5, 11, 100, 1000, and 8 for the user columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters 
        Public Shared ReadOnly Property NumSeq_EvtCon As UAUADODB.Parameter
            Get
                ' Int matches the Int32 property. This parameter is also the insert's output for
                ' the new identity.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_EvtCon", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmpresa_EvtCon As UAUADODB.Parameter
            Get
                ' SmallInt holds -32768 to 32767, matching the Int16 property.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmpresa_EvtCon", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoConsulta_EvtCon As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255, matching the Byte property. The same applies to
                ' Status_EvtCon, Origem_EvtCon and OpcaoData_EvtCon.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoConsulta_EvtCon", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoEvento_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoEvento_EvtCon", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_EvtCon", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataTermino_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_EvtCon", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MesAno_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesAno_EvtCon", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CPF_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CPF_EvtCon", SqlDbType.VarChar, 11)
            End Get
        End Property

        Public Shared ReadOnly Property Status_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_EvtCon", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_EvtCon", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ChaveEvento_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ChaveEvento_EvtCon", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property CodRespostaIdChave_EvtCon As UAUADODB.Parameter
            Get
                ' CodRespostaIdChave_EvtCon is Int, like the key, and maps to an Int32 property.
                Return UAUADODBUtil.CriaADODBAParameter("@CodRespostaIdChave_EvtCon", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DescRespostaIdChave_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescRespostaIdChave_EvtCon", SqlDbType.VarChar, 1000)
            End Get
        End Property

        Public Shared ReadOnly Property ArqRespostaIdChaveXML_EvtCon As UAUADODB.Parameter
            Get
                ' 2147483647 is Int32.MaxValue, the largest size this argument can express, used
                ' for the Text column.
                Return UAUADODBUtil.CriaADODBAParameter("@ArqRespostaIdChaveXML_EvtCon", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_EvtCon", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_EvtCon", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_EvtCon", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_EvtCon", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property OpcaoData_EvtCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OpcaoData_EvtCon", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Constants equal to the database column names. Each parameter name is one of these with "@"
    ''' in front, and the insert depends on that match.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames

        Public Const NumSeq_EvtCon As String = "NumSeq_EvtCon"
        Public Const CodEmpresa_EvtCon As String = "CodEmpresa_EvtCon"
        Public Const TipoConsulta_EvtCon As String = "TipoConsulta_EvtCon"
        Public Const TipoEvento_EvtCon As String = "TipoEvento_EvtCon"
        Public Const DataInicio_EvtCon As String = "DataInicio_EvtCon"
        Public Const DataTermino_EvtCon As String = "DataTermino_EvtCon"
        Public Const MesAno_EvtCon As String = "MesAno_EvtCon"
        Public Const CPF_EvtCon As String = "CPF_EvtCon"
        Public Const Status_EvtCon As String = "Status_EvtCon"
        Public Const Origem_EvtCon As String = "Origem_EvtCon"
        Public Const ChaveEvento_EvtCon As String = "ChaveEvento_EvtCon"
        Public Const CodRespostaIdChave_EvtCon As String = "CodRespostaIdChave_EvtCon"
        Public Const DescRespostaIdChave_EvtCon As String = "DescRespostaIdChave_EvtCon"
        Public Const ArqRespostaIdChaveXML_EvtCon As String = "ArqRespostaIdChaveXML_EvtCon"
        Public Const DataCad_EvtCon As String = "DataCad_EvtCon"
        Public Const UsrCad_EvtCon As String = "UsrCad_EvtCon"
        Public Const DataAlt_EvtCon As String = "DataAlt_EvtCon"
        Public Const UsrAlt_EvtCon As String = "UsrAlt_EvtCon"
        Public Const OpcaoData_EvtCon As String = "OpcaoData_EvtCon"

    End Class

    ''' <summary>
    ''' Exposes the column names through instance properties for COM callers, since ColumnNames and
    ''' the other nested classes are marked ComVisible(False). Each property returns the matching
    ''' ColumnNames constant.
    ''' </summary>
    <ComClass()>
    Public Class EventoConsultaColumnNames
        ''' <summary>
        ''' Each getter returns the matching constant, so this class and ColumnNames always give the
        ''' same text for every column.
        ''' </summary>
        Public ReadOnly Property NumSeq_EvtCon() As String
            Get
                Return ColumnNames.NumSeq_EvtCon
            End Get
        End Property

        Public ReadOnly Property CodEmpresa_EvtCon() As String
            Get
                Return ColumnNames.CodEmpresa_EvtCon
            End Get
        End Property

        Public ReadOnly Property TipoConsulta_EvtCon() As String
            Get
                Return ColumnNames.TipoConsulta_EvtCon
            End Get
        End Property

        Public ReadOnly Property TipoEvento_EvtCon() As String
            Get
                Return ColumnNames.TipoEvento_EvtCon
            End Get
        End Property

        Public ReadOnly Property DataInicio_EvtCon() As String
            Get
                Return ColumnNames.DataInicio_EvtCon
            End Get
        End Property

        Public ReadOnly Property DataTermino_EvtCon() As String
            Get
                Return ColumnNames.DataTermino_EvtCon
            End Get
        End Property

        Public ReadOnly Property MesAno_EvtCon() As String
            Get
                Return ColumnNames.MesAno_EvtCon
            End Get
        End Property

        Public ReadOnly Property CPF_EvtCon() As String
            Get
                Return ColumnNames.CPF_EvtCon
            End Get
        End Property

        Public ReadOnly Property Status_EvtCon() As String
            Get
                Return ColumnNames.Status_EvtCon
            End Get
        End Property

        Public ReadOnly Property Origem_EvtCon() As String
            Get
                Return ColumnNames.Origem_EvtCon
            End Get
        End Property

        Public ReadOnly Property ChaveEvento_EvtCon() As String
            Get
                Return ColumnNames.ChaveEvento_EvtCon
            End Get
        End Property

        Public ReadOnly Property CodRespostaIdChave_EvtCon() As String
            Get
                Return ColumnNames.CodRespostaIdChave_EvtCon
            End Get
        End Property

        Public ReadOnly Property DescRespostaIdChave_EvtCon() As String
            Get
                Return ColumnNames.DescRespostaIdChave_EvtCon
            End Get
        End Property

        Public ReadOnly Property ArqRespostaIdChaveXML_EvtCon() As String
            Get
                Return ColumnNames.ArqRespostaIdChaveXML_EvtCon
            End Get
        End Property

        Public ReadOnly Property DataCad_EvtCon() As String
            Get
                Return ColumnNames.DataCad_EvtCon
            End Get
        End Property

        Public ReadOnly Property UsrCad_EvtCon() As String
            Get
                Return ColumnNames.UsrCad_EvtCon
            End Get
        End Property

        Public ReadOnly Property DataAlt_EvtCon() As String
            Get
                Return ColumnNames.DataAlt_EvtCon
            End Get
        End Property

        Public ReadOnly Property UsrAlt_EvtCon() As String
            Get
                Return ColumnNames.UsrAlt_EvtCon
            End Get
        End Property

        Public ReadOnly Property OpcaoData_EvtCon() As String
            Get
                Return ColumnNames.OpcaoData_EvtCon
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Cached by ColumnNamesCOM and Nothing until its first call. The object holds no state of its
    ''' own, so one instance per entity is enough.
    ''' </summary>
    Private ru As EventoConsultaColumnNames

    ''' <summary>
    ''' Creates the name object on first call and returns the same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As EventoConsultaColumnNames

        If ru Is Nothing Then
            ru = New EventoConsultaColumnNames()
        End If

        Return ru

    End Function

    ''' <summary>
    ''' One Field slot per column. Each typed accessor passes its slot and the column name together
    ''' to GetField.
    ''' </summary>
    Private class MyFields

        Public Property NumSeq_EvtCon As UAUADODB.Field
        Public Property CodEmpresa_EvtCon As UAUADODB.Field
        Public Property TipoConsulta_EvtCon As UAUADODB.Field
        Public Property TipoEvento_EvtCon As UAUADODB.Field
        Public Property DataInicio_EvtCon As UAUADODB.Field
        Public Property DataTermino_EvtCon As UAUADODB.Field
        Public Property MesAno_EvtCon As UAUADODB.Field
        Public Property CPF_EvtCon As UAUADODB.Field
        Public Property Status_EvtCon As UAUADODB.Field
        Public Property Origem_EvtCon As UAUADODB.Field
        Public Property ChaveEvento_EvtCon As UAUADODB.Field
        Public Property CodRespostaIdChave_EvtCon As UAUADODB.Field
        Public Property DescRespostaIdChave_EvtCon As UAUADODB.Field
        Public Property ArqRespostaIdChaveXML_EvtCon As UAUADODB.Field
        Public Property DataCad_EvtCon As UAUADODB.Field
        Public Property UsrCad_EvtCon As UAUADODB.Field
        Public Property DataAlt_EvtCon As UAUADODB.Field
        Public Property UsrAlt_EvtCon As UAUADODB.Field
        Public Property OpcaoData_EvtCon As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Created with the entity, and every typed accessor reads its slot from this one instance.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Typed accessors for the current row. Their .NET types follow the SQL types in Parameters:
    ''' Int to Int32, SmallInt to Int16, TinyInt to Byte, VarChar and Text to String, and DateTime
    ''' to DateTime.
    ''' </summary>
    Public Overridable Property NumSeq_EvtCon As Int32
        Get
            ' The getter reads through MyBase and the setter through Me, both with the same slot
            ' and column name.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSeq_EvtCon, ColumnNames.NumSeq_EvtCon))
        End Get
        Set(value As Int32)
            ' The key can be written through this setter. AddNew(info) never writes it, and the
            ' insert leaves the column out of its column list.
            Me.SetInteger(Me.GetField(fields.NumSeq_EvtCon, ColumnNames.NumSeq_EvtCon), value)
        End Set
    End Property

    Public Overridable Property CodEmpresa_EvtCon As Int16
        Get
            ' Int16 matches the SmallInt parameter declared for this column.
            Return MyBase.GetShort(MyBase.GetField(fields.CodEmpresa_EvtCon, ColumnNames.CodEmpresa_EvtCon))
        End Get
        Set(value As Int16)
            Me.SetShort(Me.GetField(fields.CodEmpresa_EvtCon, ColumnNames.CodEmpresa_EvtCon), value)
        End Set
    End Property

    Public Overridable Property TipoConsulta_EvtCon As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoConsulta_EvtCon, ColumnNames.TipoConsulta_EvtCon))
        End Get
        Set(value As Byte)
            Me.SetByte(Me.GetField(fields.TipoConsulta_EvtCon, ColumnNames.TipoConsulta_EvtCon), value)
        End Set
    End Property

    Public Overridable Property TipoEvento_EvtCon As String
        Get
            ' No trimming or length check happens here. The column is declared with size 5 in
            ' Parameters.
            Return MyBase.GetString(MyBase.GetField(fields.TipoEvento_EvtCon, ColumnNames.TipoEvento_EvtCon))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.TipoEvento_EvtCon, ColumnNames.TipoEvento_EvtCon), value)
        End Set
    End Property

    Public Overridable Property DataInicio_EvtCon As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_EvtCon, ColumnNames.DataInicio_EvtCon))
        End Get
        Set(value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataInicio_EvtCon, ColumnNames.DataInicio_EvtCon), value)
        End Set
    End Property

    Public Overridable Property DataTermino_EvtCon As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_EvtCon, ColumnNames.DataTermino_EvtCon))
        End Get
        Set(value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataTermino_EvtCon, ColumnNames.DataTermino_EvtCon), value)
        End Set
    End Property

    Public Overridable Property MesAno_EvtCon As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.MesAno_EvtCon, ColumnNames.MesAno_EvtCon))
        End Get
        Set(value As DateTime)
            Me.SetDateTime(Me.GetField(fields.MesAno_EvtCon, ColumnNames.MesAno_EvtCon), value)
        End Set
    End Property

    Public Overridable Property CPF_EvtCon As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CPF_EvtCon, ColumnNames.CPF_EvtCon))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.CPF_EvtCon, ColumnNames.CPF_EvtCon), value)
        End Set
    End Property

    Public Overridable Property Status_EvtCon As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_EvtCon, ColumnNames.Status_EvtCon))
        End Get
        Set(value As Byte)
            Me.SetByte(Me.GetField(fields.Status_EvtCon, ColumnNames.Status_EvtCon), value)
        End Set
    End Property

    Public Overridable Property Origem_EvtCon As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Origem_EvtCon, ColumnNames.Origem_EvtCon))
        End Get
        Set(value As Byte)
            Me.SetByte(Me.GetField(fields.Origem_EvtCon, ColumnNames.Origem_EvtCon), value)
        End Set
    End Property

    Public Overridable Property ChaveEvento_EvtCon As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ChaveEvento_EvtCon, ColumnNames.ChaveEvento_EvtCon))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.ChaveEvento_EvtCon, ColumnNames.ChaveEvento_EvtCon), value)
        End Set
    End Property

    Public Overridable Property CodRespostaIdChave_EvtCon As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodRespostaIdChave_EvtCon, ColumnNames.CodRespostaIdChave_EvtCon))
        End Get
        Set(value As Int32)
            Me.SetInteger(Me.GetField(fields.CodRespostaIdChave_EvtCon, ColumnNames.CodRespostaIdChave_EvtCon), value)
        End Set
    End Property

    Public Overridable Property DescRespostaIdChave_EvtCon As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescRespostaIdChave_EvtCon, ColumnNames.DescRespostaIdChave_EvtCon))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.DescRespostaIdChave_EvtCon, ColumnNames.DescRespostaIdChave_EvtCon), value)
        End Set
    End Property

    Public Overridable Property ArqRespostaIdChaveXML_EvtCon As String
        Get
            ' The Text column is read and written as a single String, with no size check in the
            ' property.
            Return MyBase.GetString(MyBase.GetField(fields.ArqRespostaIdChaveXML_EvtCon, ColumnNames.ArqRespostaIdChaveXML_EvtCon))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.ArqRespostaIdChaveXML_EvtCon, ColumnNames.ArqRespostaIdChaveXML_EvtCon), value)
        End Set
    End Property

    Public Overridable Property DataCad_EvtCon As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_EvtCon, ColumnNames.DataCad_EvtCon))
        End Get
        Set(value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataCad_EvtCon, ColumnNames.DataCad_EvtCon), value)
        End Set
    End Property

    Public Overridable Property UsrCad_EvtCon As String
        Get
            ' UsrCad_EvtCon is one of the two columns ValidaDadosNotNull requires on the info
            ' object, but this property applies no such check.
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_EvtCon, ColumnNames.UsrCad_EvtCon))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.UsrCad_EvtCon, ColumnNames.UsrCad_EvtCon), value)
        End Set
    End Property

    Public Overridable Property DataAlt_EvtCon As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_EvtCon, ColumnNames.DataAlt_EvtCon))
        End Get
        Set(value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataAlt_EvtCon, ColumnNames.DataAlt_EvtCon), value)
        End Set
    End Property

    Public Overridable Property UsrAlt_EvtCon As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_EvtCon, ColumnNames.UsrAlt_EvtCon))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.UsrAlt_EvtCon, ColumnNames.UsrAlt_EvtCon), value)
        End Set
    End Property

    Public Overridable Property OpcaoData_EvtCon As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.OpcaoData_EvtCon, ColumnNames.OpcaoData_EvtCon))
        End Get
        Set(value As Byte)
            Me.SetByte(Me.GetField(fields.OpcaoData_EvtCon, ColumnNames.OpcaoData_EvtCon), value)
        End Set
    End Property

    ''' <summary>
    ''' Text view of the column. NULL reads as String.Empty, and String.Empty writes NULL. For
    ''' string columns this means an empty string cannot be stored through the s_ properties:
    ''' setting s_CPF_EvtCon to "" stores NULL.
    ''' </summary>
    Public Overridable Property s_NumSeq_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.NumSeq_EvtCon) Then
                Return String.Empty
            Else
                ' Formats only a non-null value. The null case returns before this helper is
                ' called.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSeq_EvtCon, ColumnNames.NumSeq_EvtCon))
            End If
        End Get
        Set(value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so Nothing also writes
            ' NULL. Text that is not empty, even a single space, goes to the parser instead.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumSeq_EvtCon)
            Else
                ' Non-empty text is converted by SetIntegerAsString and then stored through the
                ' typed setter.
                Me.NumSeq_EvtCon = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodEmpresa_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.CodEmpresa_EvtCon) Then
                Return String.Empty
            Else
                ' CodEmpresa_EvtCon uses the Short helpers, matching its Int16 property.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmpresa_EvtCon, ColumnNames.CodEmpresa_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodEmpresa_EvtCon)
            Else
                Me.CodEmpresa_EvtCon = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoConsulta_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoConsulta_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoConsulta_EvtCon, ColumnNames.TipoConsulta_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoConsulta_EvtCon)
            Else
                ' The parsed text goes through the Byte typed setter, since TipoConsulta_EvtCon is
                ' a Byte property.
                Me.TipoConsulta_EvtCon = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoEvento_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoEvento_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoEvento_EvtCon, ColumnNames.TipoEvento_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoEvento_EvtCon)
            Else
                ' String columns also go through SetStringAsString, so every s_ setter has the
                ' same shape.
                Me.TipoEvento_EvtCon = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataInicio_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.DataInicio_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_EvtCon, ColumnNames.DataInicio_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataInicio_EvtCon)
            Else
                ' Date text is parsed by SetDateTimeAsString and stored through the DateTime
                ' setter.
                Me.DataInicio_EvtCon = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataTermino_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.DataTermino_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_EvtCon, ColumnNames.DataTermino_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataTermino_EvtCon)
            Else
                Me.DataTermino_EvtCon = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_MesAno_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.MesAno_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesAno_EvtCon, ColumnNames.MesAno_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.MesAno_EvtCon)
            Else
                Me.MesAno_EvtCon = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CPF_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.CPF_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CPF_EvtCon, ColumnNames.CPF_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CPF_EvtCon)
            Else
                Me.CPF_EvtCon = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_EvtCon, ColumnNames.Status_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Status_EvtCon)
            Else
                Me.Status_EvtCon = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Origem_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.Origem_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_EvtCon, ColumnNames.Origem_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Origem_EvtCon)
            Else
                Me.Origem_EvtCon = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ChaveEvento_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.ChaveEvento_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ChaveEvento_EvtCon, ColumnNames.ChaveEvento_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ChaveEvento_EvtCon)
            Else
                Me.ChaveEvento_EvtCon = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodRespostaIdChave_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.CodRespostaIdChave_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodRespostaIdChave_EvtCon, ColumnNames.CodRespostaIdChave_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodRespostaIdChave_EvtCon)
            Else
                Me.CodRespostaIdChave_EvtCon = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescRespostaIdChave_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.DescRespostaIdChave_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescRespostaIdChave_EvtCon, ColumnNames.DescRespostaIdChave_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DescRespostaIdChave_EvtCon)
            Else
                Me.DescRespostaIdChave_EvtCon = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ArqRespostaIdChaveXML_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.ArqRespostaIdChaveXML_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ArqRespostaIdChaveXML_EvtCon, ColumnNames.ArqRespostaIdChaveXML_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ArqRespostaIdChaveXML_EvtCon)
            Else
                Me.ArqRespostaIdChaveXML_EvtCon = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_EvtCon, ColumnNames.DataCad_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_EvtCon)
            Else
                ' Setting s_DataCad_EvtCon to an empty string stores NULL in a column that
                ' ValidaDadosNotNull requires on the info object. This path does not pass through
                ' that check.
                Me.DataCad_EvtCon = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_EvtCon, ColumnNames.UsrCad_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_EvtCon)
            Else
                ' The same holds for UsrCad_EvtCon: an empty string here becomes NULL, not the
                ' empty value the info check would accept.
                Me.UsrCad_EvtCon = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_EvtCon, ColumnNames.DataAlt_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAlt_EvtCon)
            Else
                Me.DataAlt_EvtCon = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_EvtCon, ColumnNames.UsrAlt_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_EvtCon)
            Else
                Me.UsrAlt_EvtCon = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_OpcaoData_EvtCon As String
        Get
            If Me.IsColumnNull(ColumnNames.OpcaoData_EvtCon) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.OpcaoData_EvtCon, ColumnNames.OpcaoData_EvtCon))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.OpcaoData_EvtCon)
            Else
                ' Last of the 19 s_ properties. Each column has one typed property and one s_
                ' property.
                Me.OpcaoData_EvtCon = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

   ''' <summary>
   ''' Adds only a typed indexer by alias to the list type that SetJoins accepts, which is why Joins
   ''' can hand this object to the query.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers check the result before using it. Each
        ''' hit wraps the stored parameter in a new JoinClause. Two lookups give two wrappers over
        ''' the same join, and conditions added through either land in the same JoinParameter.
        ''' </summary>
        Public Default ReadOnly Property Item (ByVal JoinedAlias As String) As JoinClause
	        Get
	            ' The Contains check avoids reading the base indexer with an alias that is not
	            ' there.
	            If MyBase.Contains(JoinedAlias) Then 
	                ' Default makes Joins(alias) call this property. The wrapper is new on every
	                ' hit, so its cached condition fields start empty each time.
	                Return New JoinClause(MyBase.Item(JoinedAlias))
	            else 
    	            Return Nothing
	            end if
	        End Get
	    End property
	End class

    ''' <summary>
    ''' Wraps one JoinParameter. Result columns and join conditions added here all go to that
    ''' parameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause
        ''' <summary>
        ''' The wrapper holds only the JoinParameter reference and its own cache fields. Every
        ''' change to the join goes to that shared parameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        '''    Adiciona uma coluna ao retorno da consulta
        ''' </summary>

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Removes the result columns taken from the joined table. The join conditions stay as
            ' they are.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only derived join clauses can drop every condition at once.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Only this wrapper's cache is cleared. Other wrappers over the same JoinParameter
            ' keep theirs.
            _joinparameter.JoinConditions.Clear()
            _NumSeq_EvtCon_J = Nothing
            _CodEmpresa_EvtCon_J = Nothing
            _TipoConsulta_EvtCon_J = Nothing
            _TipoEvento_EvtCon_J = Nothing
            _DataInicio_EvtCon_J = Nothing
            _DataTermino_EvtCon_J = Nothing
            _MesAno_EvtCon_J = Nothing
            _CPF_EvtCon_J = Nothing
            _Status_EvtCon_J = Nothing
            _Origem_EvtCon_J = Nothing
            _ChaveEvento_EvtCon_J = Nothing
            _CodRespostaIdChave_EvtCon_J = Nothing
            _DescRespostaIdChave_EvtCon_J = Nothing
            _ArqRespostaIdChaveXML_EvtCon_J = Nothing
            _DataCad_EvtCon_J = Nothing
            _UsrCad_EvtCon_J = Nothing
            _DataAlt_EvtCon_J = Nothing
            _UsrAlt_EvtCon_J = Nothing
            _OpcaoData_EvtCon_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                                         Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim LeftColumnName As String

            ' A null FromJoinClause is accepted and means the column is named without any alias or
            ' brackets.
            If FromJoinClause Is Nothing Then
                ' The bare form matches the keys the TearOff properties check, such as
                ' "CPF_EvtCon".
                LeftColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                LeftColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A key is never added twice, and the condition registered first wins.
            If _joinparameter.JoinConditions.ContainsKey(LeftColumnName) Then

                ' On this branch the Operand argument is not used. The stored condition keeps the
                ' operand it was registered with.
                Return _joinparameter.JoinConditions.Item(LeftColumnName)

            Else

                ' The new condition is registered before it is returned, so the next call with the
                ' same left side finds it.
                Dim NewJoinCondition As New Talledex.UAU.DAL.JoinCondition(LeftColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(NewJoinCondition)

                Return NewJoinCondition

            End If

        End Function

        ''' <summary>
        ''' The tear-off gets the JoinParameter, not the wrapper, so tear-offs from different
        ''' wrappers of one join work on the same dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter
            ''' <summary>
            ''' The field is named _clause, but it holds the JoinParameter whose JoinConditions the
            ''' properties check.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Keyed by the bare column name. The first access creates an Equal condition and
            ''' registers it, and later accesses, even through another wrapper of the same join,
            ''' return that registered condition.
            ''' </summary>
            Public ReadOnly Property NumSeq_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumSeq_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("NumSeq_EvtCon")
                    Else 
                        ' The last argument is the table name "EventoConsulta", the same text the
                        ' constructor assigns to QuerySource.
                        where = new JoinCondition("NumSeq_EvtCon", _eventoConsulta.Parameters.NumSeq_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmpresa_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodEmpresa_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("CodEmpresa_EvtCon")
                    Else 
                        ' The last argument is "EventoConsulta" here, where AddJoinCondition
                        ' passes Nothing in the same position.
                        where = new JoinCondition("CodEmpresa_EvtCon", _eventoConsulta.Parameters.CodEmpresa_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoConsulta_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoConsulta_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("TipoConsulta_EvtCon")
                    Else 
                        where = new JoinCondition("TipoConsulta_EvtCon", _eventoConsulta.Parameters.TipoConsulta_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEvento_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoEvento_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("TipoEvento_EvtCon")
                    Else 
                        where = new JoinCondition("TipoEvento_EvtCon", _eventoConsulta.Parameters.TipoEvento_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataInicio_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("DataInicio_EvtCon")
                    Else 
                        where = new JoinCondition("DataInicio_EvtCon", _eventoConsulta.Parameters.DataInicio_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataTermino_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("DataTermino_EvtCon")
                    Else 
                        where = new JoinCondition("DataTermino_EvtCon", _eventoConsulta.Parameters.DataTermino_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesAno_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("MesAno_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("MesAno_EvtCon")
                    Else 
                        where = new JoinCondition("MesAno_EvtCon", _eventoConsulta.Parameters.MesAno_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CPF_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CPF_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("CPF_EvtCon")
                    Else 
                        ' Reading TearOff.CPF_EvtCon twice gives one condition. The first read
                        ' adds it under "CPF_EvtCon", and the second finds it.
                        where = new JoinCondition("CPF_EvtCon", _eventoConsulta.Parameters.CPF_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Status_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("Status_EvtCon")
                    Else 
                        where = new JoinCondition("Status_EvtCon", _eventoConsulta.Parameters.Status_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Origem_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("Origem_EvtCon")
                    Else 
                        where = new JoinCondition("Origem_EvtCon", _eventoConsulta.Parameters.Origem_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChaveEvento_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ChaveEvento_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("ChaveEvento_EvtCon")
                    Else 
                        where = new JoinCondition("ChaveEvento_EvtCon", _eventoConsulta.Parameters.ChaveEvento_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRespostaIdChave_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodRespostaIdChave_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("CodRespostaIdChave_EvtCon")
                    Else 
                        where = new JoinCondition("CodRespostaIdChave_EvtCon", _eventoConsulta.Parameters.CodRespostaIdChave_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescRespostaIdChave_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DescRespostaIdChave_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("DescRespostaIdChave_EvtCon")
                    Else 
                        where = new JoinCondition("DescRespostaIdChave_EvtCon", _eventoConsulta.Parameters.DescRespostaIdChave_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ArqRespostaIdChaveXML_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ArqRespostaIdChaveXML_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("ArqRespostaIdChaveXML_EvtCon")
                    Else 
                        where = new JoinCondition("ArqRespostaIdChaveXML_EvtCon", _eventoConsulta.Parameters.ArqRespostaIdChaveXML_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("DataCad_EvtCon")
                    Else 
                        where = new JoinCondition("DataCad_EvtCon", _eventoConsulta.Parameters.DataCad_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("UsrCad_EvtCon")
                    Else 
                        where = new JoinCondition("UsrCad_EvtCon", _eventoConsulta.Parameters.UsrCad_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("DataAlt_EvtCon")
                    Else 
                        where = new JoinCondition("DataAlt_EvtCon", _eventoConsulta.Parameters.DataAlt_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("UsrAlt_EvtCon")
                    Else 
                        where = new JoinCondition("UsrAlt_EvtCon", _eventoConsulta.Parameters.UsrAlt_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property OpcaoData_EvtCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("OpcaoData_EvtCon") Then
                        where = Me._clause.JoinConditions.Item("OpcaoData_EvtCon")
                    Else 
                        where = new JoinCondition("OpcaoData_EvtCon", _eventoConsulta.Parameters.OpcaoData_EvtCon, "", WhereParameter.Operand.Equal, False, Nothing, "EventoConsulta")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor and shared with every other tear-off made over the same
            ''' JoinParameter.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' Caches the condition per wrapper. The TearOff already returns an existing condition by
        ''' key, so the cache only saves the lookup.
        ''' </summary>
        Public ReadOnly Property NumSeq_EvtCon() As JoinCondition 
            Get
                If _NumSeq_EvtCon_J Is Nothing Then
                    _NumSeq_EvtCon_J = TearOff.NumSeq_EvtCon
                End If
                 Return _NumSeq_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property CodEmpresa_EvtCon() As JoinCondition 
            Get
                If _CodEmpresa_EvtCon_J Is Nothing Then
                    _CodEmpresa_EvtCon_J = TearOff.CodEmpresa_EvtCon
                End If
                 Return _CodEmpresa_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property TipoConsulta_EvtCon() As JoinCondition 
            Get
                If _TipoConsulta_EvtCon_J Is Nothing Then
                    _TipoConsulta_EvtCon_J = TearOff.TipoConsulta_EvtCon
                End If
                 Return _TipoConsulta_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property TipoEvento_EvtCon() As JoinCondition 
            Get
                If _TipoEvento_EvtCon_J Is Nothing Then
                    _TipoEvento_EvtCon_J = TearOff.TipoEvento_EvtCon
                End If
                 Return _TipoEvento_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property DataInicio_EvtCon() As JoinCondition 
            Get
                If _DataInicio_EvtCon_J Is Nothing Then
                    _DataInicio_EvtCon_J = TearOff.DataInicio_EvtCon
                End If
                 Return _DataInicio_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property DataTermino_EvtCon() As JoinCondition 
            Get
                If _DataTermino_EvtCon_J Is Nothing Then
                    _DataTermino_EvtCon_J = TearOff.DataTermino_EvtCon
                End If
                 Return _DataTermino_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property MesAno_EvtCon() As JoinCondition 
            Get
                If _MesAno_EvtCon_J Is Nothing Then
                    _MesAno_EvtCon_J = TearOff.MesAno_EvtCon
                End If
                 Return _MesAno_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property CPF_EvtCon() As JoinCondition 
            Get
                ' Two wrappers from two Joins(alias) lookups each cache their own reference here,
                ' and both point at the one condition stored under "CPF_EvtCon".
                If _CPF_EvtCon_J Is Nothing Then
                    _CPF_EvtCon_J = TearOff.CPF_EvtCon
                End If
                 Return _CPF_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property Status_EvtCon() As JoinCondition 
            Get
                If _Status_EvtCon_J Is Nothing Then
                    _Status_EvtCon_J = TearOff.Status_EvtCon
                End If
                 Return _Status_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property Origem_EvtCon() As JoinCondition 
            Get
                If _Origem_EvtCon_J Is Nothing Then
                    _Origem_EvtCon_J = TearOff.Origem_EvtCon
                End If
                 Return _Origem_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property ChaveEvento_EvtCon() As JoinCondition 
            Get
                If _ChaveEvento_EvtCon_J Is Nothing Then
                    _ChaveEvento_EvtCon_J = TearOff.ChaveEvento_EvtCon
                End If
                 Return _ChaveEvento_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property CodRespostaIdChave_EvtCon() As JoinCondition 
            Get
                If _CodRespostaIdChave_EvtCon_J Is Nothing Then
                    _CodRespostaIdChave_EvtCon_J = TearOff.CodRespostaIdChave_EvtCon
                End If
                 Return _CodRespostaIdChave_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property DescRespostaIdChave_EvtCon() As JoinCondition 
            Get
                If _DescRespostaIdChave_EvtCon_J Is Nothing Then
                    _DescRespostaIdChave_EvtCon_J = TearOff.DescRespostaIdChave_EvtCon
                End If
                 Return _DescRespostaIdChave_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property ArqRespostaIdChaveXML_EvtCon() As JoinCondition 
            Get
                If _ArqRespostaIdChaveXML_EvtCon_J Is Nothing Then
                    _ArqRespostaIdChaveXML_EvtCon_J = TearOff.ArqRespostaIdChaveXML_EvtCon
                End If
                 Return _ArqRespostaIdChaveXML_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property DataCad_EvtCon() As JoinCondition 
            Get
                If _DataCad_EvtCon_J Is Nothing Then
                    _DataCad_EvtCon_J = TearOff.DataCad_EvtCon
                End If
                 Return _DataCad_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property UsrCad_EvtCon() As JoinCondition 
            Get
                If _UsrCad_EvtCon_J Is Nothing Then
                    _UsrCad_EvtCon_J = TearOff.UsrCad_EvtCon
                End If
                 Return _UsrCad_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property DataAlt_EvtCon() As JoinCondition 
            Get
                If _DataAlt_EvtCon_J Is Nothing Then
                    _DataAlt_EvtCon_J = TearOff.DataAlt_EvtCon
                End If
                 Return _DataAlt_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property UsrAlt_EvtCon() As JoinCondition 
            Get
                If _UsrAlt_EvtCon_J Is Nothing Then
                    _UsrAlt_EvtCon_J = TearOff.UsrAlt_EvtCon
                End If
                 Return _UsrAlt_EvtCon_J
            End Get
        End Property


        Public ReadOnly Property OpcaoData_EvtCon() As JoinCondition 
            Get
                If _OpcaoData_EvtCon_J Is Nothing Then
                    _OpcaoData_EvtCon_J = TearOff.OpcaoData_EvtCon
                End If
                 Return _OpcaoData_EvtCon_J
            End Get
        End Property


        ''' <summary>
        ''' One cache slot per column for this wrapper only. ClearJoinConditions is the only method
        ''' here that sets them back to Nothing.
        ''' </summary>
        Private _NumSeq_EvtCon_J As JoinCondition = Nothing
        Private _CodEmpresa_EvtCon_J As JoinCondition = Nothing
        Private _TipoConsulta_EvtCon_J As JoinCondition = Nothing
        Private _TipoEvento_EvtCon_J As JoinCondition = Nothing
        Private _DataInicio_EvtCon_J As JoinCondition = Nothing
        Private _DataTermino_EvtCon_J As JoinCondition = Nothing
        Private _MesAno_EvtCon_J As JoinCondition = Nothing
        Private _CPF_EvtCon_J As JoinCondition = Nothing
        Private _Status_EvtCon_J As JoinCondition = Nothing
        Private _Origem_EvtCon_J As JoinCondition = Nothing
        Private _ChaveEvento_EvtCon_J As JoinCondition = Nothing
        Private _CodRespostaIdChave_EvtCon_J As JoinCondition = Nothing
        Private _DescRespostaIdChave_EvtCon_J As JoinCondition = Nothing
        Private _ArqRespostaIdChaveXML_EvtCon_J As JoinCondition = Nothing
        Private _DataCad_EvtCon_J As JoinCondition = Nothing
        Private _UsrCad_EvtCon_J As JoinCondition = Nothing
        Private _DataAlt_EvtCon_J As JoinCondition = Nothing
        Private _UsrAlt_EvtCon_J As JoinCondition = Nothing
        Private _OpcaoData_EvtCon_J As JoinCondition = Nothing

        ''' <summary>
        ''' Nothing until TearOff is first read, and ClearJoinConditions leaves it as it is.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter = Nothing
        ''' <summary>
        ''' Set by the constructor and never replaced, so every condition and result column added
        ''' through this wrapper goes to this one JoinParameter.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
    End Class
End Class
